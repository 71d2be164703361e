Partial Class DC_pagelog
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents tbbRecycle As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbTransfer As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbSetInformation As System.Windows.Forms.ToolStripButton
    Friend WithEvents sbStatusBar As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents tbbSetTime As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnMainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fmnAddLogData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fmnDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fmnRecycle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fmnPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fmnPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fmnImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fmnOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents fmnExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnSetInformation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnSetTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnDiveSimulation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnEnvironment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents hmnAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents hmnHelpTopics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents hmnWebRegist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmnSetWorldTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tplLogInfoPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tplProfileGraphPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tbbDevStatus As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbSetWorldTime As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents timerPrintDisposed As System.Windows.Forms.Timer
    Friend WithEvents flpLogGraphPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents mnView As System.Windows.Forms.ToolStripMenuItem

End Class
