<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDlg_Option
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lbOption = New System.Windows.Forms.Label
        Me.btDefault = New System.Windows.Forms.Button
        Me.btReference = New System.Windows.Forms.Button
        Me.TxOptionPath = New System.Windows.Forms.TextBox
        Me.brwFolderDlg = New System.Windows.Forms.FolderBrowserDialog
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(278, 100)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(156, 32)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(72, 26)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(81, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(72, 26)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'lbOption
        '
        Me.lbOption.AutoSize = True
        Me.lbOption.BackColor = System.Drawing.Color.Transparent
        Me.lbOption.ForeColor = System.Drawing.Color.White
        Me.lbOption.Location = New System.Drawing.Point(13, 13)
        Me.lbOption.Name = "lbOption"
        Me.lbOption.Size = New System.Drawing.Size(311, 16)
        Me.lbOption.TabIndex = 0
        Me.lbOption.Text = "Please enter the new parent folder of ""NAME"" folder."
        '
        'btDefault
        '
        Me.btDefault.Location = New System.Drawing.Point(281, 71)
        Me.btDefault.Name = "btDefault"
        Me.btDefault.Size = New System.Drawing.Size(150, 26)
        Me.btDefault.TabIndex = 3
        Me.btDefault.Text = "Default"
        Me.btDefault.UseVisualStyleBackColor = True
        '
        'btReference
        '
        Me.btReference.Location = New System.Drawing.Point(352, 39)
        Me.btReference.Name = "btReference"
        Me.btReference.Size = New System.Drawing.Size(79, 26)
        Me.btReference.TabIndex = 2
        Me.btReference.Text = "Reference"
        Me.btReference.UseVisualStyleBackColor = True
        '
        'TxOptionPath
        '
        Me.TxOptionPath.Location = New System.Drawing.Point(11, 39)
        Me.TxOptionPath.MaxLength = 239
        Me.TxOptionPath.Name = "TxOptionPath"
        Me.TxOptionPath.Size = New System.Drawing.Size(335, 26)
        Me.TxOptionPath.TabIndex = 1
        '
        'FDlg_Option
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImage = My.Resources.Resources.bk_dialog
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(440, 138)
        Me.Controls.Add(Me.TxOptionPath)
        Me.Controls.Add(Me.btReference)
        Me.Controls.Add(Me.btDefault)
        Me.Controls.Add(Me.lbOption)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FDlg_Option"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Option"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lbOption As System.Windows.Forms.Label
    Friend WithEvents btDefault As System.Windows.Forms.Button
    Friend WithEvents btReference As System.Windows.Forms.Button
    Friend WithEvents TxOptionPath As System.Windows.Forms.TextBox
    Friend WithEvents brwFolderDlg As System.Windows.Forms.FolderBrowserDialog

End Class
