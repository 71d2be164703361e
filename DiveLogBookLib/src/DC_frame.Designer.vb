<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_frame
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
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.pagelog = New DiveLogBookLib.DC_pagelog
        Me.pagespro = New DiveLogBookLib.DC_pagespro
        Me.pagemap = New DiveLogBookLib.DC_pagemap
        Me.ModeBar = New System.Windows.Forms.ToolStrip
        Me.MB_LogBtn = New System.Windows.Forms.ToolStripButton
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ModeBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.pagelog)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.pagespro)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.pagemap)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(771, 469)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(771, 500)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ModeBar)
        '
        'pagelog
        '
        Me.pagelog.AutoSize = True
        Me.pagelog.BackColor = System.Drawing.Color.Transparent
        Me.pagelog.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pagelog.Cursor = System.Windows.Forms.Cursors.Default
        Me.pagelog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pagelog.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!)
        Me.pagelog.Location = New System.Drawing.Point(0, 0)
        Me.pagelog.Margin = New System.Windows.Forms.Padding(0)
        Me.pagelog.Name = "pagelog"
        Me.pagelog.Size = New System.Drawing.Size(771, 469)
        Me.pagelog.TabIndex = 2
        '
        'pagespro
        '
        Me.pagespro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pagespro.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pagespro.Location = New System.Drawing.Point(0, 0)
        Me.pagespro.Margin = New System.Windows.Forms.Padding(0)
        Me.pagespro.Name = "pagespro"
        Me.pagespro.Size = New System.Drawing.Size(771, 469)
        Me.pagespro.TabIndex = 1
        Me.pagespro.Visible = False
        '
        'pagemap
        '
        Me.pagemap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pagemap.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pagemap.Location = New System.Drawing.Point(0, 0)
        Me.pagemap.Name = "pagemap"
        Me.pagemap.Size = New System.Drawing.Size(771, 469)
        Me.pagemap.TabIndex = 0
        Me.pagemap.Visible = False
        '
        'ModeBar
        '
        Me.ModeBar.BackgroundImage = My.Resources.Resources.bk_tbar
        Me.ModeBar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ModeBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ModeBar.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ModeBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ModeBar.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ModeBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MB_LogBtn})
        Me.ModeBar.Location = New System.Drawing.Point(0, 0)
        Me.ModeBar.Name = "ModeBar"
        Me.ModeBar.Padding = New System.Windows.Forms.Padding(0)
        Me.ModeBar.Size = New System.Drawing.Size(771, 31)
        Me.ModeBar.Stretch = True
        Me.ModeBar.TabIndex = 0
        '
        'MB_LogBtn
        '
        Me.MB_LogBtn.Checked = True
        Me.MB_LogBtn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MB_LogBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MB_LogBtn.Image = My.Resources.Resources.md_log
        Me.MB_LogBtn.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MB_LogBtn.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.MB_LogBtn.Name = "MB_LogBtn"
        Me.MB_LogBtn.Size = New System.Drawing.Size(28, 28)
        '
        'DC_frame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "DC_frame"
        Me.Size = New System.Drawing.Size(771, 500)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ModeBar.ResumeLayout(False)
        Me.ModeBar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ModeBar As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MB_LogBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents pagelog As DiveLogBookLib.DC_pagelog
    Friend WithEvents pagespro As DiveLogBookLib.DC_pagespro
    Friend WithEvents pagemap As DiveLogBookLib.DC_pagemap

End Class
