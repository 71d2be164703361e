''' <summary>
''' Asks for the text of a registration item (site, buddy, place, ...), new or renamed. The caller
''' sets btnOK.Enabled and txItem.Text before showing it.
''' </summary>
Public Class TDlg_RegItem

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TDlg_RegItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim local As New CDCLocalize(True, False)
        If Not (local Is Nothing) Then
            Me.Text = local.GetDCString("ID_REGIST_TITLE")
            Me.btnOK.Text = local.GetDCString("ID_ADDLIST_OK")
            Me.btnCancel.Text = local.GetDCString("ID_ADDLIST_CANCEL")
            local = Nothing
        End If
    End Sub

    Private Sub txItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txItem.TextChanged
        Me.btnOK.Enabled = (Me.txItem.TextLength > 0)
    End Sub
End Class
