''' <summary>
''' Asks for the dive computer model at the first start, or when the stored model is no longer in
''' the catalogue. The caller passes cbModel.SelectedIndex to CDCData.SetCurrentProduct, so the
''' list keeps the product order.
''' </summary>
Public Class TDlg_SelModel

    Public Sub InitializeDC(ByVal product As CProduct)
        Dim i As Integer
        cbModel.Items.Clear()
        For i = 0 To product.ProductCount - 1
            cbModel.Items.Add(product.ProductInfo(i).Name)
        Next
        ' The current product is preselected when it is in the list ("ERR" at the first start is not).
        cbModel.SelectedIndex = cbModel.Items.IndexOf(product.CurrentProduct)
        OK_Button.Enabled = (cbModel.SelectedIndex >= 0)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TDlg_SelModel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim local As New CDCLocalize(True, False)
        If Not (local Is Nothing) Then
            Me.lbModel.Text = local.GetDCString("ID_LOGLIST_MODEL")
            Me.OK_Button.Text = local.GetDCString("ID_OPTION_OK")
            Me.Cancel_Button.Text = local.GetDCString("ID_OPTION_CANCEL")
            local = Nothing
        End If
    End Sub

    ' The caller reads SelectedItem.ToString() unguarded, so OK needs a selection.
    Private Sub cbModel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbModel.SelectedIndexChanged
        OK_Button.Enabled = (cbModel.SelectedIndex >= 0)
    End Sub
End Class
