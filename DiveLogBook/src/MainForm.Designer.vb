<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.DC_frame1 = New DiveLogBookLib.DC_frame()
		Me.SuspendLayout()
		' 
		' DC_frame1
		' 
		Me.DC_frame1.BackColor = System.Drawing.SystemColors.Control
		Me.DC_frame1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.DC_frame1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DC_frame1.Location = New System.Drawing.Point(0, 0)
		Me.DC_frame1.Margin = New System.Windows.Forms.Padding(0)
		Me.DC_frame1.Name = "DC_frame1"
		Me.DC_frame1.Size = New System.Drawing.Size(838, 720)
		Me.DC_frame1.TabIndex = 0
		' 
		' MainForm
		' 
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96F, 96F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.ClientSize = New System.Drawing.Size(838, 720)
		Me.Controls.Add(Me.DC_frame1)
		Me.DoubleBuffered = True
		Me.Font = New System.Drawing.Font("Lucida Sans Unicode", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
		Me.Icon = DirectCast(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(800, 600)
		Me.Name = "MainForm"
		Me.Opacity = 0.0R
		Me.Text = "DiveLogBook"
		Me.ResumeLayout(False)

	End Sub

#Region "Member"

	Friend WithEvents DC_frame1 As DiveLogBookLib.DC_frame

#End Region

End Class
