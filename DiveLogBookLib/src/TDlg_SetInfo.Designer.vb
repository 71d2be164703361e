<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TDlg_SetInfo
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lbModel = New System.Windows.Forms.Label
        Me.cbModel = New System.Windows.Forms.ComboBox
        Me.lbName = New System.Windows.Forms.Label
        Me.mtxName = New System.Windows.Forms.MaskedTextBox
        Me.lbLicenseID = New System.Windows.Forms.Label
        Me.mtxLicenseID = New System.Windows.Forms.MaskedTextBox
        Me.lbUserDefine = New System.Windows.Forms.Label
        Me.mtxUserDefine = New System.Windows.Forms.MaskedTextBox
        Me.rbDiveMode = New System.Windows.Forms.RadioButton
        Me.rbGageMode = New System.Windows.Forms.RadioButton
        Me.lbDiveNo = New System.Windows.Forms.Label
        Me.txDiveNo = New System.Windows.Forms.TextBox
        Me.lbDiveTime = New System.Windows.Forms.Label
        Me.txDiveTimehh = New System.Windows.Forms.TextBox
        Me.lbHour = New System.Windows.Forms.Label
        Me.txDiveTimemm = New System.Windows.Forms.TextBox
        Me.lbMinute = New System.Windows.Forms.Label
        Me.lbMaxDepth = New System.Windows.Forms.Label
        Me.txMaxDepth = New System.Windows.Forms.TextBox
        Me.lbMeter = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(172, 292)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 32)
        Me.TableLayoutPanel1.TabIndex = 90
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
        'lbModel
        '
        Me.lbModel.AutoSize = True
        Me.lbModel.BackColor = System.Drawing.Color.Transparent
        Me.lbModel.ForeColor = System.Drawing.Color.White
        Me.lbModel.Location = New System.Drawing.Point(12, 9)
        Me.lbModel.Name = "lbModel"
        Me.lbModel.Size = New System.Drawing.Size(44, 16)
        Me.lbModel.TabIndex = 0
        Me.lbModel.Text = "Model"
        '
        'cbModel
        '
        Me.cbModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbModel.FormattingEnabled = True
        Me.cbModel.Location = New System.Drawing.Point(14, 28)
        Me.cbModel.Name = "cbModel"
        Me.cbModel.Size = New System.Drawing.Size(300, 24)
        Me.cbModel.TabIndex = 1
        '
        'lbName
        '
        Me.lbName.AutoSize = True
        Me.lbName.BackColor = System.Drawing.Color.Transparent
        Me.lbName.ForeColor = System.Drawing.Color.White
        Me.lbName.Location = New System.Drawing.Point(12, 62)
        Me.lbName.Name = "lbName"
        Me.lbName.Size = New System.Drawing.Size(80, 16)
        Me.lbName.TabIndex = 2
        Me.lbName.Text = "Name"
        '
        'mtxName
        '
        Me.mtxName.Mask = ">CCCCCCCC CCCCCCCC"
        Me.mtxName.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtxName.Location = New System.Drawing.Point(140, 59)
        Me.mtxName.Name = "mtxName"
        Me.mtxName.Size = New System.Drawing.Size(174, 23)
        Me.mtxName.TabIndex = 3
        '
        'lbLicenseID
        '
        Me.lbLicenseID.AutoSize = True
        Me.lbLicenseID.BackColor = System.Drawing.Color.Transparent
        Me.lbLicenseID.ForeColor = System.Drawing.Color.White
        Me.lbLicenseID.Location = New System.Drawing.Point(12, 92)
        Me.lbLicenseID.Name = "lbLicenseID"
        Me.lbLicenseID.Size = New System.Drawing.Size(80, 16)
        Me.lbLicenseID.TabIndex = 4
        Me.lbLicenseID.Text = "License ID"
        '
        'mtxLicenseID
        '
        Me.mtxLicenseID.Mask = ">CCCCCCCC CCCCCCCC"
        Me.mtxLicenseID.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtxLicenseID.Location = New System.Drawing.Point(140, 89)
        Me.mtxLicenseID.Name = "mtxLicenseID"
        Me.mtxLicenseID.Size = New System.Drawing.Size(174, 23)
        Me.mtxLicenseID.TabIndex = 5
        '
        'lbUserDefine
        '
        Me.lbUserDefine.AutoSize = True
        Me.lbUserDefine.BackColor = System.Drawing.Color.Transparent
        Me.lbUserDefine.ForeColor = System.Drawing.Color.White
        Me.lbUserDefine.Location = New System.Drawing.Point(12, 122)
        Me.lbUserDefine.Name = "lbUserDefine"
        Me.lbUserDefine.Size = New System.Drawing.Size(80, 16)
        Me.lbUserDefine.TabIndex = 6
        Me.lbUserDefine.Text = "User text"
        '
        'mtxUserDefine
        '
        Me.mtxUserDefine.Mask = ">CCCCCCCC CCCCCCCC"
        Me.mtxUserDefine.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mtxUserDefine.Location = New System.Drawing.Point(140, 119)
        Me.mtxUserDefine.Name = "mtxUserDefine"
        Me.mtxUserDefine.Size = New System.Drawing.Size(174, 23)
        Me.mtxUserDefine.TabIndex = 7
        '
        'rbDiveMode
        '
        Me.rbDiveMode.AutoSize = True
        Me.rbDiveMode.BackColor = System.Drawing.Color.Transparent
        Me.rbDiveMode.ForeColor = System.Drawing.Color.White
        Me.rbDiveMode.Checked = True
        Me.rbDiveMode.TabStop = True
        Me.rbDiveMode.Location = New System.Drawing.Point(14, 156)
        Me.rbDiveMode.Name = "rbDiveMode"
        Me.rbDiveMode.Size = New System.Drawing.Size(60, 20)
        Me.rbDiveMode.TabIndex = 8
        Me.rbDiveMode.Text = "DIVE"
        Me.rbDiveMode.UseVisualStyleBackColor = False
        '
        'rbGageMode
        '
        Me.rbGageMode.AutoSize = True
        Me.rbGageMode.BackColor = System.Drawing.Color.Transparent
        Me.rbGageMode.ForeColor = System.Drawing.Color.White
        Me.rbGageMode.Location = New System.Drawing.Point(120, 156)
        Me.rbGageMode.Name = "rbGageMode"
        Me.rbGageMode.Size = New System.Drawing.Size(70, 20)
        Me.rbGageMode.TabIndex = 9
        Me.rbGageMode.Text = "GAUGE"
        Me.rbGageMode.UseVisualStyleBackColor = False
        '
        'lbDiveNo
        '
        Me.lbDiveNo.AutoSize = True
        Me.lbDiveNo.BackColor = System.Drawing.Color.Transparent
        Me.lbDiveNo.ForeColor = System.Drawing.Color.White
        Me.lbDiveNo.Location = New System.Drawing.Point(12, 188)
        Me.lbDiveNo.Name = "lbDiveNo"
        Me.lbDiveNo.Size = New System.Drawing.Size(80, 16)
        Me.lbDiveNo.TabIndex = 10
        Me.lbDiveNo.Text = "Dive Number"
        '
        'txDiveNo
        '
        Me.txDiveNo.MaxLength = 5
        Me.txDiveNo.Location = New System.Drawing.Point(140, 185)
        Me.txDiveNo.Name = "txDiveNo"
        Me.txDiveNo.Size = New System.Drawing.Size(60, 23)
        Me.txDiveNo.TabIndex = 11
        Me.txDiveNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbDiveTime
        '
        Me.lbDiveTime.AutoSize = True
        Me.lbDiveTime.BackColor = System.Drawing.Color.Transparent
        Me.lbDiveTime.ForeColor = System.Drawing.Color.White
        Me.lbDiveTime.Location = New System.Drawing.Point(12, 218)
        Me.lbDiveTime.Name = "lbDiveTime"
        Me.lbDiveTime.Size = New System.Drawing.Size(80, 16)
        Me.lbDiveTime.TabIndex = 12
        Me.lbDiveTime.Text = "Dive Time"
        '
        'txDiveTimehh
        '
        Me.txDiveTimehh.MaxLength = 4
        Me.txDiveTimehh.Location = New System.Drawing.Point(140, 215)
        Me.txDiveTimehh.Name = "txDiveTimehh"
        Me.txDiveTimehh.Size = New System.Drawing.Size(50, 23)
        Me.txDiveTimehh.TabIndex = 13
        Me.txDiveTimehh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbHour
        '
        Me.lbHour.AutoSize = True
        Me.lbHour.BackColor = System.Drawing.Color.Transparent
        Me.lbHour.ForeColor = System.Drawing.Color.White
        Me.lbHour.Location = New System.Drawing.Point(192, 218)
        Me.lbHour.Name = "lbHour"
        Me.lbHour.Size = New System.Drawing.Size(16, 16)
        Me.lbHour.TabIndex = 14
        Me.lbHour.Text = "h"
        '
        'txDiveTimemm
        '
        Me.txDiveTimemm.MaxLength = 2
        Me.txDiveTimemm.Location = New System.Drawing.Point(214, 215)
        Me.txDiveTimemm.Name = "txDiveTimemm"
        Me.txDiveTimemm.Size = New System.Drawing.Size(36, 23)
        Me.txDiveTimemm.TabIndex = 15
        Me.txDiveTimemm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbMinute
        '
        Me.lbMinute.AutoSize = True
        Me.lbMinute.BackColor = System.Drawing.Color.Transparent
        Me.lbMinute.ForeColor = System.Drawing.Color.White
        Me.lbMinute.Location = New System.Drawing.Point(252, 218)
        Me.lbMinute.Name = "lbMinute"
        Me.lbMinute.Size = New System.Drawing.Size(30, 16)
        Me.lbMinute.TabIndex = 16
        Me.lbMinute.Text = "min"
        '
        'lbMaxDepth
        '
        Me.lbMaxDepth.AutoSize = True
        Me.lbMaxDepth.BackColor = System.Drawing.Color.Transparent
        Me.lbMaxDepth.ForeColor = System.Drawing.Color.White
        Me.lbMaxDepth.Location = New System.Drawing.Point(12, 248)
        Me.lbMaxDepth.Name = "lbMaxDepth"
        Me.lbMaxDepth.Size = New System.Drawing.Size(80, 16)
        Me.lbMaxDepth.TabIndex = 17
        Me.lbMaxDepth.Text = "Max Depth"
        '
        'txMaxDepth
        '
        Me.txMaxDepth.MaxLength = 5
        Me.txMaxDepth.Location = New System.Drawing.Point(140, 245)
        Me.txMaxDepth.Name = "txMaxDepth"
        Me.txMaxDepth.Size = New System.Drawing.Size(60, 23)
        Me.txMaxDepth.TabIndex = 18
        Me.txMaxDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbMeter
        '
        Me.lbMeter.AutoSize = True
        Me.lbMeter.BackColor = System.Drawing.Color.Transparent
        Me.lbMeter.ForeColor = System.Drawing.Color.White
        Me.lbMeter.Location = New System.Drawing.Point(202, 248)
        Me.lbMeter.Name = "lbMeter"
        Me.lbMeter.Size = New System.Drawing.Size(16, 16)
        Me.lbMeter.TabIndex = 19
        Me.lbMeter.Text = "m"
        '
        'TDlg_SetInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImage = My.Resources.Resources.bk_dialog
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(330, 330)
        Me.Controls.Add(Me.lbMeter)
        Me.Controls.Add(Me.txMaxDepth)
        Me.Controls.Add(Me.lbMaxDepth)
        Me.Controls.Add(Me.lbMinute)
        Me.Controls.Add(Me.txDiveTimemm)
        Me.Controls.Add(Me.lbHour)
        Me.Controls.Add(Me.txDiveTimehh)
        Me.Controls.Add(Me.lbDiveTime)
        Me.Controls.Add(Me.txDiveNo)
        Me.Controls.Add(Me.lbDiveNo)
        Me.Controls.Add(Me.rbGageMode)
        Me.Controls.Add(Me.rbDiveMode)
        Me.Controls.Add(Me.mtxUserDefine)
        Me.Controls.Add(Me.lbUserDefine)
        Me.Controls.Add(Me.mtxLicenseID)
        Me.Controls.Add(Me.lbLicenseID)
        Me.Controls.Add(Me.mtxName)
        Me.Controls.Add(Me.lbName)
        Me.Controls.Add(Me.cbModel)
        Me.Controls.Add(Me.lbModel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TDlg_SetInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dive computer information"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbModel As System.Windows.Forms.Label
    Friend WithEvents cbModel As System.Windows.Forms.ComboBox
    Friend WithEvents lbName As System.Windows.Forms.Label
    Friend WithEvents mtxName As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbLicenseID As System.Windows.Forms.Label
    Friend WithEvents mtxLicenseID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbUserDefine As System.Windows.Forms.Label
    Friend WithEvents mtxUserDefine As System.Windows.Forms.MaskedTextBox
    Friend WithEvents rbDiveMode As System.Windows.Forms.RadioButton
    Friend WithEvents rbGageMode As System.Windows.Forms.RadioButton
    Friend WithEvents lbDiveNo As System.Windows.Forms.Label
    Friend WithEvents txDiveNo As System.Windows.Forms.TextBox
    Friend WithEvents lbDiveTime As System.Windows.Forms.Label
    Friend WithEvents txDiveTimehh As System.Windows.Forms.TextBox
    Friend WithEvents lbHour As System.Windows.Forms.Label
    Friend WithEvents txDiveTimemm As System.Windows.Forms.TextBox
    Friend WithEvents lbMinute As System.Windows.Forms.Label
    Friend WithEvents lbMaxDepth As System.Windows.Forms.Label
    Friend WithEvents txMaxDepth As System.Windows.Forms.TextBox
    Friend WithEvents lbMeter As System.Windows.Forms.Label

End Class
