Option Strict Off
Option Explicit On
Imports DC_CALCLib.dcCalcAPI.APICONST
Imports System.DateTime
Imports System.Windows.Forms
Imports system.AppDomain


Partial Public Class DC_pagelog
    Inherits System.Windows.Forms.UserControl

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DC_pagelog))
        Me.TSContainer = New System.Windows.Forms.ToolStripContainer
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.sbStatusBar = New System.Windows.Forms.StatusStrip
        Me.flpLogGraphPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.tplLogInfoPanel = New System.Windows.Forms.TableLayoutPanel
        Me.tplProfileGraphPanel = New System.Windows.Forms.TableLayoutPanel
        Me.tplResultPanel = New System.Windows.Forms.TableLayoutPanel
        Me.tbToolBar = New System.Windows.Forms.ToolStrip
        Me.tbbAddLogData = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.tbbPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.tbbRecycle = New System.Windows.Forms.ToolStripButton
        Me.tbbDevStatus = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel
        Me.tbbTransfer = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel
        Me.tbbSetWorldTime = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.tbbSetTime = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel
        Me.tbbSetInformation = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.tbcbModelList = New System.Windows.Forms.ToolStripComboBox
        Me.mnMainMenu = New System.Windows.Forms.MenuStrip
        Me.mnFile = New System.Windows.Forms.ToolStripMenuItem
        Me.fmnAddLogData = New System.Windows.Forms.ToolStripMenuItem
        Me.fmnDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.fmnRecycle = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.fmnPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.fmnPrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.fmnImport = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.fmnOption = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.fmnExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnView = New System.Windows.Forms.ToolStripMenuItem
        Me.vmnModeBar = New System.Windows.Forms.ToolStripMenuItem
        Me.vmnToolBar = New System.Windows.Forms.ToolStripMenuItem
        Me.vmnLogInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.vmnGraph = New System.Windows.Forms.ToolStripMenuItem
        Me.vmnGraphScale = New System.Windows.Forms.ToolStripMenuItem
        Me.vmnScrollMode = New System.Windows.Forms.ToolStripMenuItem
        Me.vmnNoScrollMode = New System.Windows.Forms.ToolStripMenuItem
        Me.mnTool = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnTransfer = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnSetInformation = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnSetTime = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnSetWorldTime = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnDiveSimulation = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnRegister = New System.Windows.Forms.ToolStripMenuItem
        Me.tmnEnvironment = New System.Windows.Forms.ToolStripMenuItem
        Me.mnHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.hmnAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.hmnHelpTopics = New System.Windows.Forms.ToolStripMenuItem
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.hmnWebRegist = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintDoc = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDlg = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDlg = New System.Windows.Forms.PrintDialog
        Me.timerPrintDisposed = New System.Windows.Forms.Timer(Me.components)
        Me.dcDiveInfo = New DC_loginfo
        Me.dcGraph = New DC_graph
        Me.dcCalcResult = New DC_calcresult
        Me.dcGraphPgt = New DC_graphpgt
        Me.dcDiveList = New DC_list
        Me.TSContainer.SuspendLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.flpLogGraphPanel.SuspendLayout()
        Me.tplLogInfoPanel.SuspendLayout()
        Me.tplProfileGraphPanel.SuspendLayout()
        Me.tplResultPanel.SuspendLayout()
        Me.tbToolBar.SuspendLayout()
        Me.mnMainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'TSContainer.ContentPanel
        '
        resources.ApplyResources(Me.TSContainer.ContentPanel, "TSContainer.ContentPanel")
        resources.ApplyResources(Me.TSContainer, "TSContainer")
        Me.TSContainer.Name = "TSContainer"
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.sbStatusBar)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ToolStripContainer1.ContentPanel, "ToolStripContainer1.ContentPanel")
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.flpLogGraphPanel)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.dcDiveList)
        resources.ApplyResources(Me.ToolStripContainer1, "ToolStripContainer1")
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.mnMainMenu)
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.tbToolBar)
        '
        'sbStatusBar
        '
        Me.sbStatusBar.BackgroundImage = My.Resources.Resources.bk_tbar
        resources.ApplyResources(Me.sbStatusBar, "sbStatusBar")
        Me.sbStatusBar.Name = "sbStatusBar"
        '
        'flpLogGraphPanel
        '
        resources.ApplyResources(Me.flpLogGraphPanel, "flpLogGraphPanel")
        Me.flpLogGraphPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.flpLogGraphPanel.Controls.Add(Me.tplLogInfoPanel)
        Me.flpLogGraphPanel.Controls.Add(Me.tplProfileGraphPanel)
        Me.flpLogGraphPanel.Name = "flpLogGraphPanel"
        '
        'tplLogInfoPanel
        '
        Me.tplLogInfoPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        resources.ApplyResources(Me.tplLogInfoPanel, "tplLogInfoPanel")
        Me.tplLogInfoPanel.Controls.Add(Me.dcDiveInfo, 0, 0)
        Me.tplLogInfoPanel.Name = "tplLogInfoPanel"
        '
        'tplProfileGraphPanel
        '
        Me.tplProfileGraphPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer))
        resources.ApplyResources(Me.tplProfileGraphPanel, "tplProfileGraphPanel")
        Me.tplProfileGraphPanel.Controls.Add(Me.dcGraph, 0, 0)
        Me.tplProfileGraphPanel.Controls.Add(Me.tplResultPanel, 1, 0)
        Me.tplProfileGraphPanel.Name = "tplProfileGraphPanel"
        '
        'tplResultPanel
        '
        Me.tplResultPanel.BackColor = System.Drawing.Color.Transparent
        Me.tplResultPanel.BackgroundImage = My.Resources.Resources.bk_calc
        resources.ApplyResources(Me.tplResultPanel, "tplResultPanel")
        Me.tplResultPanel.Controls.Add(Me.dcCalcResult, 0, 0)
        Me.tplResultPanel.Controls.Add(Me.dcGraphPgt, 0, 1)
        Me.tplResultPanel.Name = "tplResultPanel"
        '
        'tbToolBar
        '
        resources.ApplyResources(Me.tbToolBar, "tbToolBar")
        Me.tbToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbToolBar.ImageScalingSize = New System.Drawing.Size(28, 28)
        Me.tbToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbbAddLogData, Me.ToolStripLabel2, Me.tbbPrint, Me.ToolStripLabel3, Me.tbbRecycle, Me.tbbDevStatus, Me.ToolStripLabel8, Me.tbbTransfer, Me.ToolStripLabel7, Me.tbbSetWorldTime, Me.ToolStripLabel5, Me.tbbSetTime, Me.ToolStripLabel6, Me.tbbSetInformation, Me.ToolStripLabel9, Me.ToolStripLabel4, Me.tbcbModelList})
        Me.tbToolBar.Name = "tbToolBar"
        Me.tbToolBar.Stretch = True
        '
        'tbbAddLogData
        '
        Me.tbbAddLogData.AutoToolTip = False
        Me.tbbAddLogData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbbAddLogData, "tbbAddLogData")
        Me.tbbAddLogData.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.tbbAddLogData.Name = "tbbAddLogData"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Image = My.Resources.Resources.tb_sepa
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        '
        'tbbPrint
        '
        Me.tbbPrint.AutoToolTip = False
        Me.tbbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbbPrint, "tbbPrint")
        Me.tbbPrint.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.tbbPrint.Name = "tbbPrint"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Image = My.Resources.Resources.tb_sepa
        resources.ApplyResources(Me.ToolStripLabel3, "ToolStripLabel3")
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        '
        'tbbRecycle
        '
        Me.tbbRecycle.AutoToolTip = False
        Me.tbbRecycle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.tbbRecycle, "tbbRecycle")
        Me.tbbRecycle.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.tbbRecycle.Name = "tbbRecycle"
        '
        'tbbDevStatus
        '
        Me.tbbDevStatus.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbDevStatus.AutoToolTip = False
        resources.ApplyResources(Me.tbbDevStatus, "tbbDevStatus")
        Me.tbbDevStatus.CheckOnClick = True
        Me.tbbDevStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbDevStatus.Image = My.Resources.Resources.lg_trn
        Me.tbbDevStatus.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.tbbDevStatus.Name = "tbbDevStatus"
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel8.Image = My.Resources.Resources.tb_sepa
        resources.ApplyResources(Me.ToolStripLabel8, "ToolStripLabel8")
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        '
        'tbbTransfer
        '
        Me.tbbTransfer.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbTransfer.AutoToolTip = False
        Me.tbbTransfer.CheckOnClick = True
        Me.tbbTransfer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbTransfer.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.tbbTransfer, "tbbTransfer")
        Me.tbbTransfer.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.tbbTransfer.Name = "tbbTransfer"
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel7.Image = My.Resources.Resources.tb_sepa
        resources.ApplyResources(Me.ToolStripLabel7, "ToolStripLabel7")
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        '
        'tbbSetWorldTime
        '
        Me.tbbSetWorldTime.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbSetWorldTime.AutoToolTip = False
        Me.tbbSetWorldTime.CheckOnClick = True
        Me.tbbSetWorldTime.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbSetWorldTime.ForeColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tbbSetWorldTime, "tbbSetWorldTime")
        Me.tbbSetWorldTime.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.tbbSetWorldTime.Name = "tbbSetWorldTime"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel5.Image = My.Resources.Resources.tb_sepa
        resources.ApplyResources(Me.ToolStripLabel5, "ToolStripLabel5")
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        '
        'tbbSetTime
        '
        Me.tbbSetTime.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbSetTime.AutoToolTip = False
        Me.tbbSetTime.CheckOnClick = True
        Me.tbbSetTime.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbSetTime.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.tbbSetTime, "tbbSetTime")
        Me.tbbSetTime.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.tbbSetTime.Name = "tbbSetTime"
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel6.Image = My.Resources.Resources.tb_sepa
        resources.ApplyResources(Me.ToolStripLabel6, "ToolStripLabel6")
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        '
        'tbbSetInformation
        '
        Me.tbbSetInformation.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbbSetInformation.AutoToolTip = False
        Me.tbbSetInformation.CheckOnClick = True
        Me.tbbSetInformation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbSetInformation.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.tbbSetInformation, "tbbSetInformation")
        Me.tbbSetInformation.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.tbbSetInformation.Name = "tbbSetInformation"
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel9.Image = My.Resources.Resources.tb_sepa
        resources.ApplyResources(Me.ToolStripLabel9, "ToolStripLabel9")
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Image = My.Resources.Resources.tb_sepa
        resources.ApplyResources(Me.ToolStripLabel4, "ToolStripLabel4")
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        '
        'tbcbModelList
        '
        Me.tbcbModelList.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.tbcbModelList, "tbcbModelList")
        Me.tbcbModelList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tbcbModelList.Name = "tbcbModelList"
        '
        'mnMainMenu
        '
        Me.mnMainMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        resources.ApplyResources(Me.mnMainMenu, "mnMainMenu")
        Me.mnMainMenu.GripMargin = New System.Windows.Forms.Padding(0)
        Me.mnMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnFile, Me.mnView, Me.mnTool, Me.mnHelp})
        Me.mnMainMenu.Name = "mnMainMenu"
        '
        'mnFile
        '
        Me.mnFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fmnAddLogData, Me.fmnDelete, Me.fmnRecycle, Me.toolStripSeparator1, Me.fmnPrint, Me.fmnPrintPreview, Me.toolStripSeparator2, Me.fmnImport, Me.ToolStripSeparator3, Me.fmnOption, Me.ToolStripSeparator4, Me.fmnExit})
        Me.mnFile.ForeColor = System.Drawing.Color.White
        Me.mnFile.Name = "mnFile"
        resources.ApplyResources(Me.mnFile, "mnFile")
        '
        'fmnAddLogData
        '
        resources.ApplyResources(Me.fmnAddLogData, "fmnAddLogData")
        Me.fmnAddLogData.Name = "fmnAddLogData"
        '
        'fmnDelete
        '
        Me.fmnDelete.Name = "fmnDelete"
        resources.ApplyResources(Me.fmnDelete, "fmnDelete")
        '
        'fmnRecycle
        '
        Me.fmnRecycle.Name = "fmnRecycle"
        resources.ApplyResources(Me.fmnRecycle, "fmnRecycle")
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        resources.ApplyResources(Me.toolStripSeparator1, "toolStripSeparator1")
        '
        'fmnPrint
        '
        resources.ApplyResources(Me.fmnPrint, "fmnPrint")
        Me.fmnPrint.Name = "fmnPrint"
        '
        'fmnPrintPreview
        '
        resources.ApplyResources(Me.fmnPrintPreview, "fmnPrintPreview")
        Me.fmnPrintPreview.Name = "fmnPrintPreview"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        resources.ApplyResources(Me.toolStripSeparator2, "toolStripSeparator2")
        '
        'fmnImport
        '
        Me.fmnImport.Name = "fmnImport"
        resources.ApplyResources(Me.fmnImport, "fmnImport")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'fmnOption
        '
        Me.fmnOption.Name = "fmnOption"
        resources.ApplyResources(Me.fmnOption, "fmnOption")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'fmnExit
        '
        Me.fmnExit.Name = "fmnExit"
        resources.ApplyResources(Me.fmnExit, "fmnExit")
        '
        'mnView
        '
        Me.mnView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.vmnModeBar, Me.vmnToolBar, Me.vmnLogInfo, Me.vmnGraph, Me.vmnGraphScale})
        Me.mnView.ForeColor = System.Drawing.Color.White
        Me.mnView.Name = "mnView"
        resources.ApplyResources(Me.mnView, "mnView")
        '
        'vmnModeBar
        '
        Me.vmnModeBar.CheckOnClick = True
        Me.vmnModeBar.Name = "vmnModeBar"
        resources.ApplyResources(Me.vmnModeBar, "vmnModeBar")
        '
        'vmnToolBar
        '
        Me.vmnToolBar.CheckOnClick = True
        Me.vmnToolBar.Name = "vmnToolBar"
        resources.ApplyResources(Me.vmnToolBar, "vmnToolBar")
        '
        'vmnLogInfo
        '
        Me.vmnLogInfo.CheckOnClick = True
        Me.vmnLogInfo.Name = "vmnLogInfo"
        resources.ApplyResources(Me.vmnLogInfo, "vmnLogInfo")
        '
        'vmnGraph
        '
        Me.vmnGraph.CheckOnClick = True
        Me.vmnGraph.Name = "vmnGraph"
        resources.ApplyResources(Me.vmnGraph, "vmnGraph")
        '
        'vmnGraphScale
        '
        Me.vmnGraphScale.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.vmnScrollMode, Me.vmnNoScrollMode})
        Me.vmnGraphScale.Name = "vmnGraphScale"
        resources.ApplyResources(Me.vmnGraphScale, "vmnGraphScale")
        '
        'vmnScrollMode
        '
        Me.vmnScrollMode.Name = "vmnScrollMode"
        resources.ApplyResources(Me.vmnScrollMode, "vmnScrollMode")
        '
        'vmnNoScrollMode
        '
        Me.vmnNoScrollMode.Name = "vmnNoScrollMode"
        resources.ApplyResources(Me.vmnNoScrollMode, "vmnNoScrollMode")
        '
        'mnTool
        '
        Me.mnTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tmnTransfer, Me.tmnSetInformation, Me.tmnSetTime, Me.tmnSetWorldTime, Me.tmnDiveSimulation, Me.tmnRegister, Me.tmnEnvironment})
        Me.mnTool.ForeColor = System.Drawing.Color.White
        Me.mnTool.Name = "mnTool"
        resources.ApplyResources(Me.mnTool, "mnTool")
        '
        'tmnTransfer
        '
        Me.tmnTransfer.Name = "tmnTransfer"
        resources.ApplyResources(Me.tmnTransfer, "tmnTransfer")
        '
        'tmnSetInformation
        '
        Me.tmnSetInformation.Name = "tmnSetInformation"
        resources.ApplyResources(Me.tmnSetInformation, "tmnSetInformation")
        '
        'tmnSetTime
        '
        Me.tmnSetTime.Name = "tmnSetTime"
        resources.ApplyResources(Me.tmnSetTime, "tmnSetTime")
        Me.tmnSetTime.Tag = ""
        '
        'tmnSetWorldTime
        '
        Me.tmnSetWorldTime.Name = "tmnSetWorldTime"
        resources.ApplyResources(Me.tmnSetWorldTime, "tmnSetWorldTime")
        '
        'tmnDiveSimulation
        '
        Me.tmnDiveSimulation.Name = "tmnDiveSimulation"
        resources.ApplyResources(Me.tmnDiveSimulation, "tmnDiveSimulation")
        '
        'tmnRegister
        '
        Me.tmnRegister.Name = "tmnRegister"
        resources.ApplyResources(Me.tmnRegister, "tmnRegister")
        '
        'tmnEnvironment
        '
        Me.tmnEnvironment.Name = "tmnEnvironment"
        resources.ApplyResources(Me.tmnEnvironment, "tmnEnvironment")
        '
        'mnHelp
        '
        Me.mnHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.hmnAbout, Me.hmnHelpTopics, Me.toolStripSeparator5, Me.hmnWebRegist})
        Me.mnHelp.ForeColor = System.Drawing.Color.White
        Me.mnHelp.Name = "mnHelp"
        resources.ApplyResources(Me.mnHelp, "mnHelp")
        '
        'hmnAbout
        '
        Me.hmnAbout.Name = "hmnAbout"
        resources.ApplyResources(Me.hmnAbout, "hmnAbout")
        '
        'hmnHelpTopics
        '
        Me.hmnHelpTopics.Name = "hmnHelpTopics"
        resources.ApplyResources(Me.hmnHelpTopics, "hmnHelpTopics")
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        resources.ApplyResources(Me.toolStripSeparator5, "toolStripSeparator5")
        '
        'hmnWebRegist
        '
        Me.hmnWebRegist.Name = "hmnWebRegist"
        resources.ApplyResources(Me.hmnWebRegist, "hmnWebRegist")
        '
        'PrintPreviewDlg
        '
        resources.ApplyResources(Me.PrintPreviewDlg, "PrintPreviewDlg")
        Me.PrintPreviewDlg.Document = Me.PrintDoc
        Me.PrintPreviewDlg.Name = "PrintPreviewDlg"
        '
        'PrintDlg
        '
        Me.PrintDlg.Document = Me.PrintDoc
        Me.PrintDlg.UseEXDialog = True
        '
        'timerPrintDisposed
        '
        Me.timerPrintDisposed.Interval = 3000
        '
        'dcDiveInfo
        '
        Me.dcDiveInfo.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.dcDiveInfo, "dcDiveInfo")
        Me.dcDiveInfo.MaximumSize = New System.Drawing.Size(0, 176)
        Me.dcDiveInfo.MinimumSize = New System.Drawing.Size(0, 176)
        Me.dcDiveInfo.Name = "dcDiveInfo"
        '
        'dcGraph
        '
        Me.dcGraph.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.dcGraph, "dcGraph")
        Me.dcGraph.GraphMode = DiveLogBookLib.DC_graph.GRAPH_MODE.Log
        Me.dcGraph.MaximumSize = New System.Drawing.Size(0, 313)
        Me.dcGraph.Name = "dcGraph"
        '
        'dcCalcResult
        '
        resources.ApplyResources(Me.dcCalcResult, "dcCalcResult")
        Me.dcCalcResult.BackColor = System.Drawing.Color.Transparent
        Me.dcCalcResult.MaximumSize = New System.Drawing.Size(0, 313)
        Me.dcCalcResult.Name = "dcCalcResult"
        '
        'dcGraphPgt
        '
        resources.ApplyResources(Me.dcGraphPgt, "dcGraphPgt")
        Me.dcGraphPgt.BackColor = System.Drawing.Color.Transparent
        Me.dcGraphPgt.Name = "dcGraphPgt"
        '
        'dcDiveList
        '
        resources.ApplyResources(Me.dcDiveList, "dcDiveList")
        Me.dcDiveList.Name = "dcDiveList"
        '
        'DC_pagelog
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Controls.Add(Me.TSContainer)
        Me.DoubleBuffered = True
        Me.Name = "DC_pagelog"
        Me.TSContainer.ResumeLayout(False)
        Me.TSContainer.PerformLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.flpLogGraphPanel.ResumeLayout(False)
        Me.tplLogInfoPanel.ResumeLayout(False)
        Me.tplProfileGraphPanel.ResumeLayout(False)
        Me.tplResultPanel.ResumeLayout(False)
        Me.tplResultPanel.PerformLayout()
        Me.tbToolBar.ResumeLayout(False)
        Me.tbToolBar.PerformLayout()
        Me.mnMainMenu.ResumeLayout(False)
        Me.mnMainMenu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TSContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents tbToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents tbbAddLogData As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbPrint As System.Windows.Forms.ToolStripButton
End Class
