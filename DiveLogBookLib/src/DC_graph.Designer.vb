<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_graph
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DC_graph))
        Me.btnPrevX = New System.Windows.Forms.Button()
        Me.btnNextX = New System.Windows.Forms.Button()
        Me.btnNextY = New System.Windows.Forms.Button()
        Me.btnPrevY = New System.Windows.Forms.Button()
        Me.pbGraphArea = New System.Windows.Forms.PictureBox()
        CType(Me.pbGraphArea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnPrevX
        '
        resources.ApplyResources(Me.btnPrevX, "btnPrevX")
        Me.btnPrevX.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevX.FlatAppearance.BorderSize = 0
        Me.btnPrevX.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnPrevX.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnPrevX.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnPrevX.Image = My.Resources.Resources.sim_pre_x
        Me.btnPrevX.MaximumSize = New System.Drawing.Size(42, 24)
        Me.btnPrevX.MinimumSize = New System.Drawing.Size(42, 24)
        Me.btnPrevX.Name = "btnPrevX"
        Me.btnPrevX.UseVisualStyleBackColor = False
        '
        'btnNextX
        '
        resources.ApplyResources(Me.btnNextX, "btnNextX")
        Me.btnNextX.BackColor = System.Drawing.Color.Transparent
        Me.btnNextX.FlatAppearance.BorderSize = 0
        Me.btnNextX.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnNextX.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnNextX.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnNextX.Image = My.Resources.Resources.sim_next_x
        Me.btnNextX.MaximumSize = New System.Drawing.Size(42, 24)
        Me.btnNextX.MinimumSize = New System.Drawing.Size(42, 24)
        Me.btnNextX.Name = "btnNextX"
        Me.btnNextX.UseVisualStyleBackColor = False
        '
        'btnNextY
        '
        resources.ApplyResources(Me.btnNextY, "btnNextY")
        Me.btnNextY.BackColor = System.Drawing.Color.Transparent
        Me.btnNextY.FlatAppearance.BorderSize = 0
        Me.btnNextY.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnNextY.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnNextY.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnNextY.Image = My.Resources.Resources.sim_next_y
        Me.btnNextY.MaximumSize = New System.Drawing.Size(24, 42)
        Me.btnNextY.MinimumSize = New System.Drawing.Size(24, 42)
        Me.btnNextY.Name = "btnNextY"
        Me.btnNextY.UseVisualStyleBackColor = False
        '
        'btnPrevY
        '
        resources.ApplyResources(Me.btnPrevY, "btnPrevY")
        Me.btnPrevY.BackColor = System.Drawing.Color.Transparent
        Me.btnPrevY.FlatAppearance.BorderSize = 0
        Me.btnPrevY.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnPrevY.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnPrevY.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnPrevY.Image = My.Resources.Resources.sim_pre_y
        Me.btnPrevY.MaximumSize = New System.Drawing.Size(24, 42)
        Me.btnPrevY.MinimumSize = New System.Drawing.Size(24, 42)
        Me.btnPrevY.Name = "btnPrevY"
        Me.btnPrevY.UseVisualStyleBackColor = False
        '
        'pbGraphArea
        '
        Me.pbGraphArea.BackColor = System.Drawing.Color.Transparent
        Me.pbGraphArea.BackgroundImage = My.Resources.Resources.bk_graph
        resources.ApplyResources(Me.pbGraphArea, "pbGraphArea")
        Me.pbGraphArea.Name = "pbGraphArea"
        Me.pbGraphArea.TabStop = False
        '
        'DC_graph
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.btnPrevX)
        Me.Controls.Add(Me.btnNextX)
        Me.Controls.Add(Me.btnNextY)
        Me.Controls.Add(Me.btnPrevY)
        Me.Controls.Add(Me.pbGraphArea)
        Me.DoubleBuffered = True
        Me.Name = "DC_graph"
        CType(Me.pbGraphArea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pbGraphArea As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrevY As System.Windows.Forms.Button
    Friend WithEvents btnNextY As System.Windows.Forms.Button
    Friend WithEvents btnPrevX As System.Windows.Forms.Button
    Friend WithEvents btnNextX As System.Windows.Forms.Button

End Class
