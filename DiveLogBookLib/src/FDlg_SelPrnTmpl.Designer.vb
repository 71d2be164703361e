<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDlg_SelPrnTmpl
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
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("A6 PADI style", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("System Note PADI style", 0)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FDlg_SelPrnTmpl))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lvPrnTemplate = New System.Windows.Forms.ListView()
        Me.ilPrnTmpl = New System.Windows.Forms.ImageList(Me.components)
        Me.chkPrintMap = New System.Windows.Forms.CheckBox()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 240)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 32)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'lvPrnTemplate
        '
        Me.lvPrnTemplate.GridLines = True
        Me.lvPrnTemplate.HideSelection = False
        Me.lvPrnTemplate.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2})
        Me.lvPrnTemplate.LargeImageList = Me.ilPrnTmpl
        Me.lvPrnTemplate.Location = New System.Drawing.Point(13, 13)
        Me.lvPrnTemplate.MultiSelect = False
        Me.lvPrnTemplate.Name = "lvPrnTemplate"
        Me.lvPrnTemplate.Size = New System.Drawing.Size(407, 217)
        Me.lvPrnTemplate.TabIndex = 1
        Me.lvPrnTemplate.TileSize = New System.Drawing.Size(400, 85)
        Me.lvPrnTemplate.UseCompatibleStateImageBehavior = False
        Me.lvPrnTemplate.View = System.Windows.Forms.View.Tile
        '
        'ilPrnTmpl
        '
        Me.ilPrnTmpl.ImageStream = CType(resources.GetObject("ilPrnTmpl.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilPrnTmpl.TransparentColor = System.Drawing.Color.Transparent
        Me.ilPrnTmpl.Images.SetKeyName(0, "")
        '
        'chkPrintMap
        '
        Me.chkPrintMap.AutoSize = True
        Me.chkPrintMap.BackColor = System.Drawing.Color.Transparent
        Me.chkPrintMap.Enabled = False
        Me.chkPrintMap.ForeColor = System.Drawing.Color.White
        Me.chkPrintMap.Location = New System.Drawing.Point(13, 237)
        Me.chkPrintMap.Name = "chkPrintMap"
        Me.chkPrintMap.Size = New System.Drawing.Size(82, 20)
        Me.chkPrintMap.TabIndex = 2
        Me.chkPrintMap.Text = "Print Map"
        Me.chkPrintMap.UseVisualStyleBackColor = False
        '
        'FDlg_SelPrnTmpl
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackgroundImage = My.Resources.Resources.bk_dialog
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 283)
        Me.Controls.Add(Me.chkPrintMap)
        Me.Controls.Add(Me.lvPrnTemplate)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FDlg_SelPrnTmpl"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Print Template"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lvPrnTemplate As System.Windows.Forms.ListView
    Friend WithEvents chkPrintMap As System.Windows.Forms.CheckBox
    Friend WithEvents ilPrnTmpl As System.Windows.Forms.ImageList

End Class
