''' <summary>
''' Edits the dive computer's three world-time zones: a city name and the difference in hours
''' and minutes. The caller fills the controls and the device's city list, then calls
''' UpdateControlsStyle once the device has answered, and writes the zones back after OK.
''' </summary>
Public Class TDlg_SetWorldTime
    Private m_objComm As CDCComm
    Private m_objData As CDCData

    Public Sub Initialize(ByVal objComm As CDCComm, ByVal objData As CDCData)
        m_objComm = objComm
        m_objData = objData
    End Sub

    ''' <summary>
    ''' The zone boxes and OK stay locked until the device's zones have been read into them, so
    ''' that nothing half-filled is written back.
    ''' </summary>
    Public Sub UpdateControlsStyle()
        For Each ctl As Control In New Control() {cbWTime1, cbWTime2, cbWTime3, nuTime1, nuTime2, nuTime3, _
                                                  cbTime1Min, cbTime2Min, cbTime3Min, OK_Button}
            ctl.Enabled = True
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The hours are taken from what the boxes show.
        TakeShownValues(nuTime1, nuTime2, nuTime3)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TDlg_SetWorldTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim local As New CDCLocalize(True, False)
        If Not (local Is Nothing) Then
            With local
                Me.Text = .GetDCString("ID_TOOLBAR_SETWTIME")
                lbModel.Text = .GetDCString("ID_LOGLIST_MODEL")
                lbCity.Text = .GetDCString("ID_WTLIST_CITY")
                lbHour.Text = .GetDCString("ID_ENVSET_HOUR")
                lbMinute.Text = .GetDCString("ID_ENVSET_MINUTE")
                OK_Button.Text = .GetDCString("ID_OPTION_OK")
                Cancel_Button.Text = .GetDCString("ID_OPTION_CANCEL")
            End With
            local = Nothing
        End If
    End Sub
End Class
