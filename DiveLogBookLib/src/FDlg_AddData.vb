''' <summary>
''' Asks for the model and mode of a log added by hand. The caller compares cbMode.Text with the
''' shared mode names to get the mode code 1, 2 or 4.
''' </summary>
Public Class FDlg_AddData
    Public Shared m_modeDive As String = "DIVE"
    Public Shared m_modeGage As String = "GAUGE"
    Public Shared m_modeFree As String = "FREE"

    Private m_objProduct As CProduct

    Public Sub InitializeDC(ByVal product As CProduct)
        Dim i As Integer
        Dim local As New CDCLocalize(True, False)
        ' The same texts as the mode column of the log list.
        m_modeDive = local.GetDCString("ID_MODE_DIVE")
        m_modeGage = local.GetDCString("ID_MODE_GAGE")
        m_modeFree = local.GetDCString("ID_MODE_FREE")

        m_objProduct = product
        cbModel.Items.Clear()
        cbMode.Items.Clear()
        For i = 0 To product.ProductCount - 1
            cbModel.Items.Add(product.ProductInfo(i).Name)
        Next
        cbModel.SelectedIndex = cbModel.Items.IndexOf(product.CurrentProduct)
        OK_Button.Enabled = (cbMode.SelectedIndex >= 0)
    End Sub

    ''' <summary>
    ''' Offers the modes of the chosen model, from its mode bits (1 dive, 2 gauge, 4 free).
    ''' </summary>
    Private Sub cbModel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbModel.SelectedIndexChanged
        Dim nMode As Integer = 0
        cbMode.Items.Clear()
        If cbModel.SelectedIndex >= 0 Then
            nMode = m_objProduct.ProductInfo(cbModel.SelectedIndex).mode
        End If
        If (nMode And DC_typesLib.DIVEMODE.DM_DIVE) <> 0 Then cbMode.Items.Add(m_modeDive)
        If (nMode And DC_typesLib.DIVEMODE.DM_GAUGE) <> 0 Then cbMode.Items.Add(m_modeGage)
        If (nMode And DC_typesLib.DIVEMODE.DM_FREE) <> 0 Then cbMode.Items.Add(m_modeFree)
        If cbMode.Items.Count > 0 Then cbMode.SelectedIndex = 0
        OK_Button.Enabled = (cbMode.SelectedIndex >= 0)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub FDlg_AddData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim local As New CDCLocalize(True, False)
        If Not (local Is Nothing) Then
            Me.lbModel.Text = local.GetDCString("ID_LOGLIST_MODEL")
            Me.lbMode.Text = local.GetDCString("ID_LOGLIST_MODE")
            Me.OK_Button.Text = local.GetDCString("ID_OPTION_OK")
            Me.Cancel_Button.Text = local.GetDCString("ID_OPTION_CANCEL")
            local = Nothing
        End If
    End Sub
End Class
