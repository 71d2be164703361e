''' <summary>
''' Dialog for choosing a print template from a list view, giving its answer to the caller through
''' DialogResult OK or Cancel. On load, the title and button captions come from CDCLocalize string
''' lookups and the map check box is hidden. OK can be pressed only while a list item is selected.
''' </summary>
Public Class FDlg_SelPrnTmpl

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub FDlg_SelPrnTmpl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim theDCLocalizer As CDCLocalize = New CDCLocalize(True, False)
        If theDCLocalizer IsNot Nothing Then
            Me.Text = theDCLocalizer.GetDCString("ID_PRINTDATA_TITLE")
            chkPrintMap.Text = theDCLocalizer.GetDCString("ID_PRINTDATA_MAP")

            OK_Button.Text = theDCLocalizer.GetDCString("ID_PRINTDATA_OK")
            Cancel_Button.Text = theDCLocalizer.GetDCString("ID_PRINTDATA_CANCEL")
            theDCLocalizer = Nothing
        End If

        ' The map check box is hidden even though its caption was set above, so the dialog never
        ' offers this option.
        chkPrintMap.Visible = False

    End Sub

    ''' <summary>
    ''' OK is enabled only while at least one item is selected. Clearing the selection disables it
    ''' again.
    ''' </summary>
    Private Sub lvPrnTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvPrnTemplate.SelectedIndexChanged

        If (lvPrnTemplate.SelectedItems IsNot Nothing) AndAlso (lvPrnTemplate.SelectedItems.Count > 0) Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub
End Class
