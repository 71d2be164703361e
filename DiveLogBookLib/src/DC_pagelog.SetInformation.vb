' Reads personal data and dive totals from a connected dive computer, lets the user edit them in
' the TDlg_SetInfo dialog, and writes them back to the device. Control runs through two device
' sessions: a read pass for the model stored in the database, then, only if the dialog returns OK,
' a write pass for the model picked in the dialog's combo box. The connection opened for reading
' stays open while the dialog is shown and is closed before the write pass opens it again. Errors
' from either pass go into TransferStatus, which decides at the end whether the status button is
' clicked or the comm items are enabled again.
Imports System.Text
Imports DC_calcLib
Imports DC_commLib
Imports DC_dataLib
Imports DC_typesLib

Partial Public Class DC_pagelog
    Inherits System.Windows.Forms.UserControl

#Region "変数定義"

#End Region

    ''' <summary>
    ''' Handles the set-information menu command; blnErr ends up True when the read pass fails or is
    ''' cancelled, and the dialog's controls are then disabled.
    ''' </summary>
    Private Sub tmnSetInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnSetInformation.Click
        Dim blnErr As Boolean = False
        Dim objDevInfo As CDeviceInfo = Nothing

        ' Exits early, before any device access and without disposing the dialog.
        If Not Check_Data_Value() Then
            Exit Sub
        End If

        If mnTool.Enabled = False Then Exit Sub

        If Not (m_objComm Is Nothing) AndAlso Not (m_objData Is Nothing) Then

            ' Called with (False, True) before any device access; the matching call with (True,
            ' False) happens only when no transfer error is recorded.
            EnableCommItems(False, True)

            '対応する機種リストの取得ために、プラグインデータの格納先をコミュニケーションDLLに与える
            Dim strPluginDir As String = m_objData.PlugInFolder
            ' The plugin folder is passed so the communication library can list the models it
            ' supports; the list may contain Nothing entries, which every loop below skips.
            Dim objList As [Array] = m_objComm.EnumSupportedModel(strPluginDir)

            Dim strModelName As String  '機種名
            Dim nModelNum As Integer
            Dim n As Integer
            Dim i As Integer
            Dim blnRet As Boolean
            Dim objModelInfo As CModelInfo
            Dim objProductInfo As CProductInfo
            Dim objProduct2 As CProduct
            Dim objCDI As CConnectedDevInfo
            Dim objCDIs As [Array]

            ' With no model list, both device passes are skipped, blnErr stays False and the
            ' dialog is shown enabled with no device data.
            If Not (objList Is Nothing) Then
                '機種コンボボックスにモデル一覧を入れる
                TDlg_SetInfo.cbModel.Items.Clear()
                For n = 0 To objList.GetUpperBound(0)
                    If Not (objList.GetValue(n) Is Nothing) Then
                        TDlg_SetInfo.cbModel.Items.Add(objList.GetValue(n).Name.ToString())
                    End If
                Next n

                '機種コンボボックスで選択されている機種を取得する （データベースファイルの 情報設定/ 機種 より）
                Dim objProduct As CProduct = m_objData.GetProduct(True)
                strModelName = objProduct.CurrentProduct

                ' SelectedText is set even when the stored model is absent from the list; the
                ' selected item is set only when the loop below finds a match.
                TDlg_SetInfo.cbModel.SelectedText = strModelName

                ' nModelNum stays -1 when the stored product name matches no supported model, and
                ' then no read is attempted.
                nModelNum = -1
                For i = 0 To objList.GetUpperBound(0)
                    ' String.Compare is case-sensitive here, so "ABC" and "abc" do not match.
                    If Not (objList.GetValue(i) Is Nothing) AndAlso String.Compare(objList.GetValue(i).Name.ToString(), strModelName) = 0 Then
                        nModelNum = i
                        TDlg_SetInfo.cbModel.SelectedItem = strModelName
                        TDlg_SetInfo.cbModel.Text = strModelName
                        Exit For
                    End If
                Next

                If nModelNum > -1 Then

                    'Open connected Devices
                    tbbDevStatus.Image = My.Resources.lg_tm_dc2pc
                    tbbDevStatus.Enabled = True
                    ' DoEvents lets the status button repaint with the PC-to-device read icon
                    ' before the blocking device calls start.
                    Application.DoEvents()

                    System.Threading.Thread.Sleep(100)

                    blnRet = True

                    objModelInfo = New CModelInfo(objList(nModelNum))
                    objProduct2 = m_objData.GetProduct(True)
                    objProductInfo = objProduct2.GetProductInfo(objList.GetValue(nModelNum).Name.ToString(), False)
                    ' Without product info for the model the device is never opened and the dialog
                    ' controls are disabled.
                    If Not (objProductInfo Is Nothing) Then
                        ' Retries until the device opens or the user chooses Cancel in the error
                        ' box; any other button leaves blnRet True and enumerates again.
                        Do
                            objCDIs = m_objComm.EnumConnectedDev(objModelInfo, False)
                            If Not (objCDIs Is Nothing) AndAlso (objCDIs.GetLength(0) > 0) Then
                                ' Only the first connected device found is used.
                                objCDI = New CConnectedDevInfo(objCDIs(0))

                                If m_objComm.Open(objProductInfo, objModelInfo, objCDI, False) = True Then
                                    objDevInfo = m_objComm.GetDeviceInfo(False)
                                    If Not (objDevInfo Is Nothing) Then

                                        ' The communication object's error is checked before the
                                        ' device info's own error; a nonzero code in either skips
                                        ' filling the dialog.
                                        If Not (m_objComm.lastException Is Nothing) AndAlso (m_objComm.lastException.ErrorCode <> 0) Then
                                            blnErr = True
                                        Else
                                            If Not (objDevInfo.lastException Is Nothing) AndAlso (objDevInfo.lastException.ErrorCode <> 0) Then
                                                blnErr = True
                                            Else

                                                'Initialize the base information
                                                If objDevInfo.Name.Length > 8 Then
                                                    TDlg_SetInfo.mtxName.Text = objDevInfo.Name.Insert(8, " ")
                                                End If

                                                If objDevInfo.LicenseID.Length > 8 Then
                                                    TDlg_SetInfo.mtxLicenseID.Text = objDevInfo.LicenseID.Insert(8, " ")
                                                End If

                                                If objDevInfo.UserDefine.Length > 8 Then
                                                    TDlg_SetInfo.mtxUserDefine.Text = objDevInfo.UserDefine.Insert(8, " ")
                                                End If

                                                ' Dive mode is checked here, so the dive totals, not
                                                ' the gauge totals, are shown in the text boxes.
                                                TDlg_SetInfo.rbDiveMode.Checked = True
                                                TDlg_SetInfo.rbGageMode.Checked = False

                                                If (TDlg_SetInfo.rbDiveMode.Checked = True) Then
                                                    TDlg_SetInfo.txDiveNo.Text = objDevInfo.TotalDiveNumber.ToString()
                                                    ' Total time is held in minutes and split into hours
                                                    ' and minutes, e.g. 135 becomes hh "2" and mm "15".
                                                    TDlg_SetInfo.txDiveTimehh.Text = CInt((objDevInfo.TotalDiveTime - (objDevInfo.TotalDiveTime Mod 60)) / 60).ToString()
                                                    TDlg_SetInfo.txDiveTimemm.Text = CInt(objDevInfo.TotalDiveTime Mod 60).ToString()
                                                    TDlg_SetInfo.txMaxDepth.Text = objDevInfo.MaxDepth.ToString("F1")
                                                Else
                                                    TDlg_SetInfo.txDiveNo.Text = objDevInfo.TotalDiveNumberForGuage.ToString()
                                                    TDlg_SetInfo.txDiveTimehh.Text = CInt((objDevInfo.TotalDiveTimeForGuage - (objDevInfo.TotalDiveTimeForGuage Mod 60)) / 60).ToString()
                                                    TDlg_SetInfo.txDiveTimemm.Text = CInt(objDevInfo.TotalDiveTimeForGuage Mod 60).ToString()
                                                    TDlg_SetInfo.txMaxDepth.Text = objDevInfo.MaxDepthForGuage.ToString("F1")
                                                End If

                                                ' Both the dive and gauge totals are copied into the
                                                ' dialog's fields regardless of which mode is
                                                ' displayed.
                                                TDlg_SetInfo.m_DiveTotalNum = objDevInfo.TotalDiveNumber
                                                TDlg_SetInfo.m_GageTotalNum = objDevInfo.TotalDiveNumberForGuage
                                                TDlg_SetInfo.m_DiveTotalTime = CInt(objDevInfo.TotalDiveTime)
                                                TDlg_SetInfo.m_GageTotalTime = CInt(objDevInfo.TotalDiveTimeForGuage)
                                                TDlg_SetInfo.m_DiveMaxDepth = objDevInfo.MaxDepth
                                                TDlg_SetInfo.m_GageMaxDepth = objDevInfo.MaxDepthForGuage
                                            End If
                                        End If
                                    Else
                                        blnErr = True
                                    End If
                                    ' Any result after a successful open ends the loop, whether or
                                    ' not the device info was usable.
                                    blnRet = False
                                Else
                                    System.Windows.Forms.Application.DoEvents()
                                    Dim sbMsg As StringBuilder = New StringBuilder()
                                    sbMsg.Append(m_strDevOpenErr)

                                    ' Only a Cancel answer stops retrying and marks the read as
                                    ' failed.
                                    If vbCancel = MsgBox(sbMsg.ToString(), vbCritical + vbYesNo + vbOKCancel + vbQuestion + vbMsgBoxSetForeground, Me.TopLevelControl.Text) Then
                                        blnRet = False
                                        blnErr = True
                                    End If
                                End If
                            Else
                                System.Windows.Forms.Application.DoEvents()
                                Dim sbMsg As StringBuilder = New StringBuilder()
                                sbMsg.Append(m_strDevOpenErr)

                                If vbCancel = MsgBox(sbMsg.ToString(), vbCritical + vbYesNo + vbOKCancel + vbQuestion + vbMsgBoxSetForeground, Me.TopLevelControl.Text) Then
                                    blnRet = False
                                    blnErr = True
                                End If
                            End If
                        Loop While (blnRet)
                    Else
                        blnErr = True
                    End If

                    ' The idle icon is restored only when no transfer error has been recorded.
                    If Transfer_Status.DEVICE_NONE = TransferStatus Then
                        tbbDevStatus.Image = My.Resources.lg_trn
                    End If
                End If
            End If

            ' The dialog fields are filled before Initialize is called and before the controls are
            ' enabled or disabled.
            TDlg_SetInfo.Initialize(m_objComm, m_objData)

            TDlg_SetInfo.EnableControls(Not blnErr)
            If Not (objDevInfo Is Nothing) Then
                If (objDevInfo.ModelName Is Nothing) Then
                    ' Device info without a model name leaves the dialog viewable but with OK
                    ' disabled.
                    TDlg_SetInfo.OK_Button.Enabled = False
                End If
            End If

            System.Windows.Forms.Application.DoEvents()

            If TDlg_SetInfo.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The connection left open by the read pass is closed before writing; a Close
                ' failure overwrites TransferStatus only if no earlier error is recorded, so the
                ' first error is kept.
                If (m_objComm.IsOpened) Then
                    System.Windows.Forms.Application.DoEvents()
                    If Not m_objComm.Close(False) AndAlso (Transfer_Status.DEVICE_NONE = TransferStatus) Then
                        TransferStatus = m_objComm.lastException.ErrorCode
                    End If
                End If

                Dim nSelectedModel As Integer = -1

                If Not (objList Is Nothing) Then
                    For i = 0 To objList.GetUpperBound(0)
                        ' The model is looked up again from the dialog's selection, so a different
                        ' model chosen by the user is the one written to.
                        If Not (objList.GetValue(i) Is Nothing) AndAlso String.Compare(objList.GetValue(i).Name.ToString(), CStr(TDlg_SetInfo.cbModel.SelectedItem)) = 0 Then
                            nSelectedModel = i
                            Exit For
                        End If
                    Next
                End If

                If (nSelectedModel > -1) Then

                    'Open connected Devices
                    tbbDevStatus.Image = My.Resources.lg_tm_pc2dc
                    tbbDevStatus.Enabled = True
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(100)
                    ' The write loop repeats the read pass's retry pattern, but a Cancel here
                    ' stops without setting blnErr.
                    blnRet = True

                    objModelInfo = New CModelInfo(objList(nSelectedModel))
                    objProduct2 = m_objData.GetProduct(True)
                    objProductInfo = objProduct2.GetProductInfo(objList.GetValue(nSelectedModel).Name.ToString(), False)

                    Do
                        objCDIs = m_objComm.EnumConnectedDev(objModelInfo, False)
                        If Not (objCDIs Is Nothing) AndAlso (objCDIs.GetLength(0) > 0) Then
                            objCDI = New CConnectedDevInfo(objCDIs(0))

                            If m_objComm.Open(objProductInfo, objModelInfo, objCDI, False) = True Then
                                objDevInfo = m_objComm.GetDeviceInfo(False)
                                If objDevInfo IsNot Nothing Then
                                    If Not (objDevInfo.lastException Is Nothing) AndAlso (objDevInfo.lastException.ErrorCode <> 0) Then
                                        TransferStatus = objDevInfo.lastException.ErrorCode
                                        ' A device error skips the write and jumps straight to
                                        ' closing the connection.
                                        GoTo CloseComm
                                    End If

                                    ' Padding to 17 characters keeps the Substring calls in range
                                    ' for short text; the character at index 8, the space inserted
                                    ' when reading, is dropped, e.g. "ABCDEFGH IJ" becomes
                                    ' "ABCDEFGH" plus "IJ" padded with six spaces to 16
                                    ' characters.
                                    Dim tmpID As String = TDlg_SetInfo.mtxLicenseID.Text.PadRight(17)
                                    Dim tmpName As String = TDlg_SetInfo.mtxName.Text.PadRight(17)
                                    Dim tmpUserDef As String = TDlg_SetInfo.mtxUserDefine.Text.PadRight(17)

                                    objDevInfo.LicenseID = tmpID.Substring(0, 8) & tmpID.Substring(9, 8)
                                    objDevInfo.Name = tmpName.Substring(0, 8) & tmpName.Substring(9, 8)
                                    objDevInfo.UserDefine = tmpUserDef.Substring(0, 8) & tmpUserDef.Substring(9, 8)

                                    If TDlg_SetInfo.rbDiveMode.Checked Then
                                        ' The text is converted implicitly; non-numeric input
                                        ' raises InvalidCastException, which this method does not
                                        ' catch.
                                        objDevInfo.TotalDiveNumber = TDlg_SetInfo.txDiveNo.Text
                                        ' The hour text times 60 plus the minute text is added
                                        ' numerically, e.g. "2" and "15" give 135 minutes.
                                        objDevInfo.TotalDiveTime = CType((TDlg_SetInfo.txDiveTimehh.Text * 60 + TDlg_SetInfo.txDiveTimemm.Text), UInteger)
                                        objDevInfo.MaxDepth = CType(TDlg_SetInfo.txMaxDepth.Text, Double)
                                    Else
                                        objDevInfo.TotalDiveNumberForGuage = TDlg_SetInfo.txDiveNo.Text
                                        objDevInfo.TotalDiveTimeForGuage = CType((TDlg_SetInfo.txDiveTimehh.Text * 60 + TDlg_SetInfo.txDiveTimemm.Text), UInteger)
                                        objDevInfo.MaxDepthForGuage = CType(TDlg_SetInfo.txMaxDepth.Text, Double)
                                    End If

                                    ' Success is judged afterwards from lastException, not from a
                                    ' return value.
                                    m_objComm.SetDeviceInfo(objDevInfo, False)

                                    If Not (m_objComm Is Nothing) Then
                                        If Not (m_objComm.lastException Is Nothing) AndAlso (m_objComm.lastException.ErrorCode <> 0) Then
                                            TransferStatus = m_objComm.lastException.ErrorCode
                                        Else
                                            ' The selected model is stored as the current product
                                            ' and in the application settings only when the write
                                            ' reports no error.
                                            objProduct2.CurrentProduct = TDlg_SetInfo.cbModel.SelectedItem.ToString()
                                            My.Settings.g_ModelName = objProduct2.CurrentProduct
                                        End If
                                    End If
                                Else
                                    ' Reached when GetDeviceInfo returns Nothing; the
                                    ' communication object's error code is recorded.
                                    TransferStatus = m_objComm.lastException.ErrorCode
                                    GoTo CloseComm
                                End If
