<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_calcresult
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlCalcRes = New System.Windows.Forms.Panel
        Me.lbRP = New System.Windows.Forms.Label
        Me.lbPGT = New System.Windows.Forms.Label
        Me.lbCurDepth = New System.Windows.Forms.Label
        Me.lbMaxDepth = New System.Windows.Forms.Label
        Me.lbNDL = New System.Windows.Forms.Label
        Me.lbDiveTime = New System.Windows.Forms.Label
        Me.tbRP = New System.Windows.Forms.TextBox
        Me.tbPGT = New System.Windows.Forms.TextBox
        Me.tbCurDepth = New System.Windows.Forms.TextBox
        Me.tbMaxDepth = New System.Windows.Forms.TextBox
        Me.tbNDL = New System.Windows.Forms.TextBox
        Me.tbDiveTime = New System.Windows.Forms.TextBox
        Me.pnlCalcRes.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCalcRes
        '
        Me.pnlCalcRes.BackColor = System.Drawing.Color.Transparent
        Me.pnlCalcRes.BackgroundImage = My.Resources.Resources.bk_calc
        Me.pnlCalcRes.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlCalcRes.Controls.Add(Me.lbRP)
        Me.pnlCalcRes.Controls.Add(Me.lbPGT)
        Me.pnlCalcRes.Controls.Add(Me.lbCurDepth)
        Me.pnlCalcRes.Controls.Add(Me.lbMaxDepth)
        Me.pnlCalcRes.Controls.Add(Me.lbNDL)
        Me.pnlCalcRes.Controls.Add(Me.lbDiveTime)
        Me.pnlCalcRes.Controls.Add(Me.tbRP)
        Me.pnlCalcRes.Controls.Add(Me.tbPGT)
        Me.pnlCalcRes.Controls.Add(Me.tbCurDepth)
        Me.pnlCalcRes.Controls.Add(Me.tbMaxDepth)
        Me.pnlCalcRes.Controls.Add(Me.tbNDL)
        Me.pnlCalcRes.Controls.Add(Me.tbDiveTime)
        Me.pnlCalcRes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCalcRes.Location = New System.Drawing.Point(0, 0)
        Me.pnlCalcRes.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCalcRes.Name = "pnlCalcRes"
        Me.pnlCalcRes.Size = New System.Drawing.Size(203, 222)
        Me.pnlCalcRes.TabIndex = 0
        '
        'lbRP
        '
        Me.lbRP.AutoSize = True
        Me.lbRP.ForeColor = System.Drawing.Color.White
        Me.lbRP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbRP.Location = New System.Drawing.Point(18, 110)
        Me.lbRP.Name = "lbRP"
        Me.lbRP.Size = New System.Drawing.Size(23, 16)
        Me.lbRP.TabIndex = 10
        Me.lbRP.Text = "RP"
        Me.lbRP.Visible = False
        '
        'lbPGT
        '
        Me.lbPGT.AutoSize = True
        Me.lbPGT.ForeColor = System.Drawing.Color.White
        Me.lbPGT.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbPGT.Location = New System.Drawing.Point(18, 90)
        Me.lbPGT.Name = "lbPGT"
        Me.lbPGT.Size = New System.Drawing.Size(32, 16)
        Me.lbPGT.TabIndex = 8
        Me.lbPGT.Text = "PGT"
        '
        'lbCurDepth
        '
        Me.lbCurDepth.AutoSize = True
        Me.lbCurDepth.ForeColor = System.Drawing.Color.White
        Me.lbCurDepth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbCurDepth.Location = New System.Drawing.Point(18, 70)
        Me.lbCurDepth.Name = "lbCurDepth"
        Me.lbCurDepth.Size = New System.Drawing.Size(90, 16)
        Me.lbCurDepth.TabIndex = 6
        Me.lbCurDepth.Text = "Current Depth"
        '
        'lbMaxDepth
        '
        Me.lbMaxDepth.AutoSize = True
        Me.lbMaxDepth.ForeColor = System.Drawing.Color.White
        Me.lbMaxDepth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbMaxDepth.Location = New System.Drawing.Point(18, 50)
        Me.lbMaxDepth.Name = "lbMaxDepth"
        Me.lbMaxDepth.Size = New System.Drawing.Size(71, 16)
        Me.lbMaxDepth.TabIndex = 4
        Me.lbMaxDepth.Text = "Max Depth"
        '
        'lbNDL
        '
        Me.lbNDL.AutoSize = True
        Me.lbNDL.ForeColor = System.Drawing.Color.White
        Me.lbNDL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbNDL.Location = New System.Drawing.Point(18, 30)
        Me.lbNDL.Name = "lbNDL"
        Me.lbNDL.Size = New System.Drawing.Size(32, 16)
        Me.lbNDL.TabIndex = 2
        Me.lbNDL.Text = "NDL"
        '
        'lbDiveTime
        '
        Me.lbDiveTime.AutoSize = True
        Me.lbDiveTime.ForeColor = System.Drawing.Color.White
        Me.lbDiveTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbDiveTime.Location = New System.Drawing.Point(18, 10)
        Me.lbDiveTime.Name = "lbDiveTime"
        Me.lbDiveTime.Size = New System.Drawing.Size(66, 16)
        Me.lbDiveTime.TabIndex = 0
        Me.lbDiveTime.Text = "Dive Time"
        '
        'tbRP
        '
        Me.tbRP.Font = New System.Drawing.Font("Lucida Sans Unicode", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbRP.Location = New System.Drawing.Point(112, 109)
        Me.tbRP.Name = "tbRP"
        Me.tbRP.ReadOnly = True
        Me.tbRP.Size = New System.Drawing.Size(74, 21)
        Me.tbRP.TabIndex = 11
        Me.tbRP.Visible = False
        '
        'tbPGT
        '
        Me.tbPGT.Font = New System.Drawing.Font("Lucida Sans Unicode", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbPGT.Location = New System.Drawing.Point(112, 89)
        Me.tbPGT.Name = "tbPGT"
        Me.tbPGT.ReadOnly = True
        Me.tbPGT.Size = New System.Drawing.Size(74, 21)
        Me.tbPGT.TabIndex = 9
        '
        'tbCurDepth
        '
        Me.tbCurDepth.Font = New System.Drawing.Font("Lucida Sans Unicode", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbCurDepth.Location = New System.Drawing.Point(112, 70)
        Me.tbCurDepth.Name = "tbCurDepth"
        Me.tbCurDepth.ReadOnly = True
        Me.tbCurDepth.Size = New System.Drawing.Size(74, 21)
        Me.tbCurDepth.TabIndex = 7
        '
        'tbMaxDepth
        '
        Me.tbMaxDepth.Font = New System.Drawing.Font("Lucida Sans Unicode", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMaxDepth.Location = New System.Drawing.Point(112, 50)
        Me.tbMaxDepth.Name = "tbMaxDepth"
        Me.tbMaxDepth.ReadOnly = True
        Me.tbMaxDepth.Size = New System.Drawing.Size(74, 21)
        Me.tbMaxDepth.TabIndex = 5
        '
        'tbNDL
        '
        Me.tbNDL.Font = New System.Drawing.Font("Lucida Sans Unicode", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbNDL.Location = New System.Drawing.Point(112, 30)
        Me.tbNDL.Name = "tbNDL"
        Me.tbNDL.ReadOnly = True
        Me.tbNDL.Size = New System.Drawing.Size(74, 21)
        Me.tbNDL.TabIndex = 3
        '
        'tbDiveTime
        '
        Me.tbDiveTime.Font = New System.Drawing.Font("Lucida Sans Unicode", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDiveTime.Location = New System.Drawing.Point(112, 10)
        Me.tbDiveTime.Name = "tbDiveTime"
        Me.tbDiveTime.ReadOnly = True
        Me.tbDiveTime.Size = New System.Drawing.Size(74, 21)
        Me.tbDiveTime.TabIndex = 1
        '
        'DC_calcresult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.pnlCalcRes)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "DC_calcresult"
        Me.Size = New System.Drawing.Size(203, 222)
        Me.pnlCalcRes.ResumeLayout(False)
        Me.pnlCalcRes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlCalcRes As System.Windows.Forms.Panel
    Friend WithEvents lbDiveTime As System.Windows.Forms.Label
    Friend WithEvents tbPGT As System.Windows.Forms.TextBox
    Friend WithEvents tbCurDepth As System.Windows.Forms.TextBox
    Friend WithEvents tbMaxDepth As System.Windows.Forms.TextBox
    Friend WithEvents tbNDL As System.Windows.Forms.TextBox
    Friend WithEvents tbDiveTime As System.Windows.Forms.TextBox
    Friend WithEvents lbPGT As System.Windows.Forms.Label
    Friend WithEvents lbCurDepth As System.Windows.Forms.Label
    Friend WithEvents lbMaxDepth As System.Windows.Forms.Label
    Friend WithEvents lbNDL As System.Windows.Forms.Label
    Friend WithEvents lbRP As System.Windows.Forms.Label
    Friend WithEvents tbRP As System.Windows.Forms.TextBox

End Class
