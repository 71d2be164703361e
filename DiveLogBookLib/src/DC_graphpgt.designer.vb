<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_graphpgt
    Inherits System.Windows.Forms.UserControl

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
        Me.pbPGT = New System.Windows.Forms.PictureBox
        CType(Me.pbPGT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbPGT
        '
        Me.pbPGT.BackColor = System.Drawing.Color.Transparent
        Me.pbPGT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbPGT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbPGT.Location = New System.Drawing.Point(0, 0)
        Me.pbPGT.Name = "pbPGT"
        Me.pbPGT.Size = New System.Drawing.Size(234, 181)
        Me.pbPGT.TabIndex = 0
        Me.pbPGT.TabStop = False
        '
        'DC_graphpgt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pbPGT)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DC_graphpgt"
        Me.Size = New System.Drawing.Size(234, 181)
        CType(Me.pbPGT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbPGT As System.Windows.Forms.PictureBox

End Class