CloseComm:
                                ' Every path through an opened device ends here, so the connection
                                ' is closed before the loop exits.
                                If m_objComm.IsOpened Then
                                    If Not m_objComm.Close(False) AndAlso (Transfer_Status.DEVICE_NONE = TransferStatus) Then
                                        TransferStatus = m_objComm.lastException.ErrorCode
                                    End If
                                End If
                                blnRet = False
                            Else
                                System.Windows.Forms.Application.DoEvents()
                                Dim sbMsg As StringBuilder = New StringBuilder()
                                sbMsg.Append(m_strDevOpenErr)
                                ' Only a Cancel answer stops retrying the write.
                                If vbCancel = MsgBox(sbMsg.ToString(), vbCritical + vbYesNo + vbOKCancel + vbQuestion + vbMsgBoxSetForeground, Me.TopLevelControl.Text) Then
                                    blnRet = False
                                End If
                            End If
                        Else
                            System.Windows.Forms.Application.DoEvents()
                            Dim sbMsg As StringBuilder = New StringBuilder()
                            sbMsg.Append(m_strDevOpenErr)

                            If vbCancel = MsgBox(sbMsg.ToString(), vbCritical + vbYesNo + vbOKCancel + vbQuestion + vbMsgBoxSetForeground, Me.TopLevelControl.Text) Then
                                blnRet = False
                            End If
                        End If
                    Loop While (blnRet)

                    If Transfer_Status.DEVICE_NONE = TransferStatus Then
                        tbbDevStatus.Image = My.Resources.lg_trn
                    End If
                End If
            Else
                ' When the dialog is cancelled, the connection from the read pass is closed and
                ' nothing is written.
                If (m_objComm.IsOpened) Then
                    System.Windows.Forms.Application.DoEvents()
                    If Not m_objComm.Close(False) AndAlso (Transfer_Status.DEVICE_NONE = TransferStatus) Then
                        TransferStatus = m_objComm.lastException.ErrorCode
                    End If
                End If
            End If

            ' With an error recorded, the status button is clicked only while the toolbar is
            ' hidden, and the comm items are not enabled again.
            If Transfer_Status.DEVICE_NONE <> TransferStatus Then
                If Not tbToolBar.Visible Then tbbDevStatus.PerformClick()
            Else
                System.Windows.Forms.Application.DoEvents()
                EnableCommItems(True, False)
            End If
        End If

        ' Runs even when the communication or data object is missing, as long as both early checks
        ' passed.
        If Not (TDlg_SetInfo.IsDisposed) Then
            TDlg_SetInfo.Dispose()
        End If
    End Sub
End Class
