''' <summary>
''' Asks for the model of imported logs that carry none (older .lgb files). The caller passes
''' nothing, so the model list is read from the catalogue of a data object of its own.
''' </summary>
Public Class TDlg_SelImportModel

    Public Sub InitializeDC()
        Dim objProduct As CProduct = New CDCData(True).GetProduct(True)
        Dim i As Integer
        cbModel.Items.Clear()
        If Not (objProduct Is Nothing) Then
            For i = 0 To objProduct.ProductCount - 1
                cbModel.Items.Add(objProduct.ProductInfo(i).Name)
            Next
            cbModel.SelectedIndex = cbModel.Items.IndexOf(objProduct.CurrentProduct)
        End If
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

    Private Sub TDlg_SelImportModel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim local As New CDCLocalize(True, False)
        If Not (local Is Nothing) Then
            Me.Text = local.GetDCString("ID_IMPORTDATA_TITLE")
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
