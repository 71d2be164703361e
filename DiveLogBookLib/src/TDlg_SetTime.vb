''' <summary>
''' Sets the dive computer's clock, to the PC time or to the date and time entered. The caller
''' enables the controls only when the device answered, and reads them after OK.
''' </summary>
Public Class TDlg_SetTime
    Private m_objComm As CDCComm
    Private m_objData As CDCData

    Public Sub Initialize(ByVal objComm As CDCComm, ByVal objData As CDCData)
        m_objComm = objComm
        m_objData = objData
        ' The boxes start at the PC time and stay locked while the PC time is chosen.
        Dim dtNow As Date = Now
        numYear.Value = dtNow.Year
        nuMonth.Value = dtNow.Month
        nuDay.Value = dtNow.Day
        nuHour.Value = dtNow.Hour
        nuMinute.Value = dtNow.Minute
        nuSecond.Value = dtNow.Second
        If ckbPCTime.Checked Then EnableTimeBoxes(False)
    End Sub

    Private Sub EnableTimeBoxes(ByVal bEnable As Boolean)
        numYear.Enabled = bEnable
        nuMonth.Enabled = bEnable
        nuDay.Enabled = bEnable
        nuHour.Enabled = bEnable
        nuMinute.Enabled = bEnable
        nuSecond.Enabled = bEnable
    End Sub

    Private Sub ckbPCTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbPCTime.CheckedChanged
        EnableTimeBoxes(Not ckbPCTime.Checked)
    End Sub

    ''' <summary>
    ''' The day can go no further than the last day of the month shown, so no impossible date
    ''' such as 2/30 reaches the device.
    ''' </summary>
    Private Sub nuMonth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numYear.ValueChanged, nuMonth.ValueChanged
        ' Mono raises ValueChanged while InitializeComponent sets the ranges, before the month has
        ' its minimum of 1.
        If nuMonth.Value < 1 Then Exit Sub
        nuDay.Maximum = Date.DaysInMonth(CInt(numYear.Value), CInt(nuMonth.Value))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The date and time are taken from what the boxes show, the year and month before the day they bound.
        TakeShownValues(numYear, nuMonth, nuDay, nuHour, nuMinute, nuSecond)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TDlg_SetTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim local As New CDCLocalize(True, False)
        If Not (local Is Nothing) Then
            Me.Text = local.GetDCString("ID_TOOLBAR_SETTIME")
            Me.lbModel.Text = local.GetDCString("ID_LOGLIST_MODEL")
            Me.OK_Button.Text = local.GetDCString("ID_OPTION_OK")
            Me.Cancel_Button.Text = local.GetDCString("ID_OPTION_CANCEL")
            local = Nothing
        End If
    End Sub
End Class
