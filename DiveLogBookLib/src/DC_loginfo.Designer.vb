Partial Class DC_loginfo
    Inherits System.Windows.Forms.UserControl

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DC_loginfo))
        Me.tsLogInfoContainer = New System.Windows.Forms.ToolStripContainer
        Me.pnlComment = New System.Windows.Forms.Panel
        Me.lbComment = New System.Windows.Forms.Label
        Me.tbComment = New System.Windows.Forms.TextBox
        Me.pnlGearInfo = New System.Windows.Forms.Panel
        Me.txSACRate2 = New System.Windows.Forms.TextBox
        Me.txConsumption2 = New System.Windows.Forms.TextBox
        Me.txEndP2 = New System.Windows.Forms.TextBox
        Me.txStartP2 = New System.Windows.Forms.TextBox
        Me.txOP2 = New System.Windows.Forms.TextBox
        Me.txTankSize2 = New System.Windows.Forms.TextBox
        Me.liGearInfo = New System.Windows.Forms.ListBox
        Me.lbOP = New System.Windows.Forms.Label
        Me.lbTank3 = New System.Windows.Forms.Label
        Me.lbTank2 = New System.Windows.Forms.Label
        Me.lbTank1 = New System.Windows.Forms.Label
        Me.lbSurface = New System.Windows.Forms.Label
        Me.lbConsumption = New System.Windows.Forms.Label
        Me.lbEndP = New System.Windows.Forms.Label
        Me.lbStartP = New System.Windows.Forms.Label
        Me.lbTankSize = New System.Windows.Forms.Label
        Me.cbSuit = New System.Windows.Forms.ComboBox
        Me.lbSuit = New System.Windows.Forms.Label
        Me.cbTankInfo = New System.Windows.Forms.ComboBox
        Me.lbTankInfo = New System.Windows.Forms.Label
        Me.txWeight = New System.Windows.Forms.TextBox
        Me.lbWeight = New System.Windows.Forms.Label
        Me.lbGearInfo = New System.Windows.Forms.Label
        Me.cbGearList = New System.Windows.Forms.ComboBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.lbGearList = New System.Windows.Forms.Label
        Me.txSACRate1 = New System.Windows.Forms.TextBox
        Me.txConsumption1 = New System.Windows.Forms.TextBox
        Me.txEndP1 = New System.Windows.Forms.TextBox
        Me.txStartP1 = New System.Windows.Forms.TextBox
        Me.txOP1 = New System.Windows.Forms.TextBox
        Me.txTankSize1 = New System.Windows.Forms.TextBox
        Me.txSACRate3 = New System.Windows.Forms.TextBox
        Me.txConsumption3 = New System.Windows.Forms.TextBox
        Me.txEndP3 = New System.Windows.Forms.TextBox
        Me.txStartP3 = New System.Windows.Forms.TextBox
        Me.txOP3 = New System.Windows.Forms.TextBox
        Me.txTankSize3 = New System.Windows.Forms.TextBox
        Me.pnlLogInfo = New System.Windows.Forms.Panel
        Me.txAveDepth = New System.Windows.Forms.TextBox
        Me.txMaxDepth = New System.Windows.Forms.TextBox
        Me.txOLI = New System.Windows.Forms.TextBox
        Me.txPGT = New System.Windows.Forms.TextBox
        Me.txSafetyFactor = New System.Windows.Forms.TextBox
        Me.pnlWaterType = New System.Windows.Forms.Panel
        Me.lbFreshWater = New System.Windows.Forms.Label
        Me.lbSeaWater = New System.Windows.Forms.Label
        Me.rbFreshWater = New System.Windows.Forms.RadioButton
        Me.rbSeaWater = New System.Windows.Forms.RadioButton
        Me.cmbSampling = New System.Windows.Forms.ComboBox
        Me.cmbAltRank = New System.Windows.Forms.ComboBox
        Me.txFreeMaxDepth = New System.Windows.Forms.TextBox
        Me.txFO2_3 = New System.Windows.Forms.TextBox
        Me.lbFreeMaxDepth = New System.Windows.Forms.Label
        Me.lbFO2_3 = New System.Windows.Forms.Label
        Me.txMaxDiveTime = New System.Windows.Forms.TextBox
        Me.txFO2_2 = New System.Windows.Forms.TextBox
        Me.lbMaxDiveTime = New System.Windows.Forms.Label
        Me.lbFO2_2 = New System.Windows.Forms.Label
        Me.txDiveNum = New System.Windows.Forms.TextBox
        Me.txFO2_1 = New System.Windows.Forms.TextBox
        Me.lbDiveNum = New System.Windows.Forms.Label
        Me.lbFO2_1 = New System.Windows.Forms.Label
        Me.txTemp = New System.Windows.Forms.TextBox
        Me.lbWaterType = New System.Windows.Forms.Label
        Me.lbTemp = New System.Windows.Forms.Label
        Me.lbPGT = New System.Windows.Forms.Label
        Me.lbOLI = New System.Windows.Forms.Label
        Me.lbSampling = New System.Windows.Forms.Label
        Me.lbSafetyFactor = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txSurfTimeM = New System.Windows.Forms.TextBox
        Me.lbSurfTime = New System.Windows.Forms.Label
        Me.txSurfTimeH = New System.Windows.Forms.TextBox
        Me.txEndTimeM = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txEndTimeH = New System.Windows.Forms.TextBox
        Me.lbEndTime = New System.Windows.Forms.Label
        Me.txStartM = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txStartH = New System.Windows.Forms.TextBox
        Me.lbStartTime = New System.Windows.Forms.Label
        Me.txDivingTime = New System.Windows.Forms.TextBox
        Me.lbDivingTime = New System.Windows.Forms.Label
        Me.lbAveDepth = New System.Windows.Forms.Label
        Me.lbMaxDepth = New System.Windows.Forms.Label
        Me.lbAltitude = New System.Windows.Forms.Label
        Me.pnlDiveInfo = New System.Windows.Forms.Panel
        Me.cbMap = New System.Windows.Forms.ComboBox
        Me.lbMap = New System.Windows.Forms.Label
        Me.dtDate = New System.Windows.Forms.DateTimePicker
        Me.lbVisibility = New System.Windows.Forms.Label
        Me.cbCondition = New System.Windows.Forms.ComboBox
        Me.cbVisibility = New System.Windows.Forms.ComboBox
        Me.cbWeather = New System.Windows.Forms.ComboBox
        Me.lbCondition = New System.Windows.Forms.Label
        Me.lbWeather = New System.Windows.Forms.Label
        Me.cbSite = New System.Windows.Forms.ComboBox
        Me.cbGuide = New System.Windows.Forms.ComboBox
        Me.lbSite = New System.Windows.Forms.Label
        Me.lbGuide = New System.Windows.Forms.Label
        Me.cbPlace = New System.Windows.Forms.ComboBox
        Me.cbBuddy = New System.Windows.Forms.ComboBox
        Me.lbPlace = New System.Windows.Forms.Label
        Me.lbBuddy = New System.Windows.Forms.Label
        Me.lbDate = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnDiveInfo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.btnLogInfo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.btnGearInfo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.btnComment = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label24 = New System.Windows.Forms.Label
        Me.tsLogInfoContainer.ContentPanel.SuspendLayout()
        Me.tsLogInfoContainer.TopToolStripPanel.SuspendLayout()
        Me.tsLogInfoContainer.SuspendLayout()
        Me.pnlComment.SuspendLayout()
        Me.pnlGearInfo.SuspendLayout()
        Me.pnlLogInfo.SuspendLayout()
        Me.pnlWaterType.SuspendLayout()
        Me.pnlDiveInfo.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tsLogInfoContainer
        '
        '
        'tsLogInfoContainer.ContentPanel
        '
        Me.tsLogInfoContainer.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.tsLogInfoContainer.ContentPanel.BackgroundImage = My.Resources.Resources.bk_loginfo
        Me.tsLogInfoContainer.ContentPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tsLogInfoContainer.ContentPanel.Controls.Add(Me.pnlComment)
        Me.tsLogInfoContainer.ContentPanel.Controls.Add(Me.pnlGearInfo)
        Me.tsLogInfoContainer.ContentPanel.Controls.Add(Me.pnlLogInfo)
        Me.tsLogInfoContainer.ContentPanel.Controls.Add(Me.pnlDiveInfo)
        Me.tsLogInfoContainer.ContentPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.tsLogInfoContainer.ContentPanel.Size = New System.Drawing.Size(675, 571)
        Me.tsLogInfoContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsLogInfoContainer.Location = New System.Drawing.Point(0, 0)
        Me.tsLogInfoContainer.Name = "tsLogInfoContainer"
        Me.tsLogInfoContainer.Size = New System.Drawing.Size(675, 597)
        Me.tsLogInfoContainer.TabIndex = 0
        Me.tsLogInfoContainer.Text = "ToolStripContainer1"
        '
        'tsLogInfoContainer.TopToolStripPanel
        '
        Me.tsLogInfoContainer.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'pnlComment
        '
        Me.pnlComment.BackColor = System.Drawing.Color.Transparent
        Me.pnlComment.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlComment.Controls.Add(Me.lbComment)
        Me.pnlComment.Controls.Add(Me.tbComment)
        Me.pnlComment.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlComment.Location = New System.Drawing.Point(0, 450)
        Me.pnlComment.Name = "pnlComment"
        Me.pnlComment.Size = New System.Drawing.Size(675, 150)
        Me.pnlComment.TabIndex = 3
        Me.pnlComment.Visible = False
        '
        'lbComment
        '
        Me.lbComment.AutoSize = True
        Me.lbComment.ForeColor = System.Drawing.Color.White
        Me.lbComment.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbComment.Location = New System.Drawing.Point(20, 12)
        Me.lbComment.Name = "lbComment"
        Me.lbComment.Size = New System.Drawing.Size(63, 16)
        Me.lbComment.TabIndex = 2
        Me.lbComment.Text = "Comment"
        '
        'tbComment
        '
        Me.tbComment.Location = New System.Drawing.Point(22, 30)
        Me.tbComment.MaxLength = 480
        Me.tbComment.Multiline = True
        Me.tbComment.Name = "tbComment"
        Me.tbComment.Size = New System.Drawing.Size(571, 88)
        Me.tbComment.TabIndex = 3
        '
        'pnlGearInfo
        '
        Me.pnlGearInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlGearInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlGearInfo.Controls.Add(Me.txSACRate2)
        Me.pnlGearInfo.Controls.Add(Me.txConsumption2)
        Me.pnlGearInfo.Controls.Add(Me.txEndP2)
        Me.pnlGearInfo.Controls.Add(Me.txStartP2)
        Me.pnlGearInfo.Controls.Add(Me.txOP2)
        Me.pnlGearInfo.Controls.Add(Me.txTankSize2)
        Me.pnlGearInfo.Controls.Add(Me.liGearInfo)
        Me.pnlGearInfo.Controls.Add(Me.lbOP)
        Me.pnlGearInfo.Controls.Add(Me.lbTank3)
        Me.pnlGearInfo.Controls.Add(Me.lbTank2)
        Me.pnlGearInfo.Controls.Add(Me.lbTank1)
        Me.pnlGearInfo.Controls.Add(Me.lbSurface)
        Me.pnlGearInfo.Controls.Add(Me.lbConsumption)
        Me.pnlGearInfo.Controls.Add(Me.lbEndP)
        Me.pnlGearInfo.Controls.Add(Me.lbStartP)
        Me.pnlGearInfo.Controls.Add(Me.lbTankSize)
        Me.pnlGearInfo.Controls.Add(Me.cbSuit)
        Me.pnlGearInfo.Controls.Add(Me.lbSuit)
        Me.pnlGearInfo.Controls.Add(Me.cbTankInfo)
        Me.pnlGearInfo.Controls.Add(Me.lbTankInfo)
        Me.pnlGearInfo.Controls.Add(Me.txWeight)
        Me.pnlGearInfo.Controls.Add(Me.lbWeight)
        Me.pnlGearInfo.Controls.Add(Me.lbGearInfo)
        Me.pnlGearInfo.Controls.Add(Me.cbGearList)
        Me.pnlGearInfo.Controls.Add(Me.lbGearList)
        Me.pnlGearInfo.Controls.Add(Me.txSACRate1)
        Me.pnlGearInfo.Controls.Add(Me.txConsumption1)
        Me.pnlGearInfo.Controls.Add(Me.txEndP1)
        Me.pnlGearInfo.Controls.Add(Me.txStartP1)
        Me.pnlGearInfo.Controls.Add(Me.txOP1)
        Me.pnlGearInfo.Controls.Add(Me.txTankSize1)
        Me.pnlGearInfo.Controls.Add(Me.txSACRate3)
        Me.pnlGearInfo.Controls.Add(Me.txConsumption3)
        Me.pnlGearInfo.Controls.Add(Me.txEndP3)
        Me.pnlGearInfo.Controls.Add(Me.txStartP3)
        Me.pnlGearInfo.Controls.Add(Me.txOP3)
        Me.pnlGearInfo.Controls.Add(Me.txTankSize3)
        Me.pnlGearInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGearInfo.ForeColor = System.Drawing.Color.White
        Me.pnlGearInfo.Location = New System.Drawing.Point(0, 300)
        Me.pnlGearInfo.Name = "pnlGearInfo"
        Me.pnlGearInfo.Size = New System.Drawing.Size(675, 150)
        Me.pnlGearInfo.TabIndex = 2
        Me.pnlGearInfo.Visible = False
        '
        'txSACRate2
        '
        Me.txSACRate2.Enabled = False
        Me.txSACRate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSACRate2.Location = New System.Drawing.Point(538, 121)
        Me.txSACRate2.Name = "txSACRate2"
        Me.txSACRate2.ReadOnly = True
        Me.txSACRate2.Size = New System.Drawing.Size(64, 21)
        Me.txSACRate2.TabIndex = 35
        Me.txSACRate2.Text = "0"
        Me.txSACRate2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txConsumption2
        '
        Me.txConsumption2.Enabled = False
        Me.txConsumption2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txConsumption2.Location = New System.Drawing.Point(538, 101)
        Me.txConsumption2.Name = "txConsumption2"
        Me.txConsumption2.ReadOnly = True
        Me.txConsumption2.Size = New System.Drawing.Size(64, 21)
        Me.txConsumption2.TabIndex = 32
        Me.txConsumption2.Text = "0"
        Me.txConsumption2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txEndP2
        '
        Me.txEndP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txEndP2.Location = New System.Drawing.Point(538, 81)
        Me.txEndP2.MaxLength = 4
        Me.txEndP2.Name = "txEndP2"
        Me.txEndP2.Size = New System.Drawing.Size(64, 21)
        Me.txEndP2.TabIndex = 29
        Me.txEndP2.Text = "0"
        Me.txEndP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txStartP2
        '
        Me.txStartP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txStartP2.Location = New System.Drawing.Point(538, 61)
        Me.txStartP2.MaxLength = 4
        Me.txStartP2.Name = "txStartP2"
        Me.txStartP2.Size = New System.Drawing.Size(64, 21)
        Me.txStartP2.TabIndex = 26
        Me.txStartP2.Text = "0"
        Me.txStartP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txOP2
        '
        Me.txOP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOP2.Location = New System.Drawing.Point(538, 41)
        Me.txOP2.MaxLength = 4
        Me.txOP2.Name = "txOP2"
        Me.txOP2.Size = New System.Drawing.Size(64, 21)
        Me.txOP2.TabIndex = 23
        Me.txOP2.Text = "0"
        Me.txOP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txTankSize2
        '
        Me.txTankSize2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTankSize2.Location = New System.Drawing.Point(538, 21)
        Me.txTankSize2.MaxLength = 4
        Me.txTankSize2.Name = "txTankSize2"
        Me.txTankSize2.Size = New System.Drawing.Size(64, 21)
        Me.txTankSize2.TabIndex = 20
        Me.txTankSize2.Text = "0"
        Me.txTankSize2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'liGearInfo
        '
        Me.liGearInfo.FormattingEnabled = True
        Me.liGearInfo.ItemHeight = 16
        Me.liGearInfo.Location = New System.Drawing.Point(75, 44)
        Me.liGearInfo.Name = "liGearInfo"
        Me.liGearInfo.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.liGearInfo.Size = New System.Drawing.Size(99, 68)
        Me.liGearInfo.TabIndex = 37
        '
        'lbOP
        '
        Me.lbOP.AutoSize = True
        Me.lbOP.ForeColor = System.Drawing.Color.White
        Me.lbOP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbOP.Location = New System.Drawing.Point(353, 44)
        Me.lbOP.Name = "lbOP"
        Me.lbOP.Size = New System.Drawing.Size(69, 16)
        Me.lbOP.TabIndex = 9
        Me.lbOP.Text = "StartP(bar)"
        '
        'lbTank3
        '
        Me.lbTank3.AutoSize = True
        Me.lbTank3.ForeColor = System.Drawing.Color.White
        Me.lbTank3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbTank3.Location = New System.Drawing.Point(610, 5)
        Me.lbTank3.Name = "lbTank3"
        Me.lbTank3.Size = New System.Drawing.Size(45, 16)
        Me.lbTank3.TabIndex = 18
        Me.lbTank3.Text = "Tank3"
        '
        'lbTank2
        '
        Me.lbTank2.AutoSize = True
        Me.lbTank2.ForeColor = System.Drawing.Color.White
        Me.lbTank2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbTank2.Location = New System.Drawing.Point(540, 5)
        Me.lbTank2.Name = "lbTank2"
        Me.lbTank2.Size = New System.Drawing.Size(45, 16)
        Me.lbTank2.TabIndex = 17
        Me.lbTank2.Text = "Tank2"
        '
        'lbTank1
        '
        Me.lbTank1.AutoSize = True
        Me.lbTank1.ForeColor = System.Drawing.Color.White
        Me.lbTank1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbTank1.Location = New System.Drawing.Point(470, 5)
        Me.lbTank1.Name = "lbTank1"
        Me.lbTank1.Size = New System.Drawing.Size(45, 16)
        Me.lbTank1.TabIndex = 16
        Me.lbTank1.Text = "Tank1"
        '
        'lbSurface
        '
        Me.lbSurface.AutoSize = True
        Me.lbSurface.ForeColor = System.Drawing.Color.White
        Me.lbSurface.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSurface.Location = New System.Drawing.Point(353, 124)
        Me.lbSurface.Name = "lbSurface"
        Me.lbSurface.Size = New System.Drawing.Size(97, 16)
        Me.lbSurface.TabIndex = 15
        Me.lbSurface.Text = "SACRate(L/min)"
        '
        'lbConsumption
        '
        Me.lbConsumption.AutoSize = True
        Me.lbConsumption.ForeColor = System.Drawing.Color.White
        Me.lbConsumption.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbConsumption.Location = New System.Drawing.Point(353, 104)
        Me.lbConsumption.Name = "lbConsumption"
        Me.lbConsumption.Size = New System.Drawing.Size(97, 16)
        Me.lbConsumption.TabIndex = 14
        Me.lbConsumption.Text = "Consumption(L)"
        '
        'lbEndP
        '
        Me.lbEndP.AutoSize = True
        Me.lbEndP.ForeColor = System.Drawing.Color.White
        Me.lbEndP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbEndP.Location = New System.Drawing.Point(353, 84)
        Me.lbEndP.Name = "lbEndP"
        Me.lbEndP.Size = New System.Drawing.Size(65, 16)
        Me.lbEndP.TabIndex = 13
        Me.lbEndP.Text = "EndP(bar)"
        '
        'lbStartP
        '
        Me.lbStartP.AutoSize = True
        Me.lbStartP.ForeColor = System.Drawing.Color.White
        Me.lbStartP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbStartP.Location = New System.Drawing.Point(353, 64)
        Me.lbStartP.Name = "lbStartP"
        Me.lbStartP.Size = New System.Drawing.Size(69, 16)
        Me.lbStartP.TabIndex = 12
        Me.lbStartP.Text = "StartP(bar)"
        '
        'lbTankSize
        '
        Me.lbTankSize.AutoSize = True
        Me.lbTankSize.ForeColor = System.Drawing.Color.White
        Me.lbTankSize.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbTankSize.Location = New System.Drawing.Point(353, 24)
        Me.lbTankSize.Name = "lbTankSize"
        Me.lbTankSize.Size = New System.Drawing.Size(74, 16)
        Me.lbTankSize.TabIndex = 6
        Me.lbTankSize.Text = "TankSize(L)"
        '
        'cbSuit
        '
        Me.cbSuit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSuit.FormattingEnabled = True
        Me.cbSuit.Location = New System.Drawing.Point(270, 62)
        Me.cbSuit.Name = "cbSuit"
        Me.cbSuit.Size = New System.Drawing.Size(76, 24)
        Me.cbSuit.TabIndex = 11
        '
        'lbSuit
        '
        Me.lbSuit.AutoSize = True
        Me.lbSuit.ForeColor = System.Drawing.Color.White
        Me.lbSuit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSuit.Location = New System.Drawing.Point(180, 65)
        Me.lbSuit.Name = "lbSuit"
        Me.lbSuit.Size = New System.Drawing.Size(28, 16)
        Me.lbSuit.TabIndex = 10
        Me.lbSuit.Text = "Suit"
        '
        'cbTankInfo
        '
        Me.cbTankInfo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTankInfo.FormattingEnabled = True
        Me.cbTankInfo.Location = New System.Drawing.Point(270, 41)
        Me.cbTankInfo.Name = "cbTankInfo"
        Me.cbTankInfo.Size = New System.Drawing.Size(76, 24)
        Me.cbTankInfo.TabIndex = 8
        '
        'lbTankInfo
        '
        Me.lbTankInfo.AutoSize = True
        Me.lbTankInfo.ForeColor = System.Drawing.Color.White
        Me.lbTankInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbTankInfo.Location = New System.Drawing.Point(180, 44)
        Me.lbTankInfo.Name = "lbTankInfo"
        Me.lbTankInfo.Size = New System.Drawing.Size(58, 16)
        Me.lbTankInfo.TabIndex = 7
        Me.lbTankInfo.Text = "TankInfo"
        '
        'txWeight
        '
        Me.txWeight.Location = New System.Drawing.Point(270, 21)
        Me.txWeight.MaxLength = 4
        Me.txWeight.Name = "txWeight"
        Me.txWeight.Size = New System.Drawing.Size(76, 26)
        Me.txWeight.TabIndex = 5
        Me.txWeight.Text = "0"
        Me.txWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbWeight
        '
        Me.lbWeight.AutoSize = True
        Me.lbWeight.ForeColor = System.Drawing.Color.White
        Me.lbWeight.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbWeight.Location = New System.Drawing.Point(180, 24)
        Me.lbWeight.Name = "lbWeight"
        Me.lbWeight.Size = New System.Drawing.Size(68, 16)
        Me.lbWeight.TabIndex = 4
        Me.lbWeight.Text = "Weight(kg)"
        '
        'lbGearInfo
        '
        Me.lbGearInfo.AutoSize = True
        Me.lbGearInfo.ForeColor = System.Drawing.Color.White
        Me.lbGearInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbGearInfo.Location = New System.Drawing.Point(21, 44)
        Me.lbGearInfo.Name = "lbGearInfo"
        Me.lbGearInfo.Size = New System.Drawing.Size(57, 16)
        Me.lbGearInfo.TabIndex = 2
        Me.lbGearInfo.Text = "GearInfo"
        '
        'cbGearList
        '
        Me.cbGearList.ContextMenuStrip = Me.ContextMenuStrip1
        Me.cbGearList.FormattingEnabled = True
        Me.cbGearList.Items.AddRange(New Object() {"Photography Materials"})
        Me.cbGearList.Location = New System.Drawing.Point(75, 21)
        Me.cbGearList.Name = "cbGearList"
        Me.cbGearList.Size = New System.Drawing.Size(99, 24)
        Me.cbGearList.TabIndex = 1
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'lbGearList
        '
        Me.lbGearList.AutoSize = True
        Me.lbGearList.ForeColor = System.Drawing.Color.White
        Me.lbGearList.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbGearList.Location = New System.Drawing.Point(21, 24)
        Me.lbGearList.Name = "lbGearList"
        Me.lbGearList.Size = New System.Drawing.Size(55, 16)
        Me.lbGearList.TabIndex = 0
        Me.lbGearList.Text = "GearList"
        '
        'txSACRate1
        '
        Me.txSACRate1.Enabled = False
        Me.txSACRate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSACRate1.Location = New System.Drawing.Point(468, 121)
        Me.txSACRate1.Name = "txSACRate1"
        Me.txSACRate1.ReadOnly = True
        Me.txSACRate1.Size = New System.Drawing.Size(64, 21)
        Me.txSACRate1.TabIndex = 34
        Me.txSACRate1.Text = "0"
        Me.txSACRate1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txConsumption1
        '
        Me.txConsumption1.Enabled = False
        Me.txConsumption1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txConsumption1.Location = New System.Drawing.Point(468, 101)
        Me.txConsumption1.Name = "txConsumption1"
        Me.txConsumption1.ReadOnly = True
        Me.txConsumption1.Size = New System.Drawing.Size(64, 21)
        Me.txConsumption1.TabIndex = 31
        Me.txConsumption1.Text = "0"
        Me.txConsumption1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txEndP1
        '
        Me.txEndP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txEndP1.Location = New System.Drawing.Point(468, 81)
        Me.txEndP1.MaxLength = 4
        Me.txEndP1.Name = "txEndP1"
        Me.txEndP1.Size = New System.Drawing.Size(64, 21)
        Me.txEndP1.TabIndex = 28
        Me.txEndP1.Text = "0"
        Me.txEndP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txStartP1
        '
        Me.txStartP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txStartP1.Location = New System.Drawing.Point(468, 61)
        Me.txStartP1.MaxLength = 4
        Me.txStartP1.Name = "txStartP1"
        Me.txStartP1.Size = New System.Drawing.Size(64, 21)
        Me.txStartP1.TabIndex = 25
        Me.txStartP1.Text = "0"
        Me.txStartP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txOP1
        '
        Me.txOP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOP1.Location = New System.Drawing.Point(468, 41)
        Me.txOP1.MaxLength = 4
        Me.txOP1.Name = "txOP1"
        Me.txOP1.Size = New System.Drawing.Size(64, 21)
        Me.txOP1.TabIndex = 22
        Me.txOP1.Text = "0"
        Me.txOP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txTankSize1
        '
        Me.txTankSize1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTankSize1.Location = New System.Drawing.Point(468, 21)
        Me.txTankSize1.MaxLength = 4
        Me.txTankSize1.Name = "txTankSize1"
        Me.txTankSize1.Size = New System.Drawing.Size(64, 21)
        Me.txTankSize1.TabIndex = 19
        Me.txTankSize1.Text = "0"
        Me.txTankSize1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txSACRate3
        '
        Me.txSACRate3.Enabled = False
        Me.txSACRate3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSACRate3.Location = New System.Drawing.Point(608, 121)
        Me.txSACRate3.Name = "txSACRate3"
        Me.txSACRate3.ReadOnly = True
        Me.txSACRate3.Size = New System.Drawing.Size(64, 21)
        Me.txSACRate3.TabIndex = 36
        Me.txSACRate3.Text = "0"
        Me.txSACRate3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txConsumption3
        '
        Me.txConsumption3.Enabled = False
        Me.txConsumption3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txConsumption3.Location = New System.Drawing.Point(608, 101)
        Me.txConsumption3.Name = "txConsumption3"
        Me.txConsumption3.ReadOnly = True
        Me.txConsumption3.Size = New System.Drawing.Size(64, 21)
        Me.txConsumption3.TabIndex = 33
        Me.txConsumption3.Text = "0"
        Me.txConsumption3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txEndP3
        '
        Me.txEndP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txEndP3.Location = New System.Drawing.Point(608, 81)
        Me.txEndP3.MaxLength = 4
        Me.txEndP3.Name = "txEndP3"
        Me.txEndP3.Size = New System.Drawing.Size(64, 21)
        Me.txEndP3.TabIndex = 30
        Me.txEndP3.Text = "0"
        Me.txEndP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txStartP3
        '
        Me.txStartP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txStartP3.Location = New System.Drawing.Point(608, 61)
        Me.txStartP3.MaxLength = 4
        Me.txStartP3.Name = "txStartP3"
        Me.txStartP3.Size = New System.Drawing.Size(64, 21)
        Me.txStartP3.TabIndex = 27
        Me.txStartP3.Text = "0"
        Me.txStartP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txOP3
        '
        Me.txOP3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txOP3.Location = New System.Drawing.Point(608, 41)
        Me.txOP3.MaxLength = 4
        Me.txOP3.Name = "txOP3"
        Me.txOP3.Size = New System.Drawing.Size(64, 21)
        Me.txOP3.TabIndex = 24
        Me.txOP3.Text = "0"
        Me.txOP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txTankSize3
        '
        Me.txTankSize3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txTankSize3.Location = New System.Drawing.Point(608, 21)
        Me.txTankSize3.MaxLength = 4
        Me.txTankSize3.Name = "txTankSize3"
        Me.txTankSize3.Size = New System.Drawing.Size(64, 21)
        Me.txTankSize3.TabIndex = 21
        Me.txTankSize3.Text = "0"
        Me.txTankSize3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlLogInfo
        '
        Me.pnlLogInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlLogInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlLogInfo.Controls.Add(Me.txAveDepth)
        Me.pnlLogInfo.Controls.Add(Me.txMaxDepth)
        Me.pnlLogInfo.Controls.Add(Me.txOLI)
        Me.pnlLogInfo.Controls.Add(Me.txPGT)
        Me.pnlLogInfo.Controls.Add(Me.txSafetyFactor)
        Me.pnlLogInfo.Controls.Add(Me.pnlWaterType)
        Me.pnlLogInfo.Controls.Add(Me.cmbSampling)
        Me.pnlLogInfo.Controls.Add(Me.cmbAltRank)
        Me.pnlLogInfo.Controls.Add(Me.txFreeMaxDepth)
        Me.pnlLogInfo.Controls.Add(Me.txFO2_3)
        Me.pnlLogInfo.Controls.Add(Me.lbFreeMaxDepth)
        Me.pnlLogInfo.Controls.Add(Me.lbFO2_3)
        Me.pnlLogInfo.Controls.Add(Me.txMaxDiveTime)
        Me.pnlLogInfo.Controls.Add(Me.txFO2_2)
        Me.pnlLogInfo.Controls.Add(Me.lbMaxDiveTime)
        Me.pnlLogInfo.Controls.Add(Me.lbFO2_2)
        Me.pnlLogInfo.Controls.Add(Me.txDiveNum)
        Me.pnlLogInfo.Controls.Add(Me.txFO2_1)
        Me.pnlLogInfo.Controls.Add(Me.lbDiveNum)
        Me.pnlLogInfo.Controls.Add(Me.lbFO2_1)
        Me.pnlLogInfo.Controls.Add(Me.txTemp)
        Me.pnlLogInfo.Controls.Add(Me.lbWaterType)
        Me.pnlLogInfo.Controls.Add(Me.lbTemp)
        Me.pnlLogInfo.Controls.Add(Me.lbPGT)
        Me.pnlLogInfo.Controls.Add(Me.lbOLI)
        Me.pnlLogInfo.Controls.Add(Me.lbSampling)
        Me.pnlLogInfo.Controls.Add(Me.lbSafetyFactor)
        Me.pnlLogInfo.Controls.Add(Me.Label10)
        Me.pnlLogInfo.Controls.Add(Me.txSurfTimeM)
        Me.pnlLogInfo.Controls.Add(Me.lbSurfTime)
        Me.pnlLogInfo.Controls.Add(Me.txSurfTimeH)
        Me.pnlLogInfo.Controls.Add(Me.txEndTimeM)
        Me.pnlLogInfo.Controls.Add(Me.Label9)
        Me.pnlLogInfo.Controls.Add(Me.txEndTimeH)
        Me.pnlLogInfo.Controls.Add(Me.lbEndTime)
        Me.pnlLogInfo.Controls.Add(Me.txStartM)
        Me.pnlLogInfo.Controls.Add(Me.Label8)
        Me.pnlLogInfo.Controls.Add(Me.txStartH)
        Me.pnlLogInfo.Controls.Add(Me.lbStartTime)
        Me.pnlLogInfo.Controls.Add(Me.txDivingTime)
        Me.pnlLogInfo.Controls.Add(Me.lbDivingTime)
        Me.pnlLogInfo.Controls.Add(Me.lbAveDepth)
        Me.pnlLogInfo.Controls.Add(Me.lbMaxDepth)
        Me.pnlLogInfo.Controls.Add(Me.lbAltitude)
        Me.pnlLogInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLogInfo.Location = New System.Drawing.Point(0, 150)
        Me.pnlLogInfo.Name = "pnlLogInfo"
        Me.pnlLogInfo.Size = New System.Drawing.Size(675, 150)
        Me.pnlLogInfo.TabIndex = 1
        Me.pnlLogInfo.Visible = False
        '
        'txAveDepth
        '
        Me.txAveDepth.Location = New System.Drawing.Point(116, 98)
        Me.txAveDepth.MaxLength = 5
        Me.txAveDepth.Name = "txAveDepth"
        Me.txAveDepth.ReadOnly = True
        Me.txAveDepth.Size = New System.Drawing.Size(46, 26)
        Me.txAveDepth.TabIndex = 9
        Me.txAveDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txMaxDepth
        '
        Me.txMaxDepth.Location = New System.Drawing.Point(116, 76)
        Me.txMaxDepth.MaxLength = 5
        Me.txMaxDepth.Name = "txMaxDepth"
        Me.txMaxDepth.ReadOnly = True
        Me.txMaxDepth.Size = New System.Drawing.Size(46, 26)
        Me.txMaxDepth.TabIndex = 7
        Me.txMaxDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txOLI
        '
        Me.txOLI.Location = New System.Drawing.Point(116, 54)
        Me.txOLI.MaxLength = 1
        Me.txOLI.Name = "txOLI"
        Me.txOLI.ReadOnly = True
        Me.txOLI.Size = New System.Drawing.Size(46, 26)
        Me.txOLI.TabIndex = 5
        Me.txOLI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txPGT
        '
        Me.txPGT.Location = New System.Drawing.Point(116, 32)
        Me.txPGT.MaxLength = 1
        Me.txPGT.Name = "txPGT"
        Me.txPGT.ReadOnly = True
        Me.txPGT.Size = New System.Drawing.Size(46, 26)
        Me.txPGT.TabIndex = 3
        Me.txPGT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txSafetyFactor
        '
        Me.txSafetyFactor.Location = New System.Drawing.Point(300, 98)
        Me.txSafetyFactor.MaxLength = 1
        Me.txSafetyFactor.Name = "txSafetyFactor"
        Me.txSafetyFactor.ReadOnly = True
        Me.txSafetyFactor.Size = New System.Drawing.Size(73, 26)
        Me.txSafetyFactor.TabIndex = 22
        Me.txSafetyFactor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlWaterType
        '
        Me.pnlWaterType.Controls.Add(Me.lbFreshWater)
        Me.pnlWaterType.Controls.Add(Me.lbSeaWater)
        Me.pnlWaterType.Controls.Add(Me.rbFreshWater)
        Me.pnlWaterType.Controls.Add(Me.rbSeaWater)
        Me.pnlWaterType.Location = New System.Drawing.Point(113, 120)
        Me.pnlWaterType.Name = "pnlWaterType"
        Me.pnlWaterType.Size = New System.Drawing.Size(199, 26)
        Me.pnlWaterType.TabIndex = 72
        '
        'lbFreshWater
        '
        Me.lbFreshWater.AutoSize = True
        Me.lbFreshWater.ForeColor = System.Drawing.Color.Transparent
        Me.lbFreshWater.Location = New System.Drawing.Point(129, 5)
        Me.lbFreshWater.Name = "lbFreshWater"
        Me.lbFreshWater.Size = New System.Drawing.Size(76, 16)
        Me.lbFreshWater.TabIndex = 73
        Me.lbFreshWater.Text = "Fresh Water"
        '
        'lbSeaWater
        '
        Me.lbSeaWater.AutoSize = True
        Me.lbSeaWater.ForeColor = System.Drawing.Color.Transparent
        Me.lbSeaWater.Location = New System.Drawing.Point(24, 5)
        Me.lbSeaWater.Name = "lbSeaWater"
        Me.lbSeaWater.Size = New System.Drawing.Size(65, 16)
        Me.lbSeaWater.TabIndex = 72
        Me.lbSeaWater.Text = "Sea Water"
        '
        'rbFreshWater
        '
        Me.rbFreshWater.AutoSize = True
        Me.rbFreshWater.ForeColor = System.Drawing.Color.White
        Me.rbFreshWater.Location = New System.Drawing.Point(109, 9)
        Me.rbFreshWater.Name = "rbFreshWater"
        Me.rbFreshWater.Size = New System.Drawing.Size(14, 13)
        Me.rbFreshWater.TabIndex = 71
        Me.rbFreshWater.TabStop = True
        Me.rbFreshWater.UseVisualStyleBackColor = True
        '
        'rbSeaWater
        '
        Me.rbSeaWater.AutoSize = True
        Me.rbSeaWater.ForeColor = System.Drawing.Color.White
        Me.rbSeaWater.Location = New System.Drawing.Point(5, 9)
        Me.rbSeaWater.Name = "rbSeaWater"
        Me.rbSeaWater.Size = New System.Drawing.Size(14, 13)
        Me.rbSeaWater.TabIndex = 71
        Me.rbSeaWater.TabStop = True
        Me.rbSeaWater.UseVisualStyleBackColor = True
        '
        'cmbSampling
        '
        Me.cmbSampling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSampling.FormattingEnabled = True
        Me.cmbSampling.Location = New System.Drawing.Point(511, 8)
        Me.cmbSampling.MaxLength = 3
        Me.cmbSampling.Name = "cmbSampling"
        Me.cmbSampling.Size = New System.Drawing.Size(46, 24)
        Me.cmbSampling.TabIndex = 24
        '
        'cmbAltRank
        '
        Me.cmbAltRank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAltRank.FormattingEnabled = True
        Me.cmbAltRank.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.cmbAltRank.Location = New System.Drawing.Point(116, 8)
        Me.cmbAltRank.MaxLength = 1
        Me.cmbAltRank.Name = "cmbAltRank"
        Me.cmbAltRank.Size = New System.Drawing.Size(46, 24)
        Me.cmbAltRank.TabIndex = 1
        '
        'txFreeMaxDepth
        '
        Me.txFreeMaxDepth.Location = New System.Drawing.Point(511, 98)
        Me.txFreeMaxDepth.Name = "txFreeMaxDepth"
        Me.txFreeMaxDepth.ReadOnly = True
        Me.txFreeMaxDepth.Size = New System.Drawing.Size(46, 26)
        Me.txFreeMaxDepth.TabIndex = 32
        Me.txFreeMaxDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txFO2_3
        '
        Me.txFO2_3.Location = New System.Drawing.Point(511, 98)
        Me.txFO2_3.MaxLength = 2
        Me.txFO2_3.Name = "txFO2_3"
        Me.txFO2_3.ReadOnly = True
        Me.txFO2_3.Size = New System.Drawing.Size(46, 26)
        Me.txFO2_3.TabIndex = 32
        Me.txFO2_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbFreeMaxDepth
        '
        Me.lbFreeMaxDepth.AutoSize = True
        Me.lbFreeMaxDepth.ForeColor = System.Drawing.Color.White
        Me.lbFreeMaxDepth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbFreeMaxDepth.Location = New System.Drawing.Point(417, 101)
        Me.lbFreeMaxDepth.Name = "lbFreeMaxDepth"
        Me.lbFreeMaxDepth.Size = New System.Drawing.Size(92, 16)
        Me.lbFreeMaxDepth.TabIndex = 31
        Me.lbFreeMaxDepth.Text = "FreeMaxDepth"
        '
        'lbFO2_3
        '
        Me.lbFO2_3.AutoSize = True
        Me.lbFO2_3.ForeColor = System.Drawing.Color.White
        Me.lbFO2_3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbFO2_3.Location = New System.Drawing.Point(417, 101)
        Me.lbFO2_3.Name = "lbFO2_3"
        Me.lbFO2_3.Size = New System.Drawing.Size(61, 16)
        Me.lbFO2_3.TabIndex = 31
        Me.lbFO2_3.Text = "FO2(%)_3"
        '
        'txMaxDiveTime
        '
        Me.txMaxDiveTime.Location = New System.Drawing.Point(511, 76)
        Me.txMaxDiveTime.Name = "txMaxDiveTime"
        Me.txMaxDiveTime.ReadOnly = True
        Me.txMaxDiveTime.Size = New System.Drawing.Size(46, 26)
        Me.txMaxDiveTime.TabIndex = 30
        Me.txMaxDiveTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txFO2_2
        '
        Me.txFO2_2.Location = New System.Drawing.Point(511, 76)
        Me.txFO2_2.MaxLength = 2
        Me.txFO2_2.Name = "txFO2_2"
        Me.txFO2_2.ReadOnly = True
        Me.txFO2_2.Size = New System.Drawing.Size(46, 26)
        Me.txFO2_2.TabIndex = 30
        Me.txFO2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbMaxDiveTime
        '
        Me.lbMaxDiveTime.AutoSize = True
        Me.lbMaxDiveTime.ForeColor = System.Drawing.Color.White
        Me.lbMaxDiveTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbMaxDiveTime.Location = New System.Drawing.Point(417, 79)
        Me.lbMaxDiveTime.Name = "lbMaxDiveTime"
        Me.lbMaxDiveTime.Size = New System.Drawing.Size(86, 16)
        Me.lbMaxDiveTime.TabIndex = 29
        Me.lbMaxDiveTime.Text = "MaxDiveTime"
        '
        'lbFO2_2
        '
        Me.lbFO2_2.AutoSize = True
        Me.lbFO2_2.ForeColor = System.Drawing.Color.White
        Me.lbFO2_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbFO2_2.Location = New System.Drawing.Point(417, 79)
        Me.lbFO2_2.Name = "lbFO2_2"
        Me.lbFO2_2.Size = New System.Drawing.Size(61, 16)
        Me.lbFO2_2.TabIndex = 29
        Me.lbFO2_2.Text = "FO2(%)_2"
        '
        'txDiveNum
        '
        Me.txDiveNum.Location = New System.Drawing.Point(511, 54)
        Me.txDiveNum.Name = "txDiveNum"
        Me.txDiveNum.ReadOnly = True
        Me.txDiveNum.Size = New System.Drawing.Size(46, 26)
        Me.txDiveNum.TabIndex = 28
        Me.txDiveNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txFO2_1
        '
        Me.txFO2_1.Location = New System.Drawing.Point(511, 54)
        Me.txFO2_1.MaxLength = 2
        Me.txFO2_1.Name = "txFO2_1"
        Me.txFO2_1.ReadOnly = True
        Me.txFO2_1.Size = New System.Drawing.Size(46, 26)
        Me.txFO2_1.TabIndex = 28
        Me.txFO2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbDiveNum
        '
        Me.lbDiveNum.AutoSize = True
        Me.lbDiveNum.ForeColor = System.Drawing.Color.White
        Me.lbDiveNum.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbDiveNum.Location = New System.Drawing.Point(417, 57)
        Me.lbDiveNum.Name = "lbDiveNum"
        Me.lbDiveNum.Size = New System.Drawing.Size(60, 16)
        Me.lbDiveNum.TabIndex = 27
        Me.lbDiveNum.Text = "DiveNum"
        '
        'lbFO2_1
        '
        Me.lbFO2_1.AutoSize = True
        Me.lbFO2_1.ForeColor = System.Drawing.Color.White
        Me.lbFO2_1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbFO2_1.Location = New System.Drawing.Point(417, 57)
        Me.lbFO2_1.Name = "lbFO2_1"
        Me.lbFO2_1.Size = New System.Drawing.Size(61, 16)
        Me.lbFO2_1.TabIndex = 27
        Me.lbFO2_1.Text = "FO2(%)_1"
        '
        'txTemp
        '
        Me.txTemp.Location = New System.Drawing.Point(511, 32)
        Me.txTemp.MaxLength = 5
        Me.txTemp.Name = "txTemp"
        Me.txTemp.ReadOnly = True
        Me.txTemp.Size = New System.Drawing.Size(46, 26)
        Me.txTemp.TabIndex = 26
        Me.txTemp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbWaterType
        '
        Me.lbWaterType.AutoSize = True
        Me.lbWaterType.ForeColor = System.Drawing.Color.White
        Me.lbWaterType.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbWaterType.Location = New System.Drawing.Point(21, 123)
        Me.lbWaterType.Name = "lbWaterType"
        Me.lbWaterType.Size = New System.Drawing.Size(74, 16)
        Me.lbWaterType.TabIndex = 12
        Me.lbWaterType.Text = "Water Type"
        '
        'lbTemp
        '
        Me.lbTemp.AutoSize = True
        Me.lbTemp.ForeColor = System.Drawing.Color.White
        Me.lbTemp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbTemp.Location = New System.Drawing.Point(417, 35)
        Me.lbTemp.Name = "lbTemp"
        Me.lbTemp.Size = New System.Drawing.Size(61, 16)
        Me.lbTemp.TabIndex = 25
        Me.lbTemp.Text = "Temp(℃)"
        '
        'lbPGT
        '
        Me.lbPGT.AutoSize = True
        Me.lbPGT.ForeColor = System.Drawing.Color.White
        Me.lbPGT.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbPGT.Location = New System.Drawing.Point(21, 35)
        Me.lbPGT.Name = "lbPGT"
        Me.lbPGT.Size = New System.Drawing.Size(32, 16)
        Me.lbPGT.TabIndex = 2
        Me.lbPGT.Text = "PO2"
        '
        'lbOLI
        '
        Me.lbOLI.AutoSize = True
        Me.lbOLI.ForeColor = System.Drawing.Color.White
        Me.lbOLI.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbOLI.Location = New System.Drawing.Point(21, 57)
        Me.lbOLI.Name = "lbOLI"
        Me.lbOLI.Size = New System.Drawing.Size(26, 16)
        Me.lbOLI.TabIndex = 4
        Me.lbOLI.Text = "OLI"
        '
        'lbSampling
        '
        Me.lbSampling.AutoSize = True
        Me.lbSampling.ForeColor = System.Drawing.Color.White
        Me.lbSampling.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSampling.Location = New System.Drawing.Point(417, 11)
        Me.lbSampling.Name = "lbSampling"
        Me.lbSampling.Size = New System.Drawing.Size(60, 16)
        Me.lbSampling.TabIndex = 23
        Me.lbSampling.Text = "Sampling"
        '
        'lbSafetyFactor
        '
        Me.lbSafetyFactor.AutoSize = True
        Me.lbSafetyFactor.ForeColor = System.Drawing.Color.White
        Me.lbSafetyFactor.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSafetyFactor.Location = New System.Drawing.Point(193, 101)
        Me.lbSafetyFactor.Name = "lbSafetyFactor"
        Me.lbSafetyFactor.Size = New System.Drawing.Size(77, 16)
        Me.lbSafetyFactor.TabIndex = 18
        Me.lbSafetyFactor.Text = "SafetyFactor"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(332, 79)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 16)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = ":"
        '
        'txSurfTimeM
        '
        Me.txSurfTimeM.Location = New System.Drawing.Point(345, 76)
        Me.txSurfTimeM.MaxLength = 2
        Me.txSurfTimeM.Name = "txSurfTimeM"
        Me.txSurfTimeM.ReadOnly = True
        Me.txSurfTimeM.Size = New System.Drawing.Size(28, 26)
        Me.txSurfTimeM.TabIndex = 20
        Me.txSurfTimeM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbSurfTime
        '
        Me.lbSurfTime.AutoSize = True
        Me.lbSurfTime.ForeColor = System.Drawing.Color.White
        Me.lbSurfTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSurfTime.Location = New System.Drawing.Point(193, 79)
        Me.lbSurfTime.Name = "lbSurfTime"
        Me.lbSurfTime.Size = New System.Drawing.Size(59, 16)
        Me.lbSurfTime.TabIndex = 18
        Me.lbSurfTime.Text = "SurfTime"
        '
        'txSurfTimeH
        '
        Me.txSurfTimeH.Location = New System.Drawing.Point(300, 76)
        Me.txSurfTimeH.MaxLength = 2
        Me.txSurfTimeH.Name = "txSurfTimeH"
        Me.txSurfTimeH.ReadOnly = True
        Me.txSurfTimeH.Size = New System.Drawing.Size(26, 26)
        Me.txSurfTimeH.TabIndex = 19
        Me.txSurfTimeH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txEndTimeM
        '
        Me.txEndTimeM.Location = New System.Drawing.Point(345, 54)
        Me.txEndTimeM.MaxLength = 2
        Me.txEndTimeM.Name = "txEndTimeM"
        Me.txEndTimeM.ReadOnly = True
        Me.txEndTimeM.Size = New System.Drawing.Size(28, 26)
        Me.txEndTimeM.TabIndex = 17
        Me.txEndTimeM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(332, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(12, 16)
        Me.Label9.TabIndex = 69
        Me.Label9.Text = ":"
        '
        'txEndTimeH
        '
        Me.txEndTimeH.Location = New System.Drawing.Point(300, 54)
        Me.txEndTimeH.MaxLength = 2
        Me.txEndTimeH.Name = "txEndTimeH"
        Me.txEndTimeH.ReadOnly = True
        Me.txEndTimeH.Size = New System.Drawing.Size(26, 26)
        Me.txEndTimeH.TabIndex = 16
        Me.txEndTimeH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbEndTime
        '
        Me.lbEndTime.AutoSize = True
        Me.lbEndTime.ForeColor = System.Drawing.Color.White
        Me.lbEndTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbEndTime.Location = New System.Drawing.Point(193, 57)
        Me.lbEndTime.Name = "lbEndTime"
        Me.lbEndTime.Size = New System.Drawing.Size(59, 16)
        Me.lbEndTime.TabIndex = 15
        Me.lbEndTime.Text = "EndTime"
        '
        'txStartM
        '
        Me.txStartM.Location = New System.Drawing.Point(345, 32)
        Me.txStartM.MaxLength = 2
        Me.txStartM.Name = "txStartM"
        Me.txStartM.ReadOnly = True
        Me.txStartM.Size = New System.Drawing.Size(28, 26)
        Me.txStartM.TabIndex = 14
        Me.txStartM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(332, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(12, 16)
        Me.Label8.TabIndex = 68
        Me.Label8.Text = ":"
        '
        'txStartH
        '
        Me.txStartH.Location = New System.Drawing.Point(300, 32)
        Me.txStartH.MaxLength = 2
        Me.txStartH.Name = "txStartH"
        Me.txStartH.ReadOnly = True
        Me.txStartH.Size = New System.Drawing.Size(26, 26)
        Me.txStartH.TabIndex = 13
        Me.txStartH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbStartTime
        '
        Me.lbStartTime.AutoSize = True
        Me.lbStartTime.ForeColor = System.Drawing.Color.White
        Me.lbStartTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbStartTime.Location = New System.Drawing.Point(193, 35)
        Me.lbStartTime.Name = "lbStartTime"
        Me.lbStartTime.Size = New System.Drawing.Size(63, 16)
        Me.lbStartTime.TabIndex = 12
        Me.lbStartTime.Text = "StartTime"
        '
        'txDivingTime
        '
        Me.txDivingTime.Location = New System.Drawing.Point(300, 7)
        Me.txDivingTime.MaxLength = 4
        Me.txDivingTime.Name = "txDivingTime"
        Me.txDivingTime.ReadOnly = True
        Me.txDivingTime.Size = New System.Drawing.Size(73, 26)
        Me.txDivingTime.TabIndex = 11
        Me.txDivingTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbDivingTime
        '
        Me.lbDivingTime.AutoSize = True
        Me.lbDivingTime.ForeColor = System.Drawing.Color.White
        Me.lbDivingTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbDivingTime.Location = New System.Drawing.Point(193, 10)
        Me.lbDivingTime.Name = "lbDivingTime"
        Me.lbDivingTime.Size = New System.Drawing.Size(90, 16)
        Me.lbDivingTime.TabIndex = 10
        Me.lbDivingTime.Text = "DivingTime(M)"
        '
        'lbAveDepth
        '
        Me.lbAveDepth.AutoSize = True
        Me.lbAveDepth.ForeColor = System.Drawing.Color.White
        Me.lbAveDepth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbAveDepth.Location = New System.Drawing.Point(21, 101)
        Me.lbAveDepth.Name = "lbAveDepth"
        Me.lbAveDepth.Size = New System.Drawing.Size(64, 16)
        Me.lbAveDepth.TabIndex = 8
        Me.lbAveDepth.Text = "AveDepth"
        '
        'lbMaxDepth
        '
        Me.lbMaxDepth.AutoSize = True
        Me.lbMaxDepth.ForeColor = System.Drawing.Color.White
        Me.lbMaxDepth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbMaxDepth.Location = New System.Drawing.Point(21, 79)
        Me.lbMaxDepth.Name = "lbMaxDepth"
        Me.lbMaxDepth.Size = New System.Drawing.Size(67, 16)
        Me.lbMaxDepth.TabIndex = 6
        Me.lbMaxDepth.Text = "MaxDepth"
        '
        'lbAltitude
        '
        Me.lbAltitude.AutoSize = True
        Me.lbAltitude.ForeColor = System.Drawing.Color.White
        Me.lbAltitude.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbAltitude.Location = New System.Drawing.Point(21, 12)
        Me.lbAltitude.Name = "lbAltitude"
        Me.lbAltitude.Size = New System.Drawing.Size(81, 16)
        Me.lbAltitude.TabIndex = 0
        Me.lbAltitude.Text = "AltitudeRank"
        '
        'pnlDiveInfo
        '
        Me.pnlDiveInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlDiveInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlDiveInfo.Controls.Add(Me.cbMap)
        Me.pnlDiveInfo.Controls.Add(Me.lbMap)
        Me.pnlDiveInfo.Controls.Add(Me.dtDate)
        Me.pnlDiveInfo.Controls.Add(Me.lbVisibility)
        Me.pnlDiveInfo.Controls.Add(Me.cbCondition)
        Me.pnlDiveInfo.Controls.Add(Me.cbVisibility)
        Me.pnlDiveInfo.Controls.Add(Me.cbWeather)
        Me.pnlDiveInfo.Controls.Add(Me.lbCondition)
        Me.pnlDiveInfo.Controls.Add(Me.lbWeather)
        Me.pnlDiveInfo.Controls.Add(Me.cbSite)
        Me.pnlDiveInfo.Controls.Add(Me.cbGuide)
        Me.pnlDiveInfo.Controls.Add(Me.lbSite)
        Me.pnlDiveInfo.Controls.Add(Me.lbGuide)
        Me.pnlDiveInfo.Controls.Add(Me.cbPlace)
        Me.pnlDiveInfo.Controls.Add(Me.cbBuddy)
        Me.pnlDiveInfo.Controls.Add(Me.lbPlace)
        Me.pnlDiveInfo.Controls.Add(Me.lbBuddy)
        Me.pnlDiveInfo.Controls.Add(Me.lbDate)
        Me.pnlDiveInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDiveInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlDiveInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlDiveInfo.Name = "pnlDiveInfo"
        Me.pnlDiveInfo.Size = New System.Drawing.Size(675, 150)
        Me.pnlDiveInfo.TabIndex = 0
        '
        'cbMap
        '
        Me.cbMap.Enabled = False
        Me.cbMap.FormattingEnabled = True
        Me.cbMap.Location = New System.Drawing.Point(486, 16)
        Me.cbMap.Name = "cbMap"
        Me.cbMap.Size = New System.Drawing.Size(121, 24)
        Me.cbMap.TabIndex = 17
        '
        'lbMap
        '
        Me.lbMap.AutoSize = True
        Me.lbMap.Enabled = False
        Me.lbMap.ForeColor = System.Drawing.Color.White
        Me.lbMap.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbMap.Location = New System.Drawing.Point(444, 20)
        Me.lbMap.Name = "lbMap"
        Me.lbMap.Size = New System.Drawing.Size(33, 16)
        Me.lbMap.TabIndex = 16
        Me.lbMap.Text = "Map"
        '
        'dtDate
        '
        Me.dtDate.CustomFormat = "yyyy/MM/dd"
        Me.dtDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtDate.Location = New System.Drawing.Point(94, 17)
        Me.dtDate.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.dtDate.MinDate = New Date(2002, 1, 1, 0, 0, 0, 0)
        Me.dtDate.Name = "dtDate"
        Me.dtDate.Size = New System.Drawing.Size(121, 26)
        Me.dtDate.TabIndex = 1
        '
        'lbVisibility
        '
        Me.lbVisibility.AutoSize = True
        Me.lbVisibility.ForeColor = System.Drawing.Color.White
        Me.lbVisibility.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbVisibility.Location = New System.Drawing.Point(231, 98)
        Me.lbVisibility.Name = "lbVisibility"
        Me.lbVisibility.Size = New System.Drawing.Size(55, 16)
        Me.lbVisibility.TabIndex = 14
        Me.lbVisibility.Text = "Visibility"
        '
        'cbCondition
        '
        Me.cbCondition.FormattingEnabled = True
        Me.cbCondition.Items.AddRange(New Object() {"Good"})
        Me.cbCondition.Location = New System.Drawing.Point(94, 95)
        Me.cbCondition.MaxLength = 100
        Me.cbCondition.Name = "cbCondition"
        Me.cbCondition.Size = New System.Drawing.Size(121, 24)
        Me.cbCondition.TabIndex = 7
        '
        'cbVisibility
        '
        Me.cbVisibility.FormattingEnabled = True
        Me.cbVisibility.Items.AddRange(New Object() {"15m"})
        Me.cbVisibility.Location = New System.Drawing.Point(304, 95)
        Me.cbVisibility.MaxLength = 100
        Me.cbVisibility.Name = "cbVisibility"
        Me.cbVisibility.Size = New System.Drawing.Size(121, 24)
        Me.cbVisibility.TabIndex = 15
        '
        'cbWeather
        '
        Me.cbWeather.FormattingEnabled = True
        Me.cbWeather.Items.AddRange(New Object() {"Fine"})
        Me.cbWeather.Location = New System.Drawing.Point(304, 69)
        Me.cbWeather.MaxLength = 100
        Me.cbWeather.Name = "cbWeather"
        Me.cbWeather.Size = New System.Drawing.Size(121, 24)
        Me.cbWeather.TabIndex = 13
        '
        'lbCondition
        '
        Me.lbCondition.AutoSize = True
        Me.lbCondition.ForeColor = System.Drawing.Color.White
        Me.lbCondition.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbCondition.Location = New System.Drawing.Point(21, 98)
        Me.lbCondition.Name = "lbCondition"
        Me.lbCondition.Size = New System.Drawing.Size(62, 16)
        Me.lbCondition.TabIndex = 6
        Me.lbCondition.Text = "Condition"
        '
        'lbWeather
        '
        Me.lbWeather.AutoSize = True
        Me.lbWeather.ForeColor = System.Drawing.Color.White
        Me.lbWeather.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbWeather.Location = New System.Drawing.Point(231, 72)
        Me.lbWeather.Name = "lbWeather"
        Me.lbWeather.Size = New System.Drawing.Size(55, 16)
        Me.lbWeather.TabIndex = 12
        Me.lbWeather.Text = "Weather"
        '
        'cbSite
        '
        Me.cbSite.FormattingEnabled = True
        Me.cbSite.Location = New System.Drawing.Point(94, 69)
        Me.cbSite.MaxLength = 100
        Me.cbSite.Name = "cbSite"
        Me.cbSite.Size = New System.Drawing.Size(121, 24)
        Me.cbSite.TabIndex = 5
        '
        'cbGuide
        '
        Me.cbGuide.FormattingEnabled = True
        Me.cbGuide.Items.AddRange(New Object() {"Kenji Mori"})
        Me.cbGuide.Location = New System.Drawing.Point(304, 43)
        Me.cbGuide.MaxLength = 100
        Me.cbGuide.Name = "cbGuide"
        Me.cbGuide.Size = New System.Drawing.Size(121, 24)
        Me.cbGuide.TabIndex = 11
        '
        'lbSite
        '
        Me.lbSite.AutoSize = True
        Me.lbSite.ForeColor = System.Drawing.Color.White
        Me.lbSite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbSite.Location = New System.Drawing.Point(21, 72)
        Me.lbSite.Name = "lbSite"
        Me.lbSite.Size = New System.Drawing.Size(28, 16)
        Me.lbSite.TabIndex = 4
        Me.lbSite.Text = "Site"
        '
        'lbGuide
        '
        Me.lbGuide.AutoSize = True
        Me.lbGuide.ForeColor = System.Drawing.Color.White
        Me.lbGuide.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbGuide.Location = New System.Drawing.Point(231, 46)
        Me.lbGuide.Name = "lbGuide"
        Me.lbGuide.Size = New System.Drawing.Size(42, 16)
        Me.lbGuide.TabIndex = 10
        Me.lbGuide.Text = "Guide"
        '
        'cbPlace
        '
        Me.cbPlace.FormattingEnabled = True
        Me.cbPlace.Items.AddRange(New Object() {"Belize"})
        Me.cbPlace.Location = New System.Drawing.Point(94, 43)
        Me.cbPlace.MaxLength = 100
        Me.cbPlace.Name = "cbPlace"
        Me.cbPlace.Size = New System.Drawing.Size(121, 24)
        Me.cbPlace.TabIndex = 3
        '
        'cbBuddy
        '
        Me.cbBuddy.FormattingEnabled = True
        Me.cbBuddy.Items.AddRange(New Object() {"Hanako Ito"})
        Me.cbBuddy.Location = New System.Drawing.Point(304, 17)
        Me.cbBuddy.MaxLength = 100
        Me.cbBuddy.Name = "cbBuddy"
        Me.cbBuddy.Size = New System.Drawing.Size(121, 24)
        Me.cbBuddy.TabIndex = 9
        '
        'lbPlace
        '
        Me.lbPlace.AutoSize = True
        Me.lbPlace.ForeColor = System.Drawing.Color.White
        Me.lbPlace.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbPlace.Location = New System.Drawing.Point(21, 46)
        Me.lbPlace.Name = "lbPlace"
        Me.lbPlace.Size = New System.Drawing.Size(38, 16)
        Me.lbPlace.TabIndex = 2
        Me.lbPlace.Text = "Place"
        '
        'lbBuddy
        '
        Me.lbBuddy.AutoSize = True
        Me.lbBuddy.ForeColor = System.Drawing.Color.White
        Me.lbBuddy.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbBuddy.Location = New System.Drawing.Point(231, 20)
        Me.lbBuddy.Name = "lbBuddy"
        Me.lbBuddy.Size = New System.Drawing.Size(44, 16)
        Me.lbBuddy.TabIndex = 8
        Me.lbBuddy.Text = "Buddy"
        '
        'lbDate
        '
        Me.lbDate.AutoSize = True
        Me.lbDate.ForeColor = System.Drawing.Color.White
        Me.lbDate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbDate.Location = New System.Drawing.Point(21, 20)
        Me.lbDate.Name = "lbDate"
        Me.lbDate.Size = New System.Drawing.Size(35, 16)
        Me.lbDate.TabIndex = 0
        Me.lbDate.Text = "Date"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackgroundImage = CType(resources.GetObject("ToolStrip1.BackgroundImage"), System.Drawing.Image)
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(26, 26)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDiveInfo, Me.ToolStripLabel3, Me.btnLogInfo, Me.ToolStripLabel4, Me.btnGearInfo, Me.ToolStripLabel2, Me.btnComment, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(675, 26)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnDiveInfo
        '
        Me.btnDiveInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDiveInfo.ForeColor = System.Drawing.Color.White
        Me.btnDiveInfo.Image = CType(resources.GetObject("btnDiveInfo.Image"), System.Drawing.Image)
        Me.btnDiveInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDiveInfo.Name = "btnDiveInfo"
        Me.btnDiveInfo.Size = New System.Drawing.Size(112, 23)
        Me.btnDiveInfo.Text = "DivingInformation"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.AutoSize = False
        Me.ToolStripLabel3.Image = My.Resources.Resources.tb_sepa
        Me.ToolStripLabel3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(2, 23)
        '
        'btnLogInfo
        '
        Me.btnLogInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnLogInfo.ForeColor = System.Drawing.Color.White
        Me.btnLogInfo.Image = CType(resources.GetObject("btnLogInfo.Image"), System.Drawing.Image)
        Me.btnLogInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLogInfo.Name = "btnLogInfo"
        Me.btnLogInfo.Size = New System.Drawing.Size(97, 23)
        Me.btnLogInfo.Text = "LogInformation"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.AutoSize = False
        Me.ToolStripLabel4.Image = My.Resources.Resources.tb_sepa
        Me.ToolStripLabel4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(2, 23)
        '
        'btnGearInfo
        '
        Me.btnGearInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnGearInfo.ForeColor = System.Drawing.Color.White
        Me.btnGearInfo.Image = CType(resources.GetObject("btnGearInfo.Image"), System.Drawing.Image)
        Me.btnGearInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnGearInfo.Name = "btnGearInfo"
        Me.btnGearInfo.Size = New System.Drawing.Size(105, 23)
        Me.btnGearInfo.Text = "GearInformation"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.AutoSize = False
        Me.ToolStripLabel2.Image = My.Resources.Resources.tb_sepa
        Me.ToolStripLabel2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(2, 23)
        '
        'btnComment
        '
        Me.btnComment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnComment.ForeColor = System.Drawing.Color.White
        Me.btnComment.Image = CType(resources.GetObject("btnComment.Image"), System.Drawing.Image)
        Me.btnComment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnComment.Name = "btnComment"
        Me.btnComment.Size = New System.Drawing.Size(67, 23)
        Me.btnComment.Text = "Comment"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.AutoSize = False
        Me.ToolStripLabel1.Image = My.Resources.Resources.tb_sepa
        Me.ToolStripLabel1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(2, 23)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(6, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 12)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "PO2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(6, 34)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(22, 12)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "OLI"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(373, 5)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(37, 19)
        Me.NumericUpDown1.TabIndex = 25
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumericUpDown1.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(307, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 12)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Sampling"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(218, 106)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(73, 19)
        Me.TextBox4.TabIndex = 23
        Me.TextBox4.Text = "0"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(131, 109)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 12)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "SafetyFactor"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(250, 84)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(7, 12)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = ":"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(263, 81)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(26, 19)
        Me.TextBox5.TabIndex = 20
        Me.TextBox5.Text = "10"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(131, 84)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 12)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "SurfTime"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(218, 81)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(26, 19)
        Me.TextBox6.TabIndex = 18
        Me.TextBox6.Text = "2"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(263, 56)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(28, 19)
        Me.TextBox7.TabIndex = 17
        Me.TextBox7.Text = "58"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(250, 59)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(7, 12)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = ":"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(218, 56)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(26, 19)
        Me.TextBox8.TabIndex = 15
        Me.TextBox8.Text = "12"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(131, 59)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 12)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "EndTime"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(263, 31)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(28, 19)
        Me.TextBox9.TabIndex = 13
        Me.TextBox9.Text = "58"
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(250, 34)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(7, 12)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = ":"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(218, 31)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(26, 19)
        Me.TextBox10.TabIndex = 11
        Me.TextBox10.Text = "12"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(131, 34)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 12)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "StartTime"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(218, 4)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(73, 19)
        Me.TextBox11.TabIndex = 9
        Me.TextBox11.Text = "44"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(131, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(79, 12)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "DivingTime(M)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(5, 109)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 12)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "AveDepth"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(6, 84)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 12)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "MaxDepth"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(79, 106)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(35, 19)
        Me.TextBox12.TabIndex = 5
        Me.TextBox12.Text = "8.7"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(79, 81)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(35, 19)
        Me.TextBox13.TabIndex = 4
        Me.TextBox13.Text = "16.2"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(79, 56)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(35, 19)
        Me.TextBox14.TabIndex = 3
        Me.TextBox14.Text = "0"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(79, 31)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(35, 19)
        Me.TextBox15.TabIndex = 2
        Me.TextBox15.Text = "4"
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(79, 6)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(37, 19)
        Me.NumericUpDown2.TabIndex = 1
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(6, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 12)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "AltiTude"
        '
        'DC_loginfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.tsLogInfoContainer)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DC_loginfo"
        Me.Size = New System.Drawing.Size(675, 597)
        Me.tsLogInfoContainer.ContentPanel.ResumeLayout(False)
        Me.tsLogInfoContainer.TopToolStripPanel.ResumeLayout(False)
        Me.tsLogInfoContainer.TopToolStripPanel.PerformLayout()
        Me.tsLogInfoContainer.ResumeLayout(False)
        Me.tsLogInfoContainer.PerformLayout()
        Me.pnlComment.ResumeLayout(False)
        Me.pnlComment.PerformLayout()
        Me.pnlGearInfo.ResumeLayout(False)
        Me.pnlGearInfo.PerformLayout()
        Me.pnlLogInfo.ResumeLayout(False)
        Me.pnlLogInfo.PerformLayout()
        Me.pnlWaterType.ResumeLayout(False)
        Me.pnlWaterType.PerformLayout()
        Me.pnlDiveInfo.ResumeLayout(False)
        Me.pnlDiveInfo.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
