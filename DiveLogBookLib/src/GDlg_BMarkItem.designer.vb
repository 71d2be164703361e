<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GDlg_BMarkItem
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picBookmark = New System.Windows.Forms.PictureBox
        Me.txtBookmark = New System.Windows.Forms.TextBox
        CType(Me.picBookmark, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picBookmark
        '
        Me.picBookmark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picBookmark.Location = New System.Drawing.Point(0, 0)
        Me.picBookmark.Name = "picBookmark"
        Me.picBookmark.Size = New System.Drawing.Size(158, 118)
        Me.picBookmark.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBookmark.TabIndex = 0
        Me.picBookmark.TabStop = False
        '
        'txtBookmark
        '
        Me.txtBookmark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBookmark.Location = New System.Drawing.Point(0, 0)
        Me.txtBookmark.Multiline = True
        Me.txtBookmark.Name = "txtBookmark"
        Me.txtBookmark.ReadOnly = True
        Me.txtBookmark.Size = New System.Drawing.Size(158, 118)
        Me.txtBookmark.TabIndex = 1
        Me.txtBookmark.TabStop = False
        '
        'GDlg_BMarkItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(158, 118)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtBookmark)
        Me.Controls.Add(Me.picBookmark)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GDlg_BMarkItem"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.picBookmark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picBookmark As System.Windows.Forms.PictureBox
    Friend WithEvents txtBookmark As System.Windows.Forms.TextBox
End Class
