<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_site
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		  Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DC_site))
		  Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
		  Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
		  Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
		  Me.dcWebBrw = New DiveLogBookLib.DC_webbrowser
		  Me.tbNaviToolBar = New System.Windows.Forms.ToolStrip
		  Me.btnSiteBack = New System.Windows.Forms.ToolStripButton
		  Me.btnSiteForward = New System.Windows.Forms.ToolStripButton
		  Me.btnSiteStop = New System.Windows.Forms.ToolStripButton
		  Me.btnSiteRefresh = New System.Windows.Forms.ToolStripButton
		  Me.btnUpload = New System.Windows.Forms.ToolStripButton
		  Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
		  Me.ToolStripContainer1.ContentPanel.SuspendLayout()
		  Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
		  Me.ToolStripContainer1.SuspendLayout()
		  Me.StatusStrip1.SuspendLayout()
		  Me.tbNaviToolBar.SuspendLayout()
		  Me.SuspendLayout()
		  '
		  'ToolStripContainer1
		  '
		  '
		  'ToolStripContainer1.BottomToolStripPanel
		  '
		  Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
		  '
		  'ToolStripContainer1.ContentPanel
		  '
		  Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.dcWebBrw)
		  resources.ApplyResources(Me.ToolStripContainer1.ContentPanel, "ToolStripContainer1.ContentPanel")
		  resources.ApplyResources(Me.ToolStripContainer1, "ToolStripContainer1")
		  Me.ToolStripContainer1.Name = "ToolStripContainer1"
		  '
		  'ToolStripContainer1.TopToolStripPanel
		  '
		  Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.tbNaviToolBar)
		  '
		  'StatusStrip1
		  '
		  Me.StatusStrip1.BackgroundImage = Global.DiveLogBookLib.My.Resources.Resources.bk_tbar
		  resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
		  Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
		  Me.StatusStrip1.Name = "StatusStrip1"
		  '
		  'ToolStripStatusLabel1
		  '
		  Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		  resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
		  '
		  'dcWebBrw
		  '
		  Me.dcWebBrw.AllowWebBrowserDrop = False
		  resources.ApplyResources(Me.dcWebBrw, "dcWebBrw")
		  Me.dcWebBrw.IsWebBrowserContextMenuEnabled = False
		  Me.dcWebBrw.MinimumSize = New System.Drawing.Size(20, 20)
		  Me.dcWebBrw.Name = "dcWebBrw"
		  Me.dcWebBrw.ScrollBarsEnabled = False
		  '
		  'tbNaviToolBar
		  '
		  Me.tbNaviToolBar.BackColor = System.Drawing.Color.Black
		  Me.tbNaviToolBar.BackgroundImage = Global.DiveLogBookLib.My.Resources.Resources.bk_tbar
		  resources.ApplyResources(Me.tbNaviToolBar, "tbNaviToolBar")
		  Me.tbNaviToolBar.GripMargin = New System.Windows.Forms.Padding(0)
		  Me.tbNaviToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		  Me.tbNaviToolBar.ImageScalingSize = New System.Drawing.Size(24, 24)
		  Me.tbNaviToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSiteBack, Me.btnSiteForward, Me.btnSiteStop, Me.btnSiteRefresh, Me.btnUpload})
		  Me.tbNaviToolBar.Name = "tbNaviToolBar"
		  Me.tbNaviToolBar.Stretch = True
		  '
		  'btnSiteBack
		  '
		  Me.btnSiteBack.BackColor = System.Drawing.Color.Transparent
		  resources.ApplyResources(Me.btnSiteBack, "btnSiteBack")
		  Me.btnSiteBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		  Me.btnSiteBack.Name = "btnSiteBack"
		  '
		  'btnSiteForward
		  '
		  resources.ApplyResources(Me.btnSiteForward, "btnSiteForward")
		  Me.btnSiteForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		  Me.btnSiteForward.Image = Global.DiveLogBookLib.My.Resources.Resources.si_forward
		  Me.btnSiteForward.Name = "btnSiteForward"
		  '
		  'btnSiteStop
		  '
		  resources.ApplyResources(Me.btnSiteStop, "btnSiteStop")
		  Me.btnSiteStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		  Me.btnSiteStop.Image = Global.DiveLogBookLib.My.Resources.Resources.si_stop
		  Me.btnSiteStop.Name = "btnSiteStop"
		  '
		  'btnSiteRefresh
		  '
		  resources.ApplyResources(Me.btnSiteRefresh, "btnSiteRefresh")
		  Me.btnSiteRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		  Me.btnSiteRefresh.Image = Global.DiveLogBookLib.My.Resources.Resources.si_refresh
		  Me.btnSiteRefresh.Name = "btnSiteRefresh"
		  '
		  'btnUpload
		  '
		  resources.ApplyResources(Me.btnUpload, "btnUpload")
		  Me.btnUpload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		  Me.btnUpload.ForeColor = System.Drawing.Color.White
		  Me.btnUpload.Name = "btnUpload"
		  '
		  'DC_site
		  '
		  resources.ApplyResources(Me, "$this")
		  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		  Me.Controls.Add(Me.ToolStripContainer1)
		  Me.Name = "DC_site"
		  Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
		  Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
		  Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
		  Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
		  Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
		  Me.ToolStripContainer1.ResumeLayout(False)
		  Me.ToolStripContainer1.PerformLayout()
		  Me.StatusStrip1.ResumeLayout(False)
		  Me.StatusStrip1.PerformLayout()
		  Me.tbNaviToolBar.ResumeLayout(False)
		  Me.tbNaviToolBar.PerformLayout()
		  Me.ResumeLayout(False)

	 End Sub
	 Friend WithEvents dcWebBrw As DiveLogBookLib.DC_webbrowser
	 Friend WithEvents tbNaviToolBar As System.Windows.Forms.ToolStrip
	 Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
	 Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	 Friend WithEvents btnSiteBack As System.Windows.Forms.ToolStripButton
	 Friend WithEvents btnSiteForward As System.Windows.Forms.ToolStripButton
	 Friend WithEvents btnSiteStop As System.Windows.Forms.ToolStripButton
	 Friend WithEvents btnSiteRefresh As System.Windows.Forms.ToolStripButton
	 Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	 Friend WithEvents btnUpload As System.Windows.Forms.ToolStripButton
End Class
