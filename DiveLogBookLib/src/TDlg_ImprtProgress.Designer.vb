<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TDlg_ImprtProgress
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbReading = New System.Windows.Forms.Label()
        Me.pbReading = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'lbReading
        '
        Me.lbReading.BackColor = System.Drawing.Color.Navy
        Me.lbReading.Font = New System.Drawing.Font("Lucida Sans Unicode", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbReading.ForeColor = System.Drawing.Color.White
        Me.lbReading.Location = New System.Drawing.Point(12, 14)
        Me.lbReading.Name = "lbReading"
        Me.lbReading.Size = New System.Drawing.Size(411, 40)
        Me.lbReading.TabIndex = 0
        Me.lbReading.Text = "Loading log data from LGB file. Please wait for a moment!"
        Me.lbReading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbReading.UseWaitCursor = True
        '
        'pbReading
        '
        Me.pbReading.Location = New System.Drawing.Point(69, 57)
        Me.pbReading.Name = "pbReading"
        Me.pbReading.Size = New System.Drawing.Size(299, 23)
        Me.pbReading.TabIndex = 1
        Me.pbReading.UseWaitCursor = True
        '
        'TDlg_ImprtProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(435, 97)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbReading)
        Me.Controls.Add(Me.lbReading)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TDlg_ImprtProgress"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.UseWaitCursor = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbReading As System.Windows.Forms.Label
    Friend WithEvents pbReading As System.Windows.Forms.ProgressBar
End Class
