<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DC_list
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DC_list))
        Me.lvLogList = New System.Windows.Forms.ListView()
        Me.SuspendLayout()
        '
        'lvLogList
        '
        Me.lvLogList.AllowDrop = True
        Me.lvLogList.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lvLogList.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lvLogList, "lvLogList")
        Me.lvLogList.FullRowSelect = True
        Me.lvLogList.HideSelection = False
        Me.lvLogList.Name = "lvLogList"
        Me.lvLogList.OwnerDraw = True
        Me.lvLogList.UseCompatibleStateImageBehavior = False
        Me.lvLogList.View = System.Windows.Forms.View.Details
        '
        'DC_list
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.lvLogList)
        Me.DoubleBuffered = True
        Me.Name = "DC_list"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvLogList As System.Windows.Forms.ListView


End Class
