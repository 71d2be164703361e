<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TDlg_SetTime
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
        Me.ckbPCTime = New System.Windows.Forms.CheckBox
        Me.numYear = New System.Windows.Forms.NumericUpDown
        Me.lbSep1 = New System.Windows.Forms.Label
        Me.nuMonth = New System.Windows.Forms.NumericUpDown
        Me.lbSep2 = New System.Windows.Forms.Label
        Me.nuDay = New System.Windows.Forms.NumericUpDown
        Me.nuHour = New System.Windows.Forms.NumericUpDown
        Me.lbSep3 = New System.Windows.Forms.Label
        Me.nuMinute = New System.Windows.Forms.NumericUpDown
        Me.lbSep4 = New System.Windows.Forms.Label
        Me.nuSecond = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.numYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuSecond, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(137, 164)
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
        Me.cbModel.Size = New System.Drawing.Size(268, 24)
        Me.cbModel.TabIndex = 1
        '
        'ckbPCTime
        '
        Me.ckbPCTime.AutoSize = True
        Me.ckbPCTime.BackColor = System.Drawing.Color.Transparent
        Me.ckbPCTime.ForeColor = System.Drawing.Color.White
        Me.ckbPCTime.Checked = True
        Me.ckbPCTime.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbPCTime.Location = New System.Drawing.Point(14, 64)
        Me.ckbPCTime.Name = "ckbPCTime"
        Me.ckbPCTime.Size = New System.Drawing.Size(120, 20)
        Me.ckbPCTime.TabIndex = 2
        Me.ckbPCTime.Text = "Use the PC time"
        Me.ckbPCTime.UseVisualStyleBackColor = False
        '
        'numYear
        '
        Me.numYear.Maximum = New Decimal(New Integer() {2099, 0, 0, 0})
        Me.numYear.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.numYear.Location = New System.Drawing.Point(14, 96)
        Me.numYear.Name = "numYear"
        Me.numYear.Size = New System.Drawing.Size(64, 23)
        Me.numYear.TabIndex = 3
        Me.numYear.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'lbSep1
        '
        Me.lbSep1.AutoSize = True
        Me.lbSep1.BackColor = System.Drawing.Color.Transparent
        Me.lbSep1.ForeColor = System.Drawing.Color.White
        Me.lbSep1.Location = New System.Drawing.Point(80, 99)
        Me.lbSep1.Name = "lbSep1"
        Me.lbSep1.Size = New System.Drawing.Size(12, 16)
        Me.lbSep1.TabIndex = 4
        Me.lbSep1.Text = "/"
        '
        'nuMonth
        '
        Me.nuMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nuMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuMonth.Location = New System.Drawing.Point(94, 96)
        Me.nuMonth.Name = "nuMonth"
        Me.nuMonth.Size = New System.Drawing.Size(46, 23)
        Me.nuMonth.TabIndex = 5
        Me.nuMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbSep2
        '
        Me.lbSep2.AutoSize = True
        Me.lbSep2.BackColor = System.Drawing.Color.Transparent
        Me.lbSep2.ForeColor = System.Drawing.Color.White
        Me.lbSep2.Location = New System.Drawing.Point(142, 99)
        Me.lbSep2.Name = "lbSep2"
        Me.lbSep2.Size = New System.Drawing.Size(12, 16)
        Me.lbSep2.TabIndex = 6
        Me.lbSep2.Text = "/"
        '
        'nuDay
        '
        Me.nuDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nuDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nuDay.Location = New System.Drawing.Point(156, 96)
        Me.nuDay.Name = "nuDay"
        Me.nuDay.Size = New System.Drawing.Size(46, 23)
        Me.nuDay.TabIndex = 7
        Me.nuDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nuHour
        '
        Me.nuHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.nuHour.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nuHour.Location = New System.Drawing.Point(14, 128)
        Me.nuHour.Name = "nuHour"
        Me.nuHour.Size = New System.Drawing.Size(46, 23)
        Me.nuHour.TabIndex = 8
        Me.nuHour.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lbSep3
        '
        Me.lbSep3.AutoSize = True
        Me.lbSep3.BackColor = System.Drawing.Color.Transparent
        Me.lbSep3.ForeColor = System.Drawing.Color.White
        Me.lbSep3.Location = New System.Drawing.Point(62, 131)
        Me.lbSep3.Name = "lbSep3"
        Me.lbSep3.Size = New System.Drawing.Size(12, 16)
        Me.lbSep3.TabIndex = 9
        Me.lbSep3.Text = ":"
        '
        'nuMinute
        '
        Me.nuMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nuMinute.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nuMinute.Location = New System.Drawing.Point(76, 128)
        Me.nuMinute.Name = "nuMinute"
        Me.nuMinute.Size = New System.Drawing.Size(46, 23)
        Me.nuMinute.TabIndex = 10
        Me.nuMinute.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'lbSep4
        '
        Me.lbSep4.AutoSize = True
        Me.lbSep4.BackColor = System.Drawing.Color.Transparent
        Me.lbSep4.ForeColor = System.Drawing.Color.White
        Me.lbSep4.Location = New System.Drawing.Point(124, 131)
        Me.lbSep4.Name = "lbSep4"
        Me.lbSep4.Size = New System.Drawing.Size(12, 16)
        Me.lbSep4.TabIndex = 11
        Me.lbSep4.Text = ":"
        '
        'nuSecond
        '
        Me.nuSecond.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nuSecond.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nuSecond.Location = New System.Drawing.Point(138, 128)
        Me.nuSecond.Name = "nuSecond"
        Me.nuSecond.Size = New System.Drawing.Size(46, 23)
        Me.nuSecond.TabIndex = 12
        Me.nuSecond.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'TDlg_SetTime
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImage = My.Resources.Resources.bk_dialog
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(295, 202)
        Me.Controls.Add(Me.nuSecond)
        Me.Controls.Add(Me.lbSep4)
        Me.Controls.Add(Me.nuMinute)
        Me.Controls.Add(Me.lbSep3)
        Me.Controls.Add(Me.nuHour)
        Me.Controls.Add(Me.nuDay)
        Me.Controls.Add(Me.lbSep2)
        Me.Controls.Add(Me.nuMonth)
        Me.Controls.Add(Me.lbSep1)
        Me.Controls.Add(Me.numYear)
        Me.Controls.Add(Me.ckbPCTime)
        Me.Controls.Add(Me.cbModel)
        Me.Controls.Add(Me.lbModel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TDlg_SetTime"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set time"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.numYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuSecond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbModel As System.Windows.Forms.Label
    Friend WithEvents cbModel As System.Windows.Forms.ComboBox
    Friend WithEvents ckbPCTime As System.Windows.Forms.CheckBox
    Friend WithEvents numYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbSep1 As System.Windows.Forms.Label
    Friend WithEvents nuMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbSep2 As System.Windows.Forms.Label
    Friend WithEvents nuDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents nuHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbSep3 As System.Windows.Forms.Label
    Friend WithEvents nuMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbSep4 As System.Windows.Forms.Label
    Friend WithEvents nuSecond As System.Windows.Forms.NumericUpDown

End Class
