<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_pagespro
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.site_spro = New DiveLogBookLib.DC_site()
        Me.SuspendLayout()
        '
        'site_spro
        '
        Me.site_spro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.site_spro.Location = New System.Drawing.Point(0, 0)
        Me.site_spro.Margin = New System.Windows.Forms.Padding(0)
        Me.site_spro.Name = "site_spro"
        Me.site_spro.Size = New System.Drawing.Size(600, 500)
        Me.site_spro.TabIndex = 0
        '
        'DC_pagespro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.site_spro)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DC_pagespro"
        Me.Size = New System.Drawing.Size(600, 500)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents site_spro As DC_site

End Class
