<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TDlg_Env
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.tbOffset = New System.Windows.Forms.TabPage
        Me.gbDiveTime = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.DiveTM = New System.Windows.Forms.TextBox
        Me.lbH = New System.Windows.Forms.Label
        Me.DiveTH = New System.Windows.Forms.TextBox
        Me.lbStartTime = New System.Windows.Forms.Label
        Me.gbDiveNum = New System.Windows.Forms.GroupBox
        Me.lbofthem = New System.Windows.Forms.Label
        Me.DiveNo = New System.Windows.Forms.TextBox
        Me.lbStartNum = New System.Windows.Forms.Label
        Me.tbUnit = New System.Windows.Forms.TabPage
        Me.gbCapaCity = New System.Windows.Forms.GroupBox
        Me.rbcuft = New System.Windows.Forms.RadioButton
        Me.rbliter = New System.Windows.Forms.RadioButton
        Me.gbTemp = New System.Windows.Forms.GroupBox
        Me.rbFahrenheit = New System.Windows.Forms.RadioButton
        Me.rbCentigrade = New System.Windows.Forms.RadioButton
        Me.gbWeight = New System.Windows.Forms.GroupBox
        Me.rbpound = New System.Windows.Forms.RadioButton
        Me.rbkg = New System.Windows.Forms.RadioButton
        Me.gbPressure = New System.Windows.Forms.GroupBox
        Me.rbpsi = New System.Windows.Forms.RadioButton
        Me.rbbar = New System.Windows.Forms.RadioButton
        Me.gbDepth = New System.Windows.Forms.GroupBox
        Me.rbft = New System.Windows.Forms.RadioButton
        Me.rbm = New System.Windows.Forms.RadioButton
        Me.tbEnvironment = New System.Windows.Forms.TabControl
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tbOffset.SuspendLayout()
        Me.gbDiveTime.SuspendLayout()
        Me.gbDiveNum.SuspendLayout()
        Me.tbUnit.SuspendLayout()
        Me.gbCapaCity.SuspendLayout()
        Me.gbTemp.SuspendLayout()
        Me.gbWeight.SuspendLayout()
        Me.gbPressure.SuspendLayout()
        Me.gbDepth.SuspendLayout()
        Me.tbEnvironment.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(241, 220)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 32)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 26)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 26)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'tbOffset
        '
        Me.tbOffset.Controls.Add(Me.gbDiveTime)
        Me.tbOffset.Controls.Add(Me.gbDiveNum)
        Me.tbOffset.Location = New System.Drawing.Point(4, 25)
        Me.tbOffset.Name = "tbOffset"
        Me.tbOffset.Padding = New System.Windows.Forms.Padding(3)
        Me.tbOffset.Size = New System.Drawing.Size(367, 171)
        Me.tbOffset.TabIndex = 1
        Me.tbOffset.Text = "OffSet"
        Me.tbOffset.UseVisualStyleBackColor = True
        '
        'gbDiveTime
        '
        Me.gbDiveTime.Controls.Add(Me.Label1)
        Me.gbDiveTime.Controls.Add(Me.DiveTM)
        Me.gbDiveTime.Controls.Add(Me.lbH)
        Me.gbDiveTime.Controls.Add(Me.DiveTH)
        Me.gbDiveTime.Controls.Add(Me.lbStartTime)
        Me.gbDiveTime.Location = New System.Drawing.Point(6, 71)
        Me.gbDiveTime.Name = "gbDiveTime"
        Me.gbDiveTime.Size = New System.Drawing.Size(289, 61)
        Me.gbDiveTime.TabIndex = 1
        Me.gbDiveTime.TabStop = False
        Me.gbDiveTime.Text = "DiveTime"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(257, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "M"
        '
        'DiveTM
        '
        Me.DiveTM.Location = New System.Drawing.Point(197, 26)
        Me.DiveTM.MaxLength = 2
        Me.DiveTM.Name = "DiveTM"
        Me.DiveTM.Size = New System.Drawing.Size(54, 26)
        Me.DiveTM.TabIndex = 3
        Me.DiveTM.Text = "0"
        Me.DiveTM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbH
        '
        Me.lbH.AutoSize = True
        Me.lbH.Location = New System.Drawing.Point(158, 29)
        Me.lbH.Name = "lbH"
        Me.lbH.Size = New System.Drawing.Size(17, 16)
        Me.lbH.TabIndex = 2
        Me.lbH.Text = "H"
        '
        'DiveTH
        '
        Me.DiveTH.Location = New System.Drawing.Point(98, 26)
        Me.DiveTH.MaxLength = 5
        Me.DiveTH.Name = "DiveTH"
        Me.DiveTH.Size = New System.Drawing.Size(54, 26)
        Me.DiveTH.TabIndex = 2
        Me.DiveTH.Text = "0"
        Me.DiveTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbStartTime
        '
        Me.lbStartTime.AutoSize = True
        Me.lbStartTime.Location = New System.Drawing.Point(18, 29)
        Me.lbStartTime.Name = "lbStartTime"
        Me.lbStartTime.Size = New System.Drawing.Size(63, 16)
        Me.lbStartTime.TabIndex = 1
        Me.lbStartTime.Text = "StartTime"
        '
        'gbDiveNum
        '
        Me.gbDiveNum.Controls.Add(Me.lbofthem)
        Me.gbDiveNum.Controls.Add(Me.DiveNo)
        Me.gbDiveNum.Controls.Add(Me.lbStartNum)
        Me.gbDiveNum.Location = New System.Drawing.Point(6, 6)
        Me.gbDiveNum.Name = "gbDiveNum"
        Me.gbDiveNum.Size = New System.Drawing.Size(289, 59)
        Me.gbDiveNum.TabIndex = 0
        Me.gbDiveNum.TabStop = False
        Me.gbDiveNum.Text = "DiveNum"
        '
        'lbofthem
        '
        Me.lbofthem.AutoSize = True
        Me.lbofthem.Location = New System.Drawing.Point(158, 26)
        Me.lbofthem.Name = "lbofthem"
        Me.lbofthem.Size = New System.Drawing.Size(38, 16)
        Me.lbofthem.TabIndex = 2
        Me.lbofthem.Text = "(Unit)"
        '
        'DiveNo
        '
        Me.DiveNo.Location = New System.Drawing.Point(98, 23)
        Me.DiveNo.MaxLength = 4
        Me.DiveNo.Name = "DiveNo"
        Me.DiveNo.Size = New System.Drawing.Size(54, 26)
        Me.DiveNo.TabIndex = 1
        Me.DiveNo.Text = "0"
        Me.DiveNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbStartNum
        '
        Me.lbStartNum.AutoSize = True
        Me.lbStartNum.Location = New System.Drawing.Point(18, 26)
        Me.lbStartNum.Name = "lbStartNum"
        Me.lbStartNum.Size = New System.Drawing.Size(61, 16)
        Me.lbStartNum.TabIndex = 0
        Me.lbStartNum.Text = "StartNum"
        '
        'tbUnit
        '
        Me.tbUnit.Controls.Add(Me.gbCapaCity)
        Me.tbUnit.Controls.Add(Me.gbTemp)
        Me.tbUnit.Controls.Add(Me.gbWeight)
        Me.tbUnit.Controls.Add(Me.gbPressure)
        Me.tbUnit.Controls.Add(Me.gbDepth)
        Me.tbUnit.Location = New System.Drawing.Point(4, 25)
        Me.tbUnit.Name = "tbUnit"
        Me.tbUnit.Padding = New System.Windows.Forms.Padding(3)
        Me.tbUnit.Size = New System.Drawing.Size(367, 171)
        Me.tbUnit.TabIndex = 0
        Me.tbUnit.Text = "Unit"
        Me.tbUnit.UseVisualStyleBackColor = True
        '
        'gbCapaCity
        '
        Me.gbCapaCity.Controls.Add(Me.rbcuft)
        Me.gbCapaCity.Controls.Add(Me.rbliter)
        Me.gbCapaCity.Location = New System.Drawing.Point(124, 86)
        Me.gbCapaCity.Name = "gbCapaCity"
        Me.gbCapaCity.Size = New System.Drawing.Size(112, 74)
        Me.gbCapaCity.TabIndex = 4
        Me.gbCapaCity.TabStop = False
        Me.gbCapaCity.Text = "CapaCity"
        '
        'rbcuft
        '
        Me.rbcuft.AutoSize = True
        Me.rbcuft.Location = New System.Drawing.Point(17, 40)
        Me.rbcuft.Name = "rbcuft"
        Me.rbcuft.Size = New System.Drawing.Size(51, 20)
        Me.rbcuft.TabIndex = 10
        Me.rbcuft.TabStop = True
        Me.rbcuft.Text = "cu ft"
        Me.rbcuft.UseVisualStyleBackColor = True
        '
        'rbliter
        '
        Me.rbliter.AutoSize = True
        Me.rbliter.Location = New System.Drawing.Point(17, 18)
        Me.rbliter.Name = "rbliter"
        Me.rbliter.Size = New System.Drawing.Size(52, 20)
        Me.rbliter.TabIndex = 9
        Me.rbliter.TabStop = True
        Me.rbliter.Text = "litter"
        Me.rbliter.UseVisualStyleBackColor = True
        '
        'gbTemp
        '
        Me.gbTemp.Controls.Add(Me.rbFahrenheit)
        Me.gbTemp.Controls.Add(Me.rbCentigrade)
        Me.gbTemp.Location = New System.Drawing.Point(6, 86)
        Me.gbTemp.Name = "gbTemp"
        Me.gbTemp.Size = New System.Drawing.Size(112, 74)
        Me.gbTemp.TabIndex = 3
        Me.gbTemp.TabStop = False
        Me.gbTemp.Text = "Temp"
        '
        'rbFahrenheit
        '
        Me.rbFahrenheit.AutoSize = True
        Me.rbFahrenheit.Location = New System.Drawing.Point(18, 40)
        Me.rbFahrenheit.Name = "rbFahrenheit"
        Me.rbFahrenheit.Size = New System.Drawing.Size(77, 20)
        Me.rbFahrenheit.TabIndex = 8
        Me.rbFahrenheit.TabStop = True
        Me.rbFahrenheit.Text = "fahreneit"
        Me.rbFahrenheit.UseVisualStyleBackColor = True
        '
        'rbCentigrade
        '
        Me.rbCentigrade.AutoSize = True
        Me.rbCentigrade.Location = New System.Drawing.Point(18, 18)
        Me.rbCentigrade.Name = "rbCentigrade"
        Me.rbCentigrade.Size = New System.Drawing.Size(87, 20)
        Me.rbCentigrade.TabIndex = 7
        Me.rbCentigrade.TabStop = True
        Me.rbCentigrade.Text = "centigrade"
        Me.rbCentigrade.UseVisualStyleBackColor = True
        '
        'gbWeight
        '
        Me.gbWeight.Controls.Add(Me.rbpound)
        Me.gbWeight.Controls.Add(Me.rbkg)
        Me.gbWeight.Location = New System.Drawing.Point(242, 6)
        Me.gbWeight.Name = "gbWeight"
        Me.gbWeight.Size = New System.Drawing.Size(112, 74)
        Me.gbWeight.TabIndex = 2
        Me.gbWeight.TabStop = False
        Me.gbWeight.Text = "Weight"
        '
        'rbpound
        '
        Me.rbpound.AutoSize = True
        Me.rbpound.Location = New System.Drawing.Point(18, 40)
        Me.rbpound.Name = "rbpound"
        Me.rbpound.Size = New System.Drawing.Size(63, 20)
        Me.rbpound.TabIndex = 6
        Me.rbpound.TabStop = True
        Me.rbpound.Text = "pound"
        Me.rbpound.UseVisualStyleBackColor = True
        '
        'rbkg
        '
        Me.rbkg.AutoSize = True
        Me.rbkg.Location = New System.Drawing.Point(18, 18)
        Me.rbkg.Name = "rbkg"
        Me.rbkg.Size = New System.Drawing.Size(40, 20)
        Me.rbkg.TabIndex = 5
        Me.rbkg.TabStop = True
        Me.rbkg.Text = "kg"
        Me.rbkg.UseVisualStyleBackColor = True
        '
        'gbPressure
        '
        Me.gbPressure.Controls.Add(Me.rbpsi)
        Me.gbPressure.Controls.Add(Me.rbbar)
        Me.gbPressure.Location = New System.Drawing.Point(124, 6)
        Me.gbPressure.Name = "gbPressure"
        Me.gbPressure.Size = New System.Drawing.Size(112, 74)
        Me.gbPressure.TabIndex = 1
        Me.gbPressure.TabStop = False
        Me.gbPressure.Text = "Pressure"
        '
        'rbpsi
        '
        Me.rbpsi.AutoSize = True
        Me.rbpsi.Location = New System.Drawing.Point(17, 40)
        Me.rbpsi.Name = "rbpsi"
        Me.rbpsi.Size = New System.Drawing.Size(43, 20)
        Me.rbpsi.TabIndex = 4
        Me.rbpsi.TabStop = True
        Me.rbpsi.Text = "psi"
        Me.rbpsi.UseVisualStyleBackColor = True
        '
        'rbbar
        '
        Me.rbbar.AutoSize = True
        Me.rbbar.Location = New System.Drawing.Point(17, 18)
        Me.rbbar.Name = "rbbar"
        Me.rbbar.Size = New System.Drawing.Size(46, 20)
        Me.rbbar.TabIndex = 3
        Me.rbbar.TabStop = True
        Me.rbbar.Text = "bar"
        Me.rbbar.UseVisualStyleBackColor = True
        '
        'gbDepth
        '
        Me.gbDepth.Controls.Add(Me.rbft)
        Me.gbDepth.Controls.Add(Me.rbm)
        Me.gbDepth.Location = New System.Drawing.Point(6, 6)
        Me.gbDepth.Name = "gbDepth"
        Me.gbDepth.Size = New System.Drawing.Size(112, 74)
        Me.gbDepth.TabIndex = 0
        Me.gbDepth.TabStop = False
        Me.gbDepth.Text = "Depth"
        '
        'rbft
        '
        Me.rbft.AutoSize = True
        Me.rbft.Location = New System.Drawing.Point(19, 40)
        Me.rbft.Name = "rbft"
        Me.rbft.Size = New System.Drawing.Size(34, 20)
        Me.rbft.TabIndex = 2
        Me.rbft.TabStop = True
        Me.rbft.Text = "ft"
        Me.rbft.UseVisualStyleBackColor = True
        '
        'rbm
        '
        Me.rbm.AutoSize = True
        Me.rbm.Location = New System.Drawing.Point(19, 18)
        Me.rbm.Name = "rbm"
        Me.rbm.Size = New System.Drawing.Size(37, 20)
        Me.rbm.TabIndex = 1
        Me.rbm.TabStop = True
        Me.rbm.Text = "m"
        Me.rbm.UseVisualStyleBackColor = True
        '
        'tbEnvironment
        '
        Me.tbEnvironment.Controls.Add(Me.tbUnit)
        Me.tbEnvironment.Controls.Add(Me.tbOffset)
        Me.tbEnvironment.Location = New System.Drawing.Point(12, 12)
        Me.tbEnvironment.Name = "tbEnvironment"
        Me.tbEnvironment.SelectedIndex = 0
        Me.tbEnvironment.Size = New System.Drawing.Size(375, 200)
        Me.tbEnvironment.TabIndex = 0
        '
        'TDlg_Env
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImage = My.Resources.Resources.bk_dialog
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(399, 258)
        Me.Controls.Add(Me.tbEnvironment)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TDlg_Env"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Environment"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tbOffset.ResumeLayout(False)
        Me.gbDiveTime.ResumeLayout(False)
        Me.gbDiveTime.PerformLayout()
        Me.gbDiveNum.ResumeLayout(False)
        Me.gbDiveNum.PerformLayout()
        Me.tbUnit.ResumeLayout(False)
        Me.gbCapaCity.ResumeLayout(False)
        Me.gbCapaCity.PerformLayout()
        Me.gbTemp.ResumeLayout(False)
        Me.gbTemp.PerformLayout()
        Me.gbWeight.ResumeLayout(False)
        Me.gbWeight.PerformLayout()
        Me.gbPressure.ResumeLayout(False)
        Me.gbPressure.PerformLayout()
        Me.gbDepth.ResumeLayout(False)
        Me.gbDepth.PerformLayout()
        Me.tbEnvironment.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tbOffset As System.Windows.Forms.TabPage
    Friend WithEvents tbUnit As System.Windows.Forms.TabPage
    Friend WithEvents tbEnvironment As System.Windows.Forms.TabControl
    Friend WithEvents gbCapaCity As System.Windows.Forms.GroupBox
    Friend WithEvents gbTemp As System.Windows.Forms.GroupBox
    Friend WithEvents gbWeight As System.Windows.Forms.GroupBox
    Friend WithEvents gbPressure As System.Windows.Forms.GroupBox
    Friend WithEvents gbDepth As System.Windows.Forms.GroupBox
    Friend WithEvents rbcuft As System.Windows.Forms.RadioButton
    Friend WithEvents rbliter As System.Windows.Forms.RadioButton
    Friend WithEvents rbFahrenheit As System.Windows.Forms.RadioButton
    Friend WithEvents rbCentigrade As System.Windows.Forms.RadioButton
    Friend WithEvents rbpound As System.Windows.Forms.RadioButton
    Friend WithEvents rbkg As System.Windows.Forms.RadioButton
    Friend WithEvents rbpsi As System.Windows.Forms.RadioButton
    Friend WithEvents rbbar As System.Windows.Forms.RadioButton
    Friend WithEvents rbft As System.Windows.Forms.RadioButton
    Friend WithEvents rbm As System.Windows.Forms.RadioButton
    Friend WithEvents gbDiveNum As System.Windows.Forms.GroupBox
    Friend WithEvents lbofthem As System.Windows.Forms.Label
    Friend WithEvents DiveNo As System.Windows.Forms.TextBox
    Friend WithEvents lbStartNum As System.Windows.Forms.Label
    Friend WithEvents gbDiveTime As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DiveTM As System.Windows.Forms.TextBox
    Friend WithEvents lbH As System.Windows.Forms.Label
    Friend WithEvents DiveTH As System.Windows.Forms.TextBox
    Friend WithEvents lbStartTime As System.Windows.Forms.Label

End Class
