Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_tankinfo
    Inherits System.Windows.Forms.UserControl

    'UserControl is overriding dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grFO2 = New System.Windows.Forms.GroupBox()
        Me.nuFO21 = New System.Windows.Forms.NumericUpDown()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txSAC = New System.Windows.Forms.TextBox()
        Me.lbSAC = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txStart = New System.Windows.Forms.TextBox()
        Me.lbStart = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txOP = New System.Windows.Forms.TextBox()
        Me.lbOP = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txTank = New System.Windows.Forms.TextBox()
        Me.lbTank = New System.Windows.Forms.Label()
        Me.grFO2.SuspendLayout()
        CType(Me.nuFO21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grFO2
        '
        Me.grFO2.Controls.Add(Me.nuFO21)
        Me.grFO2.ForeColor = System.Drawing.Color.Black
        Me.grFO2.Location = New System.Drawing.Point(217, 6)
        Me.grFO2.Name = "grFO2"
        Me.grFO2.Size = New System.Drawing.Size(79, 70)
        Me.grFO2.TabIndex = 4
        Me.grFO2.TabStop = False
        Me.grFO2.Text = "FO2(%)(&1)"
        '
        'nuFO21
        '
        Me.nuFO21.Location = New System.Drawing.Point(8, 30)
        Me.nuFO21.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nuFO21.Minimum = New Decimal(New Integer() {21, 0, 0, 0})
        Me.nuFO21.Name = "nuFO21"
        Me.nuFO21.Size = New System.Drawing.Size(54, 26)
        Me.nuFO21.TabIndex = 0
        Me.nuFO21.Tag = ""
        Me.nuFO21.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txSAC)
        Me.Panel4.Controls.Add(Me.lbSAC)
        Me.Panel4.Location = New System.Drawing.Point(6, 88)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(205, 28)
        Me.Panel4.TabIndex = 3
        '
        'txSAC
        '
        Me.txSAC.Location = New System.Drawing.Point(140, 1)
        Me.txSAC.MaxLength = 4
        Me.txSAC.Name = "txSAC"
        Me.txSAC.Size = New System.Drawing.Size(61, 26)
        Me.txSAC.TabIndex = 1
        Me.txSAC.Tag = "&C"
        Me.txSAC.Text = "0"
        Me.txSAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbSAC
        '
        Me.lbSAC.AutoSize = True
        Me.lbSAC.Location = New System.Drawing.Point(4, 6)
        Me.lbSAC.Name = "lbSAC"
        Me.lbSAC.Size = New System.Drawing.Size(97, 16)
        Me.lbSAC.TabIndex = 0
        Me.lbSAC.Tag = ""
        Me.lbSAC.Text = "SA&CRate(L/min)"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txStart)
        Me.Panel3.Controls.Add(Me.lbStart)
        Me.Panel3.Location = New System.Drawing.Point(6, 60)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(205, 28)
        Me.Panel3.TabIndex = 2
        '
        'txStart
        '
        Me.txStart.Location = New System.Drawing.Point(140, 1)
        Me.txStart.Name = "txStart"
        Me.txStart.Size = New System.Drawing.Size(61, 26)
        Me.txStart.TabIndex = 1
        Me.txStart.Tag = "&B"
        Me.txStart.Text = "0"
        Me.txStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbStart
        '
        Me.lbStart.AutoSize = True
        Me.lbStart.Location = New System.Drawing.Point(4, 6)
        Me.lbStart.Name = "lbStart"
        Me.lbStart.Size = New System.Drawing.Size(67, 16)
        Me.lbStart.TabIndex = 0
        Me.lbStart.Tag = ""
        Me.lbStart.Text = "&Begin(bar)"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txOP)
        Me.Panel2.Controls.Add(Me.lbOP)
        Me.Panel2.Location = New System.Drawing.Point(6, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(205, 28)
        Me.Panel2.TabIndex = 1
        '
        'txOP
        '
        Me.txOP.Location = New System.Drawing.Point(140, 1)
        Me.txOP.Name = "txOP"
        Me.txOP.Size = New System.Drawing.Size(61, 26)
        Me.txOP.TabIndex = 1
        Me.txOP.Tag = ""
        Me.txOP.Text = "0"
        Me.txOP.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbOP
        '
        Me.lbOP.AutoSize = True
        Me.lbOP.Location = New System.Drawing.Point(4, 6)
        Me.lbOP.Name = "lbOP"
        Me.lbOP.Size = New System.Drawing.Size(89, 16)
        Me.lbOP.TabIndex = 0
        Me.lbOP.Tag = ""
        Me.lbOP.Text = "W&orkingP(bar)"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txTank)
        Me.Panel1.Controls.Add(Me.lbTank)
        Me.Panel1.Location = New System.Drawing.Point(6, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(205, 28)
        Me.Panel1.TabIndex = 0
        '
        'txTank
        '
        Me.txTank.Location = New System.Drawing.Point(140, 1)
        Me.txTank.Name = "txTank"
        Me.txTank.Size = New System.Drawing.Size(61, 26)
        Me.txTank.TabIndex = 1
        Me.txTank.Tag = ""
        Me.txTank.Text = "0"
        Me.txTank.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbTank
        '
        Me.lbTank.AutoSize = True
        Me.lbTank.Location = New System.Drawing.Point(4, 6)
        Me.lbTank.Name = "lbTank"
        Me.lbTank.Size = New System.Drawing.Size(74, 16)
        Me.lbTank.TabIndex = 0
        Me.lbTank.Tag = ""
        Me.lbTank.Text = "&TankSize(L)"
        '
        'DC_tankinfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.grFO2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DC_tankinfo"
        Me.Size = New System.Drawing.Size(307, 119)
        Me.grFO2.ResumeLayout(False)
        CType(Me.nuFO21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grFO2 As System.Windows.Forms.GroupBox
    Friend WithEvents nuFO21 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txSAC As System.Windows.Forms.TextBox
    Friend WithEvents lbSAC As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txStart As System.Windows.Forms.TextBox
    Friend WithEvents lbStart As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txOP As System.Windows.Forms.TextBox
    Friend WithEvents lbOP As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txTank As System.Windows.Forms.TextBox
    Friend WithEvents lbTank As System.Windows.Forms.Label

End Class
