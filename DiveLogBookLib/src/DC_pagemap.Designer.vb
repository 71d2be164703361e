<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_pagemap
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.site_map = New DiveLogBookLib.DC_site()
        Me.SuspendLayout()
        '
        'site_map
        '
        Me.site_map.Dock = System.Windows.Forms.DockStyle.Fill
        Me.site_map.Location = New System.Drawing.Point(0, 0)
        Me.site_map.Margin = New System.Windows.Forms.Padding(0)
        Me.site_map.Name = "site_map"
        Me.site_map.Size = New System.Drawing.Size(600, 500)
        Me.site_map.TabIndex = 0
        '
        'DC_pagemap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.site_map)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DC_pagemap"
        Me.Size = New System.Drawing.Size(600, 500)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents site_map As DC_site
End Class
