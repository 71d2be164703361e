<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TDlg_RegGear
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnRepair = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.txGearList = New System.Windows.Forms.TextBox
        Me.lbGearInfo = New System.Windows.Forms.Label
        Me.lbGearList = New System.Windows.Forms.Label
        Me.liGearInfo = New System.Windows.Forms.ListBox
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(222, 157)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 32)
        Me.TableLayoutPanel1.TabIndex = 7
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
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(301, 127)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(67, 26)
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnRepair
        '
        Me.btnRepair.Location = New System.Drawing.Point(301, 99)
        Me.btnRepair.Name = "btnRepair"
        Me.btnRepair.Size = New System.Drawing.Size(67, 26)
        Me.btnRepair.TabIndex = 5
        Me.btnRepair.Text = "&Repair"
        Me.btnRepair.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(301, 71)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(67, 26)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'txGearList
        '
        Me.txGearList.Location = New System.Drawing.Point(12, 24)
        Me.txGearList.MaxLength = 100
        Me.txGearList.Name = "txGearList"
        Me.txGearList.Size = New System.Drawing.Size(356, 26)
        Me.txGearList.TabIndex = 1
        '
        'lbGearInfo
        '
        Me.lbGearInfo.AutoSize = True
        Me.lbGearInfo.BackColor = System.Drawing.Color.Transparent
        Me.lbGearInfo.ForeColor = System.Drawing.Color.White
        Me.lbGearInfo.Location = New System.Drawing.Point(10, 56)
        Me.lbGearInfo.Name = "lbGearInfo"
        Me.lbGearInfo.Size = New System.Drawing.Size(57, 16)
        Me.lbGearInfo.TabIndex = 2
        Me.lbGearInfo.Text = "GearInfo"
        '
        'lbGearList
        '
        Me.lbGearList.AutoSize = True
        Me.lbGearList.BackColor = System.Drawing.Color.Transparent
        Me.lbGearList.ForeColor = System.Drawing.Color.White
        Me.lbGearList.Location = New System.Drawing.Point(10, 9)
        Me.lbGearList.Name = "lbGearList"
        Me.lbGearList.Size = New System.Drawing.Size(55, 16)
        Me.lbGearList.TabIndex = 0
        Me.lbGearList.Text = "GearList"
        '
        'liGearInfo
        '
        Me.liGearInfo.FormattingEnabled = True
        Me.liGearInfo.HorizontalScrollbar = True
        Me.liGearInfo.ItemHeight = 16
        Me.liGearInfo.Location = New System.Drawing.Point(12, 70)
        Me.liGearInfo.Name = "liGearInfo"
        Me.liGearInfo.Size = New System.Drawing.Size(283, 68)
        Me.liGearInfo.TabIndex = 3
        '
        'TDlg_RegGear
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImage = My.Resources.Resources.bk_dialog
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(379, 196)
        Me.Controls.Add(Me.liGearInfo)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnRepair)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.txGearList)
        Me.Controls.Add(Me.lbGearInfo)
        Me.Controls.Add(Me.lbGearList)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TDlg_RegGear"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AddRegist"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnRepair As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents txGearList As System.Windows.Forms.TextBox
    Friend WithEvents lbGearInfo As System.Windows.Forms.Label
    Friend WithEvents lbGearList As System.Windows.Forms.Label
    Friend WithEvents liGearInfo As System.Windows.Forms.ListBox
End Class
