<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TDlg_SetWorldTime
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
        Me.lbCity = New System.Windows.Forms.Label
        Me.lbHour = New System.Windows.Forms.Label
        Me.lbMinute = New System.Windows.Forms.Label
        Me.lbNo1 = New System.Windows.Forms.Label
        Me.cbWTime1 = New System.Windows.Forms.ComboBox
        Me.nuTime1 = New System.Windows.Forms.NumericUpDown
        Me.cbTime1Min = New System.Windows.Forms.ComboBox
        Me.lbNo2 = New System.Windows.Forms.Label
        Me.cbWTime2 = New System.Windows.Forms.ComboBox
        Me.nuTime2 = New System.Windows.Forms.NumericUpDown
        Me.cbTime2Min = New System.Windows.Forms.ComboBox
        Me.lbNo3 = New System.Windows.Forms.Label
        Me.cbWTime3 = New System.Windows.Forms.ComboBox
        Me.nuTime3 = New System.Windows.Forms.NumericUpDown
        Me.cbTime3Min = New System.Windows.Forms.ComboBox
        Me.lvWorldTime = New System.Windows.Forms.ListView
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nuTime1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuTime2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuTime3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(180, 342)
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
        Me.OK_Button.Enabled = False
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
        Me.cbModel.Size = New System.Drawing.Size(310, 24)
        Me.cbModel.TabIndex = 1
        '
        'lbCity
        '
        Me.lbCity.AutoSize = True
        Me.lbCity.BackColor = System.Drawing.Color.Transparent
        Me.lbCity.ForeColor = System.Drawing.Color.White
        Me.lbCity.Location = New System.Drawing.Point(42, 62)
        Me.lbCity.Name = "lbCity"
        Me.lbCity.Size = New System.Drawing.Size(40, 16)
        Me.lbCity.TabIndex = 2
        Me.lbCity.Text = "City"
        '
        'lbHour
        '
        Me.lbHour.AutoSize = True
        Me.lbHour.BackColor = System.Drawing.Color.Transparent
        Me.lbHour.ForeColor = System.Drawing.Color.White
        Me.lbHour.Location = New System.Drawing.Point(198, 62)
        Me.lbHour.Name = "lbHour"
        Me.lbHour.Size = New System.Drawing.Size(16, 16)
        Me.lbHour.TabIndex = 3
        Me.lbHour.Text = "h"
        '
        'lbMinute
        '
        Me.lbMinute.AutoSize = True
        Me.lbMinute.BackColor = System.Drawing.Color.Transparent
        Me.lbMinute.ForeColor = System.Drawing.Color.White
        Me.lbMinute.Location = New System.Drawing.Point(260, 62)
        Me.lbMinute.Name = "lbMinute"
        Me.lbMinute.Size = New System.Drawing.Size(30, 16)
        Me.lbMinute.TabIndex = 4
        Me.lbMinute.Text = "min"
        '
        'lbNo1
        '
        Me.lbNo1.AutoSize = True
        Me.lbNo1.BackColor = System.Drawing.Color.Transparent
        Me.lbNo1.ForeColor = System.Drawing.Color.White
        Me.lbNo1.Location = New System.Drawing.Point(14, 85)
        Me.lbNo1.Name = "lbNo1"
        Me.lbNo1.Size = New System.Drawing.Size(14, 16)
        Me.lbNo1.TabIndex = 5
        Me.lbNo1.Text = "1"
        '
        'cbWTime1
        '
        Me.cbWTime1.Enabled = False
        Me.cbWTime1.FormattingEnabled = True
        Me.cbWTime1.Location = New System.Drawing.Point(44, 82)
        Me.cbWTime1.Name = "cbWTime1"
        Me.cbWTime1.Size = New System.Drawing.Size(150, 24)
        Me.cbWTime1.TabIndex = 6
        '
        'nuTime1
        '
        Me.nuTime1.Enabled = False
        Me.nuTime1.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.nuTime1.Minimum = New Decimal(New Integer() {12, 0, 0, -2147483648})
        Me.nuTime1.Location = New System.Drawing.Point(200, 82)
        Me.nuTime1.Name = "nuTime1"
        Me.nuTime1.Size = New System.Drawing.Size(54, 23)
        Me.nuTime1.TabIndex = 7
        '
        'cbTime1Min
        '
        Me.cbTime1Min.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTime1Min.Enabled = False
        Me.cbTime1Min.FormattingEnabled = True
        Me.cbTime1Min.Location = New System.Drawing.Point(262, 82)
        Me.cbTime1Min.Name = "cbTime1Min"
        Me.cbTime1Min.Size = New System.Drawing.Size(62, 24)
        Me.cbTime1Min.TabIndex = 8
        '
        'lbNo2
        '
        Me.lbNo2.AutoSize = True
        Me.lbNo2.BackColor = System.Drawing.Color.Transparent
        Me.lbNo2.ForeColor = System.Drawing.Color.White
        Me.lbNo2.Location = New System.Drawing.Point(14, 115)
        Me.lbNo2.Name = "lbNo2"
        Me.lbNo2.Size = New System.Drawing.Size(14, 16)
        Me.lbNo2.TabIndex = 9
        Me.lbNo2.Text = "2"
        '
        'cbWTime2
        '
        Me.cbWTime2.Enabled = False
        Me.cbWTime2.FormattingEnabled = True
        Me.cbWTime2.Location = New System.Drawing.Point(44, 112)
        Me.cbWTime2.Name = "cbWTime2"
        Me.cbWTime2.Size = New System.Drawing.Size(150, 24)
        Me.cbWTime2.TabIndex = 10
        '
        'nuTime2
        '
        Me.nuTime2.Enabled = False
        Me.nuTime2.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.nuTime2.Minimum = New Decimal(New Integer() {12, 0, 0, -2147483648})
        Me.nuTime2.Location = New System.Drawing.Point(200, 112)
        Me.nuTime2.Name = "nuTime2"
        Me.nuTime2.Size = New System.Drawing.Size(54, 23)
        Me.nuTime2.TabIndex = 11
        '
        'cbTime2Min
        '
        Me.cbTime2Min.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTime2Min.Enabled = False
        Me.cbTime2Min.FormattingEnabled = True
        Me.cbTime2Min.Location = New System.Drawing.Point(262, 112)
        Me.cbTime2Min.Name = "cbTime2Min"
        Me.cbTime2Min.Size = New System.Drawing.Size(62, 24)
        Me.cbTime2Min.TabIndex = 12
        '
        'lbNo3
        '
        Me.lbNo3.AutoSize = True
        Me.lbNo3.BackColor = System.Drawing.Color.Transparent
        Me.lbNo3.ForeColor = System.Drawing.Color.White
        Me.lbNo3.Location = New System.Drawing.Point(14, 145)
        Me.lbNo3.Name = "lbNo3"
        Me.lbNo3.Size = New System.Drawing.Size(14, 16)
        Me.lbNo3.TabIndex = 13
        Me.lbNo3.Text = "3"
        '
        'cbWTime3
        '
        Me.cbWTime3.Enabled = False
        Me.cbWTime3.FormattingEnabled = True
        Me.cbWTime3.Location = New System.Drawing.Point(44, 142)
        Me.cbWTime3.Name = "cbWTime3"
        Me.cbWTime3.Size = New System.Drawing.Size(150, 24)
        Me.cbWTime3.TabIndex = 14
        '
        'nuTime3
        '
        Me.nuTime3.Enabled = False
        Me.nuTime3.Maximum = New Decimal(New Integer() {14, 0, 0, 0})
        Me.nuTime3.Minimum = New Decimal(New Integer() {12, 0, 0, -2147483648})
        Me.nuTime3.Location = New System.Drawing.Point(200, 142)
        Me.nuTime3.Name = "nuTime3"
        Me.nuTime3.Size = New System.Drawing.Size(54, 23)
        Me.nuTime3.TabIndex = 15
        '
        'cbTime3Min
        '
        Me.cbTime3Min.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTime3Min.Enabled = False
        Me.cbTime3Min.FormattingEnabled = True
        Me.cbTime3Min.Location = New System.Drawing.Point(262, 142)
        Me.cbTime3Min.Name = "cbTime3Min"
        Me.cbTime3Min.Size = New System.Drawing.Size(62, 24)
        Me.cbTime3Min.TabIndex = 16
        '
        'lvWorldTime
        '
        Me.lvWorldTime.FullRowSelect = True
        Me.lvWorldTime.HideSelection = False
        Me.lvWorldTime.MultiSelect = False
        Me.lvWorldTime.Location = New System.Drawing.Point(14, 176)
        Me.lvWorldTime.Name = "lvWorldTime"
        Me.lvWorldTime.Size = New System.Drawing.Size(310, 150)
        Me.lvWorldTime.TabIndex = 17
        Me.lvWorldTime.UseCompatibleStateImageBehavior = False
        Me.lvWorldTime.View = System.Windows.Forms.View.Details
        '
        'TDlg_SetWorldTime
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImage = My.Resources.Resources.bk_dialog
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(338, 380)
        Me.Controls.Add(Me.lvWorldTime)
        Me.Controls.Add(Me.cbTime3Min)
        Me.Controls.Add(Me.nuTime3)
        Me.Controls.Add(Me.cbWTime3)
        Me.Controls.Add(Me.lbNo3)
        Me.Controls.Add(Me.cbTime2Min)
        Me.Controls.Add(Me.nuTime2)
        Me.Controls.Add(Me.cbWTime2)
        Me.Controls.Add(Me.lbNo2)
        Me.Controls.Add(Me.cbTime1Min)
        Me.Controls.Add(Me.nuTime1)
        Me.Controls.Add(Me.cbWTime1)
        Me.Controls.Add(Me.lbNo1)
        Me.Controls.Add(Me.lbMinute)
        Me.Controls.Add(Me.lbHour)
        Me.Controls.Add(Me.lbCity)
        Me.Controls.Add(Me.cbModel)
        Me.Controls.Add(Me.lbModel)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TDlg_SetWorldTime"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set world time"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.nuTime1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuTime2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuTime3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbModel As System.Windows.Forms.Label
    Friend WithEvents cbModel As System.Windows.Forms.ComboBox
    Friend WithEvents lbCity As System.Windows.Forms.Label
    Friend WithEvents lbHour As System.Windows.Forms.Label
    Friend WithEvents lbMinute As System.Windows.Forms.Label
    Friend WithEvents lbNo1 As System.Windows.Forms.Label
    Friend WithEvents cbWTime1 As System.Windows.Forms.ComboBox
    Friend WithEvents nuTime1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbTime1Min As System.Windows.Forms.ComboBox
    Friend WithEvents lbNo2 As System.Windows.Forms.Label
    Friend WithEvents cbWTime2 As System.Windows.Forms.ComboBox
    Friend WithEvents nuTime2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbTime2Min As System.Windows.Forms.ComboBox
    Friend WithEvents lbNo3 As System.Windows.Forms.Label
    Friend WithEvents cbWTime3 As System.Windows.Forms.ComboBox
    Friend WithEvents nuTime3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbTime3Min As System.Windows.Forms.ComboBox
    Friend WithEvents lvWorldTime As System.Windows.Forms.ListView

End Class
