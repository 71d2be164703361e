''' <summary>
''' Dialog that asks for a gear name and reports through DialogResult whether the user accepted or
''' cancelled. On load it replaces its title, label and button captions with localized strings;
''' typing in the text box enables OK only while it holds at least one character.
''' </summary>
Public Class TDlg_RegAddGear

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before closing lets a caller using ShowDialog tell OK apart from
        ' Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TDlg_RegAddGear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim local As New CDCLocalize(True, False)
        If Not (local Is Nothing) Then
            Me.Text = local.GetDCString("ID_ADDLIST_TITLE")
            Me.lbGear.Text = local.GetDCString("ID_ADDLIST_GEAR")
            Me.OK_Button.Text = local.GetDCString("ID_ADDLIST_OK")
            Me.Cancel_Button.Text = local.GetDCString("ID_ADDLIST_CANCEL")
            local = Nothing
        End If
    End Sub

    Private Sub txGear_TextChanged(sender As System.Object, e As System.EventArgs) Handles txGear.TextChanged
        ' Clearing the box, even via paste or code, disables OK again.
        If Me.txGear.TextLength > 0 Then
            Me.OK_Button.Enabled = True
        Else
            Me.OK_Button.Enabled = False
        End If
    End Sub
End Class
