<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TDlg_Sim
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbSim = New System.Windows.Forms.ToolStrip()
        Me.tbbUndo = New System.Windows.Forms.ToolStripButton()
        Me.tbbReset = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbbNext = New System.Windows.Forms.ToolStripButton()
        Me.tbbPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.lbDive = New System.Windows.Forms.ToolStripLabel()
        Me.cbDive = New System.Windows.Forms.ToolStripComboBox()
        Me.lbTank = New System.Windows.Forms.ToolStripLabel()
        Me.cbTank = New System.Windows.Forms.ToolStripComboBox()
        Me.pnlPlan = New System.Windows.Forms.Panel()
        Me.lbPlans = New System.Windows.Forms.Label()
        Me.lstPlans = New System.Windows.Forms.ListBox()
        Me.lbNew = New System.Windows.Forms.Label()
        Me.lbName = New System.Windows.Forms.Label()
        Me.txName = New System.Windows.Forms.TextBox()
        Me.lbModel = New System.Windows.Forms.Label()
        Me.cbModel = New System.Windows.Forms.ComboBox()
        Me.lbTanks = New System.Windows.Forms.Label()
        Me.nuTanks = New System.Windows.Forms.NumericUpDown()
        Me.tcTank = New System.Windows.Forms.TabControl()
        Me.tpTank1 = New System.Windows.Forms.TabPage()
        Me.dcTankInfo1 = New DiveLogBookLib.DC_tankinfo()
        Me.tpTank2 = New System.Windows.Forms.TabPage()
        Me.dcTankInfo2 = New DiveLogBookLib.DC_tankinfo()
        Me.tpTank3 = New System.Windows.Forms.TabPage()
        Me.dcTankInfo3 = New DiveLogBookLib.DC_tankinfo()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.pnlResult = New System.Windows.Forms.Panel()
        Me.dcCalcResult = New DiveLogBookLib.DC_calcresult()
        Me.lbSurfTime = New System.Windows.Forms.Label()
        Me.nuSurfTime = New System.Windows.Forms.NumericUpDown()
        Me.lbSurfMin = New System.Windows.Forms.Label()
        Me.lbDesat = New System.Windows.Forms.Label()
        Me.lbDesatTime = New System.Windows.Forms.Label()
        Me.lbPointer = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.dcGraph = New DiveLogBookLib.DC_graph()
        Me.tbSim.SuspendLayout()
        Me.pnlPlan.SuspendLayout()
        CType(Me.nuTanks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcTank.SuspendLayout()
        Me.tpTank1.SuspendLayout()
        Me.tpTank2.SuspendLayout()
        Me.tpTank3.SuspendLayout()
        Me.pnlResult.SuspendLayout()
        CType(Me.nuSurfTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbSim
        '
        Me.tbSim.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbSim.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbbUndo, Me.tbbReset, Me.ToolStripSeparator1, Me.tbbNext, Me.tbbPrint, Me.ToolStripSeparator2, Me.tbbDelete, Me.ToolStripSeparator3, Me.lbDive, Me.cbDive, Me.lbTank, Me.cbTank})
        Me.tbSim.Location = New System.Drawing.Point(0, 0)
        Me.tbSim.Name = "tbSim"
        Me.tbSim.Size = New System.Drawing.Size(889, 25)
        Me.tbSim.TabIndex = 0
        '
        'tbbUndo
        '
        Me.tbbUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbUndo.Image = My.Resources.Resources.sim_undo
        Me.tbbUndo.Name = "tbbUndo"
        Me.tbbUndo.Size = New System.Drawing.Size(23, 22)
        Me.tbbUndo.ToolTipText = "Undo the last point"
        '
        'tbbReset
        '
        Me.tbbReset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbReset.Image = My.Resources.Resources.sim_reset
        Me.tbbReset.Name = "tbbReset"
        Me.tbbReset.Size = New System.Drawing.Size(23, 22)
        Me.tbbReset.ToolTipText = "Clear the dive"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbbNext
        '
        Me.tbbNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbNext.Image = My.Resources.Resources.sim_next
        Me.tbbNext.Name = "tbbNext"
        Me.tbbNext.Size = New System.Drawing.Size(23, 22)
        Me.tbbNext.ToolTipText = "Next dive after the surface interval"
        '
        'tbbPrint
        '
        Me.tbbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbPrint.Image = My.Resources.Resources.sim_print
        Me.tbbPrint.Name = "tbbPrint"
        Me.tbbPrint.Size = New System.Drawing.Size(23, 22)
        Me.tbbPrint.ToolTipText = "Print the dive"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbbDelete
        '
        Me.tbbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbDelete.Image = My.Resources.Resources.sim_delete
        Me.tbbDelete.Name = "tbbDelete"
        Me.tbbDelete.Size = New System.Drawing.Size(23, 22)
        Me.tbbDelete.ToolTipText = "Delete the plan"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'lbDive
        '
        Me.lbDive.Name = "lbDive"
        Me.lbDive.Size = New System.Drawing.Size(34, 22)
        Me.lbDive.Text = "Dive"
        '
        'cbDive
        '
        Me.cbDive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDive.Name = "cbDive"
        Me.cbDive.Size = New System.Drawing.Size(50, 25)
        '
        'lbTank
        '
        Me.lbTank.Name = "lbTank"
        Me.lbTank.Size = New System.Drawing.Size(36, 22)
        Me.lbTank.Text = "Tank"
        '
        'cbTank
        '
        Me.cbTank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTank.Name = "cbTank"
        Me.cbTank.Size = New System.Drawing.Size(50, 25)
        '
        'pnlPlan
        '
        Me.pnlPlan.BackColor = System.Drawing.Color.Transparent
        Me.pnlPlan.Controls.Add(Me.lbPlans)
        Me.pnlPlan.Controls.Add(Me.lstPlans)
        Me.pnlPlan.Controls.Add(Me.lbNew)
        Me.pnlPlan.Controls.Add(Me.lbName)
        Me.pnlPlan.Controls.Add(Me.txName)
        Me.pnlPlan.Controls.Add(Me.lbModel)
        Me.pnlPlan.Controls.Add(Me.cbModel)
        Me.pnlPlan.Controls.Add(Me.lbTanks)
        Me.pnlPlan.Controls.Add(Me.nuTanks)
        Me.pnlPlan.Controls.Add(Me.tcTank)
        Me.pnlPlan.Controls.Add(Me.btnNew)
        Me.pnlPlan.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPlan.Location = New System.Drawing.Point(0, 25)
        Me.pnlPlan.Name = "pnlPlan"
        Me.pnlPlan.Size = New System.Drawing.Size(330, 470)
        Me.pnlPlan.TabIndex = 1
        '
        'lbPlans
        '
        Me.lbPlans.AutoSize = True
        Me.lbPlans.BackColor = System.Drawing.Color.Transparent
        Me.lbPlans.ForeColor = System.Drawing.Color.White
        Me.lbPlans.Location = New System.Drawing.Point(8, 6)
        Me.lbPlans.Name = "lbPlans"
        Me.lbPlans.Size = New System.Drawing.Size(39, 16)
        Me.lbPlans.TabIndex = 0
        Me.lbPlans.Text = "Plans"
        '
        'lstPlans
        '
        Me.lstPlans.FormattingEnabled = True
        Me.lstPlans.ItemHeight = 16
        Me.lstPlans.Location = New System.Drawing.Point(10, 24)
        Me.lstPlans.Name = "lstPlans"
        Me.lstPlans.Size = New System.Drawing.Size(310, 100)
        Me.lstPlans.TabIndex = 1
        '
        'lbNew
        '
        Me.lbNew.AutoSize = True
        Me.lbNew.BackColor = System.Drawing.Color.Transparent
        Me.lbNew.ForeColor = System.Drawing.Color.White
        Me.lbNew.Location = New System.Drawing.Point(8, 134)
        Me.lbNew.Name = "lbNew"
        Me.lbNew.Size = New System.Drawing.Size(62, 16)
        Me.lbNew.TabIndex = 2
        Me.lbNew.Text = "New plan"
        '
        'lbName
        '
        Me.lbName.AutoSize = True
        Me.lbName.BackColor = System.Drawing.Color.Transparent
        Me.lbName.ForeColor = System.Drawing.Color.White
        Me.lbName.Location = New System.Drawing.Point(8, 160)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(42, 16)
        Me.lbName.TabIndex = 3
        Me.lbName.Text = "Name"
        '
        'txName
        '
        Me.txName.Location = New System.Drawing.Point(90, 157)
        Me.txName.MaxLength = 100
        Me.txName.Name = "txName"
        Me.txName.Size = New System.Drawing.Size(230, 26)
        Me.txName.TabIndex = 4
        '
        'lbModel
        '
        Me.lbModel.AutoSize = True
        Me.lbModel.BackColor = System.Drawing.Color.Transparent
        Me.lbModel.ForeColor = System.Drawing.Color.White
        Me.lbModel.Location = New System.Drawing.Point(8, 192)
        Me.lbModel.Name = "lbModel"
        Me.lbModel.Size = New System.Drawing.Size(43, 16)
        Me.lbModel.TabIndex = 5
        Me.lbModel.Text = "Model"
        '
        'cbModel
        '
        Me.cbModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModel.FormattingEnabled = True
        Me.cbModel.Location = New System.Drawing.Point(90, 189)
        Me.cbModel.Name = "cbModel"
        Me.cbModel.Size = New System.Drawing.Size(230, 24)
        Me.cbModel.TabIndex = 6
        '
        'lbTanks
        '
        Me.lbTanks.AutoSize = True
        Me.lbTanks.BackColor = System.Drawing.Color.Transparent
        Me.lbTanks.ForeColor = System.Drawing.Color.White
        Me.lbTanks.Location = New System.Drawing.Point(8, 224)
        Me.lbTanks.Name = "lbTanks"
        Me.lbTanks.Size = New System.Drawing.Size(42, 16)
        Me.lbTanks.TabIndex = 7
        Me.lbTanks.Text = "Tanks"
        '
        'nuTanks
        '
        Me.nuTanks.Location = New System.Drawing.Point(90, 221)
        Me.nuTanks.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nuTanks.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuTanks.Name = "nuTanks"
        Me.nuTanks.Size = New System.Drawing.Size(54, 26)
        Me.nuTanks.TabIndex = 8
        Me.nuTanks.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'tcTank
        '
        Me.tcTank.Controls.Add(Me.tpTank1)
        Me.tcTank.Controls.Add(Me.tpTank2)
        Me.tcTank.Controls.Add(Me.tpTank3)
        Me.tcTank.ForeColor = System.Drawing.Color.Black
        Me.tcTank.Location = New System.Drawing.Point(10, 254)
        Me.tcTank.Name = "tcTank"
        Me.tcTank.SelectedIndex = 0
        Me.tcTank.Size = New System.Drawing.Size(310, 156)
        Me.tcTank.TabIndex = 9
        '
        'tpTank1
        '
        Me.tpTank1.Controls.Add(Me.dcTankInfo1)
        Me.tpTank1.Location = New System.Drawing.Point(4, 25)
        Me.tpTank1.Name = "tpTank1"
        Me.tpTank1.Size = New System.Drawing.Size(302, 127)
        Me.tpTank1.TabIndex = 0
        Me.tpTank1.Text = "Tank 1"
        '
        'dcTankInfo1
        '
        Me.dcTankInfo1.Location = New System.Drawing.Point(0, 0)
        Me.dcTankInfo1.Name = "dcTankInfo1"
        Me.dcTankInfo1.Size = New System.Drawing.Size(302, 119)
        Me.dcTankInfo1.TabIndex = 0
        '
        'tpTank2
        '
        Me.tpTank2.Controls.Add(Me.dcTankInfo2)
        Me.tpTank2.Location = New System.Drawing.Point(4, 25)
        Me.tpTank2.Name = "tpTank2"
        Me.tpTank2.Size = New System.Drawing.Size(302, 127)
        Me.tpTank2.TabIndex = 1
        Me.tpTank2.Text = "Tank 2"
        '
        'dcTankInfo2
        '
        Me.dcTankInfo2.Location = New System.Drawing.Point(0, 0)
        Me.dcTankInfo2.Name = "dcTankInfo2"
        Me.dcTankInfo2.Size = New System.Drawing.Size(302, 119)
        Me.dcTankInfo2.TabIndex = 0
        '
        'tpTank3
        '
        Me.tpTank3.Controls.Add(Me.dcTankInfo3)
        Me.tpTank3.Location = New System.Drawing.Point(4, 25)
        Me.tpTank3.Name = "tpTank3"
        Me.tpTank3.Size = New System.Drawing.Size(302, 127)
        Me.tpTank3.TabIndex = 2
        Me.tpTank3.Text = "Tank 3"
        '
        'dcTankInfo3
        '
        Me.dcTankInfo3.Location = New System.Drawing.Point(0, 0)
        Me.dcTankInfo3.Name = "dcTankInfo3"
        Me.dcTankInfo3.Size = New System.Drawing.Size(302, 119)
        Me.dcTankInfo3.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.Control
        Me.btnNew.Enabled = False
        Me.btnNew.Location = New System.Drawing.Point(240, 416)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(80, 26)
        Me.btnNew.TabIndex = 10
        Me.btnNew.Text = "&Create"
        Me.btnNew.UseVisualStyleBackColor = False
        '
        'pnlResult
        '
        Me.pnlResult.BackColor = System.Drawing.Color.Transparent
        Me.pnlResult.Controls.Add(Me.dcCalcResult)
        Me.pnlResult.Controls.Add(Me.lbSurfTime)
        Me.pnlResult.Controls.Add(Me.nuSurfTime)
        Me.pnlResult.Controls.Add(Me.lbSurfMin)
        Me.pnlResult.Controls.Add(Me.lbDesat)
        Me.pnlResult.Controls.Add(Me.lbDesatTime)
        Me.pnlResult.Controls.Add(Me.lbPointer)
        Me.pnlResult.Controls.Add(Me.btnClose)
        Me.pnlResult.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlResult.Location = New System.Drawing.Point(330, 350)
        Me.pnlResult.Name = "pnlResult"
        Me.pnlResult.Size = New System.Drawing.Size(559, 145)
        Me.pnlResult.TabIndex = 2
        '
        'dcCalcResult
        '
        Me.dcCalcResult.BackColor = System.Drawing.Color.Transparent
        Me.dcCalcResult.Location = New System.Drawing.Point(0, 2)
        Me.dcCalcResult.Name = "dcCalcResult"
        Me.dcCalcResult.Size = New System.Drawing.Size(203, 140)
        Me.dcCalcResult.TabIndex = 0
        '
        'lbSurfTime
        '
        Me.lbSurfTime.AutoSize = True
        Me.lbSurfTime.BackColor = System.Drawing.Color.Transparent
        Me.lbSurfTime.ForeColor = System.Drawing.Color.White
        Me.lbSurfTime.Location = New System.Drawing.Point(212, 10)
        Me.lbSurfTime.Name = "lbSurfTime"
        Me.lbSurfTime.Size = New System.Drawing.Size(104, 16)
        Me.lbSurfTime.TabIndex = 1
        Me.lbSurfTime.Text = "Surface Interval"
        '
        'nuSurfTime
        '
        Me.nuSurfTime.Location = New System.Drawing.Point(214, 30)
        Me.nuSurfTime.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nuSurfTime.Name = "nuSurfTime"
        Me.nuSurfTime.Size = New System.Drawing.Size(70, 26)
        Me.nuSurfTime.TabIndex = 2
        Me.nuSurfTime.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'lbSurfMin
        '
        Me.lbSurfMin.AutoSize = True
        Me.lbSurfMin.BackColor = System.Drawing.Color.Transparent
        Me.lbSurfMin.ForeColor = System.Drawing.Color.White
        Me.lbSurfMin.Location = New System.Drawing.Point(288, 34)
        Me.lbSurfMin.Name = "lbSurfMin"
        Me.lbSurfMin.Size = New System.Drawing.Size(28, 16)
        Me.lbSurfMin.TabIndex = 3
        Me.lbSurfMin.Text = "min"
        '
        'lbDesat
        '
        Me.lbDesat.AutoSize = True
        Me.lbDesat.BackColor = System.Drawing.Color.Transparent
        Me.lbDesat.ForeColor = System.Drawing.Color.White
        Me.lbDesat.Location = New System.Drawing.Point(212, 66)
        Me.lbDesat.Name = "lbDesat"
        Me.lbDesat.Size = New System.Drawing.Size(117, 16)
        Me.lbDesat.TabIndex = 4
        Me.lbDesat.Text = "Desaturation time"
        '
        'lbDesatTime
        '
        Me.lbDesatTime.AutoSize = True
        Me.lbDesatTime.BackColor = System.Drawing.Color.Transparent
        Me.lbDesatTime.ForeColor = System.Drawing.Color.White
        Me.lbDesatTime.Location = New System.Drawing.Point(212, 86)
        Me.lbDesatTime.Name = "lbDesatTime"
        Me.lbDesatTime.Size = New System.Drawing.Size(0, 16)
        Me.lbDesatTime.TabIndex = 5
        '
        'lbPointer
        '
        Me.lbPointer.AutoSize = True
        Me.lbPointer.BackColor = System.Drawing.Color.Transparent
        Me.lbPointer.ForeColor = System.Drawing.Color.White
        Me.lbPointer.Location = New System.Drawing.Point(212, 118)
        Me.lbPointer.Name = "lbPointer"
        Me.lbPointer.Size = New System.Drawing.Size(0, 16)
        Me.lbPointer.TabIndex = 6
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(463, 111)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 26)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'dcGraph
        '
        Me.dcGraph.BackColor = System.Drawing.Color.Transparent
        Me.dcGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dcGraph.GraphMode = DiveLogBookLib.DC_graph.GRAPH_MODE.Simulation
        Me.dcGraph.Location = New System.Drawing.Point(330, 25)
        Me.dcGraph.Name = "dcGraph"
        Me.dcGraph.Size = New System.Drawing.Size(559, 325)
        Me.dcGraph.TabIndex = 3
        '
        'TDlg_Sim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImage = My.Resources.Resources.bk_dialog
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(889, 495)
        Me.Controls.Add(Me.dcGraph)
        Me.Controls.Add(Me.pnlResult)
        Me.Controls.Add(Me.pnlPlan)
        Me.Controls.Add(Me.tbSim)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimizeBox = False
        Me.Name = "TDlg_Sim"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dive Simulation"
        Me.tbSim.ResumeLayout(False)
        Me.tbSim.PerformLayout()
        Me.pnlPlan.ResumeLayout(False)
        Me.pnlPlan.PerformLayout()
        CType(Me.nuTanks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcTank.ResumeLayout(False)
        Me.tpTank1.ResumeLayout(False)
        Me.tpTank2.ResumeLayout(False)
        Me.tpTank3.ResumeLayout(False)
        Me.pnlResult.ResumeLayout(False)
        Me.pnlResult.PerformLayout()
        CType(Me.nuSurfTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tbSim As System.Windows.Forms.ToolStrip
    Friend WithEvents tbbUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbReset As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbbPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lbDive As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cbDive As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lbTank As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cbTank As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents pnlPlan As System.Windows.Forms.Panel
    Friend WithEvents lbPlans As System.Windows.Forms.Label
    Friend WithEvents lstPlans As System.Windows.Forms.ListBox
    Friend WithEvents lbNew As System.Windows.Forms.Label
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents txName As System.Windows.Forms.TextBox
    Friend WithEvents lbModel As System.Windows.Forms.Label
    Friend WithEvents cbModel As System.Windows.Forms.ComboBox
    Friend WithEvents lbTanks As System.Windows.Forms.Label
    Friend WithEvents nuTanks As System.Windows.Forms.NumericUpDown
    Friend WithEvents tcTank As System.Windows.Forms.TabControl
    Friend WithEvents tpTank1 As System.Windows.Forms.TabPage
    Friend WithEvents dcTankInfo1 As DiveLogBookLib.DC_tankinfo
    Friend WithEvents tpTank2 As System.Windows.Forms.TabPage
    Friend WithEvents dcTankInfo2 As DiveLogBookLib.DC_tankinfo
    Friend WithEvents tpTank3 As System.Windows.Forms.TabPage
    Friend WithEvents dcTankInfo3 As DiveLogBookLib.DC_tankinfo
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents pnlResult As System.Windows.Forms.Panel
    Friend WithEvents dcCalcResult As DiveLogBookLib.DC_calcresult
    Friend WithEvents lbSurfTime As System.Windows.Forms.Label
    Friend WithEvents nuSurfTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbSurfMin As System.Windows.Forms.Label
    Friend WithEvents lbDesat As System.Windows.Forms.Label
    Friend WithEvents lbDesatTime As System.Windows.Forms.Label
    Friend WithEvents lbPointer As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dcGraph As DiveLogBookLib.DC_graph

End Class
