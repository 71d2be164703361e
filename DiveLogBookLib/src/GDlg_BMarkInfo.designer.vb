<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GDlg_BMarkInfo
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
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.rbImageFile = New System.Windows.Forms.RadioButton
        Me.rbText = New System.Windows.Forms.RadioButton
        Me.rbURL = New System.Windows.Forms.RadioButton
        Me.txtImageFile = New System.Windows.Forms.TextBox
        Me.btnRef = New System.Windows.Forms.Button
        Me.txtText = New System.Windows.Forms.TextBox
        Me.txtURL = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnDisplay, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(152, 260)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(303, 36)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'btnDisplay
        '
        Me.btnDisplay.Location = New System.Drawing.Point(3, 4)
        Me.btnDisplay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(86, 26)
        Me.btnDisplay.TabIndex = 0
        Me.btnDisplay.Text = "Display"
        Me.btnDisplay.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(209, 5)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(87, 26)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(108, 5)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(87, 26)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'rbImageFile
        '
        Me.rbImageFile.AutoSize = True
        Me.rbImageFile.Checked = True
        Me.rbImageFile.Location = New System.Drawing.Point(14, 16)
        Me.rbImageFile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbImageFile.Name = "rbImageFile"
        Me.rbImageFile.Size = New System.Drawing.Size(61, 20)
        Me.rbImageFile.TabIndex = 0
        Me.rbImageFile.TabStop = True
        Me.rbImageFile.Text = "Image"
        Me.rbImageFile.UseVisualStyleBackColor = True
        '
        'rbText
        '
        Me.rbText.AutoSize = True
        Me.rbText.Location = New System.Drawing.Point(14, 95)
        Me.rbText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbText.Name = "rbText"
        Me.rbText.Size = New System.Drawing.Size(52, 20)
        Me.rbText.TabIndex = 1
        Me.rbText.Text = "Text"
        Me.rbText.UseVisualStyleBackColor = True
        '
        'rbURL
        '
        Me.rbURL.AutoSize = True
        Me.rbURL.Location = New System.Drawing.Point(14, 173)
        Me.rbURL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.rbURL.Name = "rbURL"
        Me.rbURL.Size = New System.Drawing.Size(48, 20)
        Me.rbURL.TabIndex = 2
        Me.rbURL.Text = "URL"
        Me.rbURL.UseVisualStyleBackColor = True
        '
        'txtImageFile
        '
        Me.txtImageFile.Location = New System.Drawing.Point(34, 45)
        Me.txtImageFile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtImageFile.MaxLength = 260
        Me.txtImageFile.Name = "txtImageFile"
        Me.txtImageFile.ReadOnly = True
        Me.txtImageFile.Size = New System.Drawing.Size(339, 26)
        Me.txtImageFile.TabIndex = 3
        '
        'btnRef
        '
        Me.btnRef.Location = New System.Drawing.Point(379, 45)
        Me.btnRef.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnRef.Name = "btnRef"
        Me.btnRef.Size = New System.Drawing.Size(76, 26)
        Me.btnRef.TabIndex = 4
        Me.btnRef.Text = "Ref..."
        Me.btnRef.UseVisualStyleBackColor = True
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(34, 124)
        Me.txtText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtText.MaxLength = 260
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(339, 26)
        Me.txtText.TabIndex = 5
        '
        'txtURL
        '
        Me.txtURL.Location = New System.Drawing.Point(34, 203)
        Me.txtURL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtURL.MaxLength = 260
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(339, 26)
        Me.txtURL.TabIndex = 6
        '
        'GDlg_BMarkInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(467, 309)
        Me.Controls.Add(Me.btnRef)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.txtImageFile)
        Me.Controls.Add(Me.rbURL)
        Me.Controls.Add(Me.rbText)
        Me.Controls.Add(Me.rbImageFile)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GDlg_BMarkInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BookMark Information"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents rbImageFile As System.Windows.Forms.RadioButton
    Friend WithEvents rbText As System.Windows.Forms.RadioButton
    Friend WithEvents rbURL As System.Windows.Forms.RadioButton
    Friend WithEvents txtImageFile As System.Windows.Forms.TextBox
    Friend WithEvents btnRef As System.Windows.Forms.Button
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents txtURL As System.Windows.Forms.TextBox
End Class
