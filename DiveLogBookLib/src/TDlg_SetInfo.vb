''' <summary>
''' Shows and edits the dive computer's owner texts and its totals. The caller fills the
''' controls and both modes' totals from the device, which stays open while the dialog is shown,
''' and writes the shown mode's totals back after OK.
''' </summary>
Public Class TDlg_SetInfo
    ' Totals of both modes; the mode buttons switch which of them the boxes show.
    Public m_DiveTotalNum As Integer
    Public m_GageTotalNum As Integer
    Public m_DiveTotalTime As Integer
    Public m_GageTotalTime As Integer
    Public m_DiveMaxDepth As Double
    Public m_GageMaxDepth As Double

    Private m_objComm As CDCComm
    Private m_objData As CDCData
    ' Characters the device can show in its owner texts; empty when it did not say.
    Private m_strPossibleText As String = ""

    Public Sub Initialize(ByVal objComm As CDCComm, ByVal objData As CDCData)
        m_objComm = objComm
        m_objData = objData
        m_strPossibleText = ""
        If m_objComm.IsOpened Then
            m_strPossibleText = m_objComm.GetPossibilityUserText(False)
        End If
    End Sub

    Public Sub EnableControls(ByVal bEnable As Boolean)
        mtxName.Enabled = bEnable
        mtxLicenseID.Enabled = bEnable
        mtxUserDefine.Enabled = bEnable
        rbDiveMode.Enabled = bEnable
        rbGageMode.Enabled = bEnable
        txDiveNo.Enabled = bEnable
        txDiveTimehh.Enabled = bEnable
        txDiveTimemm.Enabled = bEnable
        txMaxDepth.Enabled = bEnable
        OK_Button.Enabled = bEnable
    End Sub

    Private Sub rbMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDiveMode.CheckedChanged, rbGageMode.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        If rbGageMode.Checked Then
            ShowTotals(m_GageTotalNum, m_GageTotalTime, m_GageMaxDepth)
        Else
            ShowTotals(m_DiveTotalNum, m_DiveTotalTime, m_DiveMaxDepth)
        End If
    End Sub

    ' The same form as the caller fills in: time in hours and minutes, depth with one decimal.
    Private Sub ShowTotals(ByVal nNum As Integer, ByVal nTime As Integer, ByVal dDepth As Double)
        txDiveNo.Text = nNum.ToString()
        txDiveTimehh.Text = (nTime \ 60).ToString()
        txDiveTimemm.Text = (nTime Mod 60).ToString()
        txMaxDepth.Text = dDepth.ToString("F1")
    End Sub

    ''' <summary>
    ''' Keeps the owner texts to the characters the device can show (the mask already makes letters
    ''' upper case); any other character becomes a blank. This runs on each change because Mono's
    ''' MaskedTextBox raises no KeyPress.
    ''' </summary>
    Private Sub mtxUserText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtxName.TextChanged, mtxLicenseID.TextChanged, mtxUserDefine.TextChanged
        If m_strPossibleText.Length = 0 Then Exit Sub
        Dim mtx As MaskedTextBox = CType(sender, MaskedTextBox)
        Dim chars() As Char = mtx.Text.ToCharArray()
        Dim i As Integer
        For i = 0 To chars.Length - 1
            ' Position 8 is the mask's separator.
            If i <> 8 AndAlso m_strPossibleText.IndexOf(chars(i)) < 0 Then chars(i) = " "c
        Next
        If New String(chars) <> mtx.Text Then
            Dim nPos As Integer = mtx.SelectionStart
            mtx.Text = New String(chars)
            mtx.SelectionStart = nPos
        End If
    End Sub

    ' The caller converts the totals to numbers, so only digits (and the decimal point of the
    ' depth) are taken.
    Private Sub txTotal_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txDiveNo.KeyPress, txDiveTimehh.KeyPress, txDiveTimemm.KeyPress, txMaxDepth.KeyPress
        If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then Exit Sub
        e.Handled = Not (sender Is txMaxDepth AndAlso e.KeyChar.ToString() = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The totals are converted as the caller converts them; while one would not convert (an
        ' empty box, a second decimal point), the dialog stays open.
        Try
            Dim nDiveNo As Integer = txDiveNo.Text
            Dim nDiveTime As UInteger = CType((txDiveTimehh.Text * 60 + txDiveTimemm.Text), UInteger)
            Dim dMaxDepth As Double = CType(txMaxDepth.Text, Double)
        Catch ex As Exception
            Exit Sub
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TDlg_SetInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim local As New CDCLocalize(True, False)
        If Not (local Is Nothing) Then
            With local
                Me.Text = .GetDCString("ID_TOOLBAR_SETINFO")
                lbModel.Text = .GetDCString("ID_LOGLIST_MODEL")
                rbDiveMode.Text = .GetDCString("ID_MODE_DIVE")
                rbGageMode.Text = .GetDCString("ID_MODE_GAGE")
                lbDiveNo.Text = .GetDCString("ID_ENVSET_DIVENUM_G")
                lbDiveTime.Text = .GetDCString("ID_CALCRESULT_DIVETIME")
                lbHour.Text = .GetDCString("ID_ENVSET_HOUR")
                lbMinute.Text = .GetDCString("ID_ENVSET_MINUTE")
                lbMaxDepth.Text = .GetDCString("ID_CALCRESULT_MAXDEPTH")
                OK_Button.Text = .GetDCString("ID_OPTION_OK")
                Cancel_Button.Text = .GetDCString("ID_OPTION_CANCEL")
            End With
            local = Nothing
        End If
    End Sub
End Class
