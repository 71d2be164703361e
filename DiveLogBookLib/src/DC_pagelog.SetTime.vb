' Lets the user pick a supported dive-computer model and write a date and time to the connected
' device, either typed in or taken from the PC clock. The Set Time menu handler first turns off
' the communication items. It fills the dialog's model list from the plug-in folder and probes the
' first connected device of the current model to decide whether the time controls may be used.
' After the dialog is accepted, a retry loop opens the device, sends the time and records any
' error code in TransferStatus. That status then decides whether the communication items are
' turned back on.
Imports System.Threading
Imports System.Configuration

Imports System.Text
Imports DC_calcLib
Imports DC_commLib
Imports DC_dataLib
Imports DC_typesLib

Partial Public Class DC_pagelog

    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

#End Region

#Region "--- variables ---"


#End Region

    Private Sub tmnSetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnSetTime.Click
        ' These guards return before EnableCommItems(False, True), so a rejected click leaves the
        ' toolbar and menus unchanged.
        If (False = Check_Data_Value()) Then Return
        If (False = mnTool.Enabled) Then Return
        If (m_objComm Is Nothing OrElse m_objData Is Nothing) Then Return

        ' The items come back only when TransferStatus is zero at the end, on the PC-time
        ' rejection path, or when there is no model list.
        Me.EnableCommItems(False, True)

        Dim blnDisabled As Boolean
        Dim arySupportedModel As Array
        Dim allConnectedDev As Array

        Dim strPlugInFolder As String
        blnDisabled = False
        strPlugInFolder = m_objData.PlugInFolder
        ' A Nothing result skips the dialog entirely and goes to the final Else, which re-enables
        ' the communication items.
        arySupportedModel = m_objComm.EnumSupportedModel(strPlugInFolder)
        If (Nothing IsNot arySupportedModel) Then
            Dim nCount As Integer
            Dim strModelName As String
            Dim nModelIndex As Integer
            Dim curModel As CModelInfo
            Dim curProduct As CProduct
            Dim theInfo As CProductInfo
            Dim tmpProduct As CProduct

            TDlg_SetTime.cbModel.Items.Clear()
            ' Nothing entries are skipped, so combo positions can drift from array positions;
            ' later lookups therefore match by name rather than by index.
            For nCount = 0 To arySupportedModel.GetUpperBound(0) Step 1
                If (Nothing IsNot arySupportedModel.GetValue(nCount)) Then
                    TDlg_SetTime.cbModel.Items.Add(arySupportedModel.GetValue(nCount).Name.ToString())
                End If
            Next

            '-- use current model name --
            tmpProduct = m_objData.GetProduct(True)
            ' The saved current product name preselects the combo; tmpProduct is kept so its
            ' CurrentProduct can be updated after a successful write.
            strModelName = tmpProduct.CurrentProduct
            TDlg_SetTime.cbModel.SelectedText = strModelName

            nModelIndex = -1
            For nCount = 0 To arySupportedModel.GetUpperBound(0) Step 1
                ' String.Compare here is case-sensitive, so a stored name differing only in case
                ' leaves nModelIndex at -1.
                If (Nothing IsNot arySupportedModel.GetValue(nCount)) AndAlso (0 = String.Compare(arySupportedModel.GetValue(nCount).Name.ToString(), strModelName)) Then
                    nModelIndex = nCount
                    TDlg_SetTime.cbModel.SelectedItem = strModelName
                    TDlg_SetTime.cbModel.Text = strModelName
                    Exit For
                End If
            Next

            '- time cannot be set until the device answers --
            TDlg_SetTime.ckbPCTime.Enabled = False
            TDlg_SetTime.numYear.Enabled = False
            TDlg_SetTime.nuMonth.Enabled = False
            TDlg_SetTime.nuDay.Enabled = False
            TDlg_SetTime.nuHour.Enabled = False
            TDlg_SetTime.nuMinute.Enabled = False
            TDlg_SetTime.nuSecond.Enabled = False
            TDlg_SetTime.OK_Button.Enabled = False
            ' A current model missing from the list leaves the time controls disabled.
            If (0 <= nModelIndex) Then
                ' Only the probe for the current model happens here; the model finally used is
                ' re-resolved from the dialog's selection after OK.
                curModel = New CModelInfo(arySupportedModel(nModelIndex))
                curProduct = m_objData.GetProduct(True)
                theInfo = curProduct.GetProductInfo(arySupportedModel.GetValue(nModelIndex).Name.ToString(), False)
                '-- enum connected devices --
                allConnectedDev = m_objComm.EnumConnectedDev(curModel, False)
                ' Only the first enumerated device, index 0, is probed; with no device the time
                ' controls stay disabled but the dialog still opens.
                If ((Nothing IsNot allConnectedDev) AndAlso (0 < allConnectedDev.GetLength(0))) Then
                    Dim connDev0 As CConnectedDevInfo
                    connDev0 = New CConnectedDevInfo(allConnectedDev(0))

                    If (True = m_objComm.Open(theInfo, curModel, connDev0, False)) Then
                        '-- get device info --
                        Dim aDeviceInfo As CDeviceInfo
                        aDeviceInfo = m_objComm.GetDeviceInfo(False)
                        ' The controls are enabled only when the device answers with non-Nothing
                        ' info carrying a model name.
                        If ((Nothing IsNot aDeviceInfo) AndAlso (Nothing IsNot aDeviceInfo.ModelName)) Then
                            '- device allow setting Datetime --
                            TDlg_SetTime.ckbPCTime.Enabled = True
                            TDlg_SetTime.numYear.Enabled = True
                            TDlg_SetTime.nuMonth.Enabled = True
                            TDlg_SetTime.nuDay.Enabled = True
                            TDlg_SetTime.nuHour.Enabled = True
                            TDlg_SetTime.nuMinute.Enabled = True
                            TDlg_SetTime.nuSecond.Enabled = True
                            TDlg_SetTime.OK_Button.Enabled = True
                        End If
                        '-- close COM port --
                        If (True = m_objComm.IsOpened) Then
                            m_objComm.Close(False)
                        End If
                    End If
                End If
            End If

            TDlg_SetTime.Initialize(m_objComm, m_objData)
            ' Pending UI messages are processed before the modal dialog takes over the message
            ' loop.
            Application.DoEvents()
            If (Windows.Forms.DialogResult.OK = TDlg_SetTime.ShowDialog()) Then
                Dim nModelIdx As Integer
                Dim bSetByPCTime As Boolean
                Dim nSupportedIdx As Integer
                Dim bRetryDevice As Boolean

                '-- check PC time --
                If (True = TDlg_SetTime.ckbPCTime.Checked) AndAlso (Now < New Date(2008, 1, 1) OrElse Now > New Date(2099, 12, 31)) Then
                    MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_TIME_SETTING_INCORRECT"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' After rejection the items return only if no earlier error is recorded;
                    ' otherwise they stay disabled.
                    If (Transfer_Status.DEVICE_NONE = Me.TransferStatus) Then Application.DoEvents() : Me.EnableCommItems(True, False)
                    Return
                End If
                nModelIdx = -1
                For nSupportedIdx = 0 To arySupportedModel.GetUpperBound(0) Step 1
                    ' The dialog may hold a different model than the one probed. With no match,
                    ' nothing is sent and control falls through to the final status check.
                    If (Nothing IsNot arySupportedModel.GetValue(nSupportedIdx)) AndAlso (0 = String.Compare(arySupportedModel.GetValue(nSupportedIdx).Name.ToString(), CStr(TDlg_SetTime.cbModel.SelectedItem))) Then
                        nModelIdx = nSupportedIdx
                        Exit For
                    End If
                Next
                If (0 <= nModelIdx) Then
                    ' The status button shows the PC-to-device image during the write. The
                    ' DoEvents and the 100 ms sleep give it a chance to paint before the blocking
                    ' device calls.
                    tbbDevStatus.Image = My.Resources.lg_tm_pc2dc
                    tbbDevStatus.Enabled = True
                    Application.DoEvents()
                    Thread.Sleep(100)
                    bRetryDevice = True
                    Dim setModel As CModelInfo
                    Dim setProduct As CProduct
                    Dim setInfo As CProductInfo
                    setModel = New CModelInfo(arySupportedModel(nModelIdx))
                    setProduct = m_objData.GetProduct(True)
                    setInfo = setProduct.GetProductInfo(arySupportedModel.GetValue(nModelIdx).Name.ToString(), False)

                    ' The loop runs again only when no device is found or the port fails to open
                    ' and the user chooses Retry. Any successful open ends it, whatever the
                    ' outcome of the write.
                    Do
                        '-- enum connected devices --
                        allConnectedDev = m_objComm.EnumConnectedDev(setModel, False)
                        If ((Nothing IsNot allConnectedDev) AndAlso (0 < allConnectedDev.GetLength(0))) Then
                            Dim connDev0 As CConnectedDevInfo
                            connDev0 = New CConnectedDevInfo(allConnectedDev(0))

                            If (True = m_objComm.Open(setInfo, setModel, connDev0, False)) Then
                                '-- get device info --
                                Dim aDeviceInfo As CDeviceInfo
                                aDeviceInfo = m_objComm.GetDeviceInfo(False)
                                If (Nothing IsNot aDeviceInfo) Then
                                    ' A non-zero error code from reading device info is stored,
                                    ' and no time is sent.
                                    If (Nothing IsNot aDeviceInfo.lastException) AndAlso (0 <> aDeviceInfo.lastException.ErrorCode) Then
                                        Me.TransferStatus = aDeviceInfo.lastException.ErrorCode
                                    Else
                                        '-- set device time info. --
                                        Dim strTimeInfo As String

                                        strTimeInfo = ""
                                        ' When the PC-clock option is checked, strTimeInfo is not
                                        ' built, and SetDateTimeInfo receives the flag True
                                        ' instead.
                                        bSetByPCTime = TDlg_SetTime.ckbPCTime.Checked

                                        If (False = bSetByPCTime) Then
                                            Trace.WriteLine(TDlg_SetTime.numYear.Value)
                                            ' The numeric controls are formatted as year/month/day
                                            ' hour:minute:second with zero padding; for example,
                                            ' month 3 and hour 9 become 03 and 09.
                                            strTimeInfo = (Convert.ToInt32(TDlg_SetTime.numYear.Value)).ToString("D4")
                                            strTimeInfo = strTimeInfo & "/" & (Convert.ToInt32(TDlg_SetTime.nuMonth.Value)).ToString("D2")
                                            strTimeInfo = strTimeInfo & "/" & (Convert.ToInt32(TDlg_SetTime.nuDay.Value)).ToString("D2")
                                            strTimeInfo = strTimeInfo & " " & (Convert.ToInt32(TDlg_SetTime.nuHour.Value)).ToString("D2")
                                            strTimeInfo = strTimeInfo & ":" & (Convert.ToInt32(TDlg_SetTime.nuMinute.Value)).ToString("D2")
                                            strTimeInfo = strTimeInfo & ":" & (Convert.ToInt32(TDlg_SetTime.nuSecond.Value)).ToString("D2")
                                        End If
                                        m_objComm.SetDateTimeInfo(strTimeInfo, bSetByPCTime)

                                        If (Nothing IsNot m_objComm) Then
                                            ' A non-zero error from the write is stored. Only a
                                            ' clean write saves the chosen model, both into the
                                            ' product and into My.Settings.
                                            If (Nothing IsNot m_objComm.lastException) AndAlso (0 <> m_objComm.lastException.ErrorCode) Then
                                                Me.TransferStatus = m_objComm.lastException.ErrorCode
                                            Else
                                                tmpProduct.CurrentProduct = TDlg_SetTime.cbModel.SelectedItem.ToString()
                                                My.Settings.g_ModelName = tmpProduct.CurrentProduct
                                            End If
                                        End If
                                    End If
                                Else
                                    Me.TransferStatus = m_objComm.lastException.ErrorCode
                                End If

                                '-- close COM port --
                                If (True = m_objComm.IsOpened) Then
                                    ' A failed close records its error only when no earlier error
                                    ' exists, so the first failure is the one kept.
                                    If (False = m_objComm.Close(False) AndAlso Transfer_Status.DEVICE_NONE = Me.TransferStatus) Then
                                        Me.TransferStatus = m_objComm.lastException.ErrorCode
                                    End If
                                End If
                                ' A successful open ends the loop even if an error code was
                                ' recorded above.
                                bRetryDevice = False
                            Else
                                Application.DoEvents()
                                Dim strMsg As New StringBuilder()
                                strMsg.Append(m_strDevOpenErr)
                                ' Cancel ends the loop with TransferStatus unchanged; Retry
                                ' enumerates devices again.
                                If (MsgBox(strMsg.ToString(), vbExclamation + MsgBoxStyle.RetryCancel + MsgBoxStyle.MsgBoxSetForeground, Me.TopLevelControl.Text) = MsgBoxResult.Cancel) Then
                                    bRetryDevice = False
                                End If
                            End If
                        Else
                            Application.DoEvents()

                            Dim strMsg As New StringBuilder()
                            strMsg.Append(m_strDevOpenErr)
                            If (MsgBox(strMsg.ToString(), vbExclamation + MsgBoxStyle.RetryCancel + MsgBoxStyle.MsgBoxSetForeground, Me.TopLevelControl.Text) = MsgBoxResult.Cancel) Then
                                bRetryDevice = False
                            End If
                        End If
                    Loop While (True = bRetryDevice)
                    ' The normal status image is restored only after an error-free run; otherwise
                    ' the transfer image stays visible.
                    If (Transfer_Status.DEVICE_NONE = Me.TransferStatus) Then
                        tbbDevStatus.Image = My.Resources.lg_trn
                    End If
                End If
            End If

            ' On success the communication items are re-enabled. On any recorded error they stay
            ' disabled, and when the toolbar is hidden a click on tbbDevStatus is raised instead.
            If (Transfer_Status.DEVICE_NONE = Me.TransferStatus) Then
                Application.DoEvents()
                EnableCommItems(True, False)
            Else
                If (False = tbToolBar.Visible) Then
                    tbbDevStatus.PerformClick()
                End If
                Return
            End If
        Else
            ' Reached only when EnumSupportedModel returns Nothing; the items disabled at the
            ' start are restored.
            EnableCommItems(True, False)
        End If

    End Sub

End Class
