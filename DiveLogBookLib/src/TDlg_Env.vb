''' <summary>
''' Edits dive-log settings, including a starting dive number and a start time in hours and minutes,
''' with every caption filled from localized strings when the form loads. The three number boxes are
''' checked each time they lose focus, and again in order when OK is clicked. Each failing check
''' clamps an out-of-range value or restores the box's load value, then refocuses and selects the
''' box. The shared flag m_bExitOK ties these together: a failed check clears it, and OK then
''' swallows one click so the user sees the corrected value before the dialog closes.
''' </summary>
Public Class TDlg_Env
    ''' <summary>
    ''' True when OK may close the dialog; a failed check clears it, and OK or any edit of the three
    ''' boxes sets it again.
    ''' </summary>
    Dim m_bExitOK As Boolean
    ''' <summary>
    ''' Values the boxes held at load, used to restore a box whose text does not parse as an
    ''' Integer.
    ''' </summary>
    Dim m_iniDiveNo As Integer
    Dim m_iniDiveTH As Integer
    Dim m_iniDiveTM As Integer

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A Leave check that ran as focus moved to OK has already failed and corrected its box, so
        ' this click only re-arms the flag and leaves the dialog open.
        If Not m_bExitOK Then
            m_bExitOK = True
            Exit Sub
        End If

        ' All three boxes are checked again because a box that never had focus was never checked;
        ' the first failure stops here, so later boxes wait for the next click.
        Call CheckDiveNoValue(sender, e)
        If Not m_bExitOK Then
            m_bExitOK = True
            Exit Sub
        End If

        Call CheckDiveTHValue(sender, e)
        If Not m_bExitOK Then
            m_bExitOK = True
            Exit Sub
        End If

        Call CheckDiveTMValue(sender, e)
        If Not m_bExitOK Then
            m_bExitOK = True
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub TDlg_Env_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        m_bExitOK = True

        ' The Text is converted to Integer implicitly, so the boxes must hold numeric text when
        ' the form loads.
        Me.m_iniDiveNo = DiveNo.Text
        Me.m_iniDiveTH = DiveTH.Text
        Me.m_iniDiveTM = DiveTM.Text


        ' Captions are looked up by key, and controls not listed here keep their designer text.
        Dim objLocalize As New CDCLocalize(True, False)
        If objLocalize Is Nothing Then
            Exit Sub
        End If

        With objLocalize

            Me.Text = .GetDCString("ID_ENVSET_TITLE")

            tbUnit.Text = .GetDCString("ID_ENVSET_UNIT")
            gbDepth.Text = .GetDCString("ID_ENVSET_DEPTH_G")
            rbm.Text = .GetDCString("ID_ENVSET_DEPTH_0")
            rbft.Text = .GetDCString("ID_ENVSET_DEPTH_1")

            gbPressure.Text = .GetDCString("ID_ENVSET_PRESSURE_G")
            rbbar.Text = .GetDCString("ID_ENVSET_PRESSURE_0")
            rbpsi.Text = .GetDCString("ID_ENVSET_PRESSURE_1")

            gbTemp.Text = .GetDCString("ID_ENVSET_TEMP_G")
            rbCentigrade.Text = .GetDCString("ID_ENVSET_TEMP_0")
            rbFahrenheit.Text = .GetDCString("ID_ENVSET_TEMP_1")

            gbCapaCity.Text = .GetDCString("ID_ENVSET_CAPACITY_G")
            rbliter.Text = .GetDCString("ID_ENVSET_CAPACITY_0")
            rbcuft.Text = .GetDCString("ID_ENVSET_CAPACITY_1")

            OK_Button.Text = .GetDCString("ID_ENVSET_OK")
            Cancel_Button.Text = .GetDCString("ID_ENVSET_CANCEL")

            tbOffset.Text = .GetDCString("ID_ENVSET_OFFSET")

            gbDiveNum.Text = .GetDCString("ID_ENVSET_DIVENUM_G")
            lbStartNum.Text = .GetDCString("ID_ENVSET_STARTNUM")
            lbofthem.Text = .GetDCString("ID_ENVSET_STARTNUM_UNIT")

            gbDiveTime.Text = .GetDCString("ID_ENVSET_DIVETIME_G")
            lbStartTime.Text = .GetDCString("ID_ENVSET_STARTTIME")
            lbH.Text = .GetDCString("ID_ENVSET_HOUR")
            Label1.Text = .GetDCString("ID_ENVSET_MINUTE")

            gbWeight.Text = .GetDCString("ID_ENVSET_WEIGHT_G")
            rbkg.Text = .GetDCString("ID_ENVSET_WEIGHT_0")
            rbpound.Text = .GetDCString("ID_ENVSET_WEIGHT_1")

        End With
        objLocalize = Nothing
    End Sub

    ''' <summary>
    ''' An edit after a failed check re-arms OK, so the next click closes the dialog.
    ''' </summary>
    Private Sub Box_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiveNo.TextChanged, DiveTH.TextChanged, DiveTM.TextChanged
        ' Assigning Text inside a check also raises this handler, so each check clears the flag
        ' only after its Text assignment.
        m_bExitOK = True
    End Sub

    ''' <summary>
    ''' Runs on both LostFocus and Leave, so it can run twice when focus leaves; the second run sees
    ''' the already clamped value and changes nothing. For example, 12000 becomes 9999 and -5
    ''' becomes 0, while "abc" or a number beyond Integer range fails TryParse and becomes the load
    ''' value.
    ''' </summary>
    Private Sub CheckDiveNoValue(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiveNo.LostFocus, DiveNo.Leave
        Dim iDiveNo As Integer

        If Integer.TryParse(DiveNo.Text, iDiveNo) Then
            If iDiveNo > 9999 Then
                DiveNo.Text = 9999.ToString
                DiveNo.Focus()
                DiveNo.Select(0, DiveNo.Text.Length)
                ' The flag is cleared after the Text assignment, because the TextChanged raised by
                ' that assignment has just set it to True.
                m_bExitOK = False
            ElseIf iDiveNo < 0 Then
                DiveNo.Text = 0.ToString
                DiveNo.Focus()
                DiveNo.Select(0, DiveNo.Text.Length)
                m_bExitOK = False
            End If
        Else
            DiveNo.Text = m_iniDiveNo.ToString
            DiveNo.Focus()
            DiveNo.Select(0, DiveNo.Text.Length)
            m_bExitOK = False
        End If
    End Sub

    Private Sub CheckDiveTHValue(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiveTH.LostFocus, DiveTH.Leave
        Dim iDiveTH As Integer

        ' Same pattern as the dive number check, with an upper bound of 99999.
        If Integer.TryParse(DiveTH.Text, iDiveTH) Then
            If iDiveTH > 99999 Then
                DiveTH.Text = 99999.ToString
                DiveTH.Focus()
                DiveTH.Select(0, DiveTH.Text.Length)
                m_bExitOK = False
            ElseIf iDiveTH < 0 Then
                DiveTH.Text = 0.ToString
                DiveTH.Focus()
                DiveTH.Select(0, DiveTH.Text.Length)
                m_bExitOK = False
            End If
        Else
            DiveTH.Text = m_iniDiveTH.ToString
            DiveTH.Focus()
            DiveTH.Select(0, DiveTH.Text.Length)
            m_bExitOK = False
        End If
    End Sub

    Private Sub CheckDiveTMValue(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiveTM.LostFocus, DiveTM.Leave
        Dim iDiveTM As Integer

        If Integer.TryParse(DiveTM.Text, iDiveTM) Then
            ' Minutes are held to 0 through 59, so 75 becomes 59.
            If iDiveTM > 59 Then
                DiveTM.Text = 59.ToString
                DiveTM.Focus()
                DiveTM.Select(0, DiveTM.Text.Length)
                m_bExitOK = False
            ElseIf iDiveTM < 0 Then
                DiveTM.Text = 0.ToString
                DiveTM.Focus()
                DiveTM.Select(0, DiveTM.Text.Length)
                m_bExitOK = False
            End If
        Else
            DiveTM.Text = m_iniDiveTM.ToString
            DiveTM.Focus()
            DiveTM.Select(0, DiveTM.Text.Length)
            m_bExitOK = False
        End If
    End Sub


End Class
