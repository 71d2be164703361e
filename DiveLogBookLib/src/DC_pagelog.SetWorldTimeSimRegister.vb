' Handles three tool-menu commands of the dive log page: world-time setup on a connected dive
' computer, the dive simulation dialog, and the registration lists dialog. The world-time command
' fills the dialog's combo boxes from the supported models and the custom world-time list. It then
' opens the device once to read its current settings into the dialog and shows the dialog. If the
' user confirms, it opens the device again and writes the edited values back. The shared
' TransferStatus field carries the first device error code. While it equals DEVICE_NONE, the
' dialog is shown, the idle icon is restored and the comm items are re-enabled at the end.
Imports System.Resources
Imports System.Threading
Imports DC_calcLib
Imports DC_commLib
Imports DC_dataLib
Imports DC_typesLib
Imports System.Text
Imports System.Drawing
Imports System.Drawing.Bitmap

Partial Public Class DC_pagelog
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs two device sessions, a read pass before the dialog and a write pass after it. Each
    ''' session sits in a retry loop driven by a Retry/Cancel message box.
    ''' </summary>
    Private Sub tmnSetWorldTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnSetWorldTime.Click
        Dim i, j, w As Integer
        Dim objModel As Array
        Dim strWorldTime As String
        Dim nChangedModelIndex As Integer

        ' Both guards return before the dialog disposal at the end of the method, so an early exit
        ' leaves TDlg_SetWorldTime undisposed.
        If Check_Data_Value() = False Then Exit Sub
        If mnTool.Enabled = False Then Exit Sub
        ' Without a comm object or a data object, every step is skipped except the disposal of the
        ' dialog.
        If Not (m_objComm Is Nothing) AndAlso Not (m_objData Is Nothing) Then
            ' Comm items stay disabled for the whole command and are turned back on near the end
            ' only when TransferStatus is still DEVICE_NONE.
            EnableCommItems(False, True)
            Dim bResult As Boolean
            bResult = False

            Dim strPlugInPath As String
            Dim strModel As String
            Dim objWTList As CCustomWorldTimes
            Dim nCnt, nIdx As Integer
            Dim objProduct As CProduct

            '[Send Model data to combo box]
            strPlugInPath = m_objData.PlugInFolder
            ' Entries of the returned array can be Nothing and are skipped here. Combo positions
            ' therefore need not match array positions, which is why later lookups match models by
            ' name.
            objModel = m_objComm.EnumSupportedModel(strPlugInPath)
            If Not (objModel Is Nothing) Then
                TDlg_SetWorldTime.cbModel.Items.Clear()
                For i = 0 To objModel.GetUpperBound(0)
                    If Not objModel.GetValue(i) Is Nothing Then
                        TDlg_SetWorldTime.cbModel.Items.Add(objModel.GetValue(i).Name.ToString)
                    End If
                Next i

                objProduct = m_objData.GetProduct(True)
                strModel = objProduct.CurrentProduct
                TDlg_SetWorldTime.cbModel.SelectedText = strModel
                ' Stays -1 when the current product name matches no supported model. The device
                ' read is then skipped, but the dialog is still shown afterwards.
                nChangedModelIndex = -1
                For i = 0 To objModel.GetUpperBound(0)
                    ' String.Compare with no options is case-sensitive, so the product name must
                    ' match the model name exactly.
                    If Not objModel.GetValue(i) Is Nothing AndAlso String.Compare(objModel.GetValue(i).Name.ToString, strModel) = 0 Then
                        nChangedModelIndex = i
                        TDlg_SetWorldTime.cbModel.SelectedItem = strModel
                        TDlg_SetWorldTime.cbModel.Text = strModel
                        Exit For
                    End If
                Next i
                TDlg_SetWorldTime.cbWTime1.Items.Clear()
                TDlg_SetWorldTime.cbWTime2.Items.Clear()
                TDlg_SetWorldTime.cbWTime3.Items.Clear()
                strWorldTime = ""
                ' All three city combos receive the same custom world-time names. The third out
                ' value of GetAt is written into j and not used.
                objWTList = m_objData.GetCustomWorldTimes()
                If Not (objWTList Is Nothing) Then
                    nCnt = objWTList.Count
                    For nIdx = 0 To nCnt - 1
                        If objWTList.GetAt(nIdx, strWorldTime, j) Then
                            TDlg_SetWorldTime.cbWTime1.Items.Add(strWorldTime)
                            TDlg_SetWorldTime.cbWTime2.Items.Add(strWorldTime)
                            TDlg_SetWorldTime.cbWTime3.Items.Add(strWorldTime)
                        End If
                    Next nIdx
                    TDlg_SetWorldTime.cbWTime1.SelectedItem = 0
                    TDlg_SetWorldTime.cbWTime1.Text = ""
                    TDlg_SetWorldTime.cbWTime2.SelectedItem = 0
                    TDlg_SetWorldTime.cbWTime2.Text = ""
                    TDlg_SetWorldTime.cbWTime3.SelectedItem = 0
                    TDlg_SetWorldTime.cbWTime3.Text = ""
                End If
                TDlg_SetWorldTime.cbTime1Min.Items.Clear()
                TDlg_SetWorldTime.cbTime2Min.Items.Clear()
                TDlg_SetWorldTime.cbTime3Min.Items.Clear()
                ' Each minute combo offers only "0" at index 0 and "30" at index 1. The For i = 0
                ' To 1 loops that read device minutes depend on exactly these two entries.
                TDlg_SetWorldTime.cbTime1Min.Items.Add("0") : TDlg_SetWorldTime.cbTime1Min.Items.Add("30")
                TDlg_SetWorldTime.cbTime2Min.Items.Add("0") : TDlg_SetWorldTime.cbTime2Min.Items.Add("30")
                TDlg_SetWorldTime.cbTime3Min.Items.Add("0") : TDlg_SetWorldTime.cbTime3Min.Items.Add("30")
                TDlg_SetWorldTime.cbTime1Min.SelectedItem = 0
                TDlg_SetWorldTime.cbTime1Min.Text = ""
                TDlg_SetWorldTime.cbTime2Min.SelectedItem = 0
                TDlg_SetWorldTime.cbTime2Min.Text = ""
                TDlg_SetWorldTime.cbTime3Min.SelectedItem = 0
                TDlg_SetWorldTime.cbTime3Min.Text = ""

                If nChangedModelIndex > -1 Then
                    ' Shows the device-to-PC icon. DoEvents plus the 100 ms sleep give the toolbar
                    ' a chance to repaint before the blocking comm calls start.
                    tbbDevStatus.Image = My.Resources.lg_tm_dc2pc
                    tbbDevStatus.Enabled = True

                    Application.DoEvents()
                    Thread.Sleep(100)

                    '[Send information to Dialog]
                    Dim bOpenDev As Boolean 'Code add 071116
                    bOpenDev = True
                    Dim objNewModel As CModelInfo
                    Dim objCurrProduct As CProduct
                    Dim objNewProduct As CProductInfo

                    ' The chosen model entry is found by the index matched by name above. The
                    ' product info is looked up by the same model name.
                    objNewModel = New CModelInfo(objModel(nChangedModelIndex))
                    objCurrProduct = m_objData.GetProduct(True)
                    objNewProduct = objCurrProduct.GetProductInfo(objModel.GetValue(nChangedModelIndex).Name.ToString, False)
                    ' bOpenDev stays True only when opening fails and the user picks Retry. A
                    ' successful open, or Cancel, ends the loop.
                    Do
                        Dim objConnectedDev As Array
                        Dim objConnectedDevInfo As CConnectedDevInfo
                        Dim objDeviceInfo As CDeviceInfo

                        ' Only the first connected device of the enumerated array is used.
                        objConnectedDev = m_objComm.EnumConnectedDev(objNewModel, False)

                        If Not (objConnectedDev Is Nothing) AndAlso (objConnectedDev.GetLength(0) > 0) Then
                            objConnectedDevInfo = New CConnectedDevInfo(objConnectedDev(0))
                            If m_objComm.Open(objNewProduct, objNewModel, objConnectedDevInfo, False) Then
                                '[Get information from dialog]
                                objDeviceInfo = m_objComm.GetDeviceInfo(False)

                                If Not (objDeviceInfo Is Nothing) Then
                                    ' Either error jumps past the dialog filling to the close step
                                    ' below, so the opened device is still closed.
                                    If Not (m_objComm.lastException Is Nothing) AndAlso (m_objComm.lastException.ErrorCode <> 0) Then GoTo ExitThisOpenBlock
                                    If Not (objDeviceInfo.lastException Is Nothing) AndAlso (objDeviceInfo.lastException.ErrorCode <> 0) Then GoTo ExitThisOpenBlock


                                    ' After each search the combo Text is set from the device's
                                    ' name with leading spaces trimmed. A city name that is not in
                                    ' the custom list is therefore still displayed.
                                    If Not (objWTList Is Nothing) Then
                                        nCnt = objWTList.Count
                                        For nIdx = 0 To nCnt - 1
                                            If String.Compare(TDlg_SetWorldTime.cbWTime1.Items(nIdx), objDeviceInfo.WName1.ToString) = 0 Then
                                                TDlg_SetWorldTime.cbWTime1.SelectedItem = nIdx
                                                Exit For
                                            End If
                                        Next nIdx
                                        TDlg_SetWorldTime.cbWTime1.Text = objDeviceInfo.WName1.TrimStart

                                        For nIdx = 0 To nCnt - 1
                                            If String.Compare(TDlg_SetWorldTime.cbWTime1.Items(nIdx), objDeviceInfo.WName2.ToString) = 0 Then
                                                TDlg_SetWorldTime.cbWTime2.SelectedItem = nIdx
                                                Exit For
                                            End If
                                        Next nIdx
                                        TDlg_SetWorldTime.cbWTime2.Text = objDeviceInfo.WName2.TrimStart
                                        For nIdx = 0 To nCnt - 1
                                            If String.Compare(TDlg_SetWorldTime.cbWTime1.Items(nIdx), objDeviceInfo.WName3.ToString) = 0 Then
                                                TDlg_SetWorldTime.cbWTime3.SelectedItem = nIdx
                                                Exit For
                                            End If
                                        Next nIdx
                                        TDlg_SetWorldTime.cbWTime3.Text = objDeviceInfo.WName3.TrimStart
                                    End If

                                    ' NumericUpDown raises an exception when Value is set outside
                                    ' its Minimum–Maximum range. Device hour offsets must fit the
                                    ' ranges configured on these controls.
                                    TDlg_SetWorldTime.nuTime1.Value = objDeviceInfo.WTimeDifference1
                                    TDlg_SetWorldTime.nuTime2.Value = objDeviceInfo.WTimeDifference2
                                    TDlg_SetWorldTime.nuTime3.Value = objDeviceInfo.WTimeDifference3

                                    For i = 0 To 1
                                        ' Minutes are matched by absolute value because the hour
                                        ' field carries the sign. For example, a device value of
                                        ' -30 becomes "30" and selects index 1. A value such as 15
                                        ' matches nothing and leaves the box empty.
                                        If String.Compare(TDlg_SetWorldTime.cbTime1Min.Items(i), Math.Abs(objDeviceInfo.WTimeDifference1MIN).ToString) = 0 Then
                                            TDlg_SetWorldTime.cbTime1Min.SelectedItem = i
                                            TDlg_SetWorldTime.cbTime1Min.Text = TDlg_SetWorldTime.cbTime1Min.Items(i)
                                            Exit For
                                        End If
                                    Next i

                                    For i = 0 To 1
                                        If String.Compare(TDlg_SetWorldTime.cbTime2Min.Items(i), Math.Abs(objDeviceInfo.WTimeDifference2MIN).ToString) = 0 Then
                                            TDlg_SetWorldTime.cbTime2Min.SelectedItem = i
                                            TDlg_SetWorldTime.cbTime2Min.Text = TDlg_SetWorldTime.cbTime2Min.Items(i)
                                            Exit For
                                        End If
                                    Next i
                                    For i = 0 To 1
                                        If String.Compare(TDlg_SetWorldTime.cbTime3Min.Items(i), Math.Abs(objDeviceInfo.WTimeDifference3MIN).ToString) = 0 Then
                                            TDlg_SetWorldTime.cbTime3Min.SelectedItem = i
                                            TDlg_SetWorldTime.cbTime3Min.Text = TDlg_SetWorldTime.cbTime3Min.Items(i)
                                            Exit For
                                        End If
                                    Next i
                                    ' BeginUpdate and EndUpdate suppress repainting while the list
                                    ' of world times is rebuilt.
                                    TDlg_SetWorldTime.lvWorldTime.BeginUpdate()
                                    TDlg_SetWorldTime.lvWorldTime.Items.Clear()

                                    If Not (m_objLocalize Is Nothing) Then
                                        ' ListView.Clear also removes the columns, so they are
                                        ' added again with localized headers. Without a localizer
                                        ' only the items are cleared and any earlier columns
                                        ' remain.
                                        TDlg_SetWorldTime.lvWorldTime.Clear()

                                        TDlg_SetWorldTime.lvWorldTime.View = View.Details
                                        TDlg_SetWorldTime.lvWorldTime.Columns.Add(m_objLocalize.GetDCString("ID_WTLIST_NO"), 50)
                                        TDlg_SetWorldTime.lvWorldTime.Columns.Add(m_objLocalize.GetDCString("ID_WTLIST_CITY"), 120)
                                        TDlg_SetWorldTime.lvWorldTime.Columns.Add(m_objLocalize.GetDCString("ID_WTLIST_DIF"), 120)
                                    End If

                                    strWorldTime = ""
                                    Dim objWTimes As CWorldTimes
                                    ' The device's world-time table fills the list view with one
                                    ' row per entry: a 1-based number, the city, and the
                                    ' difference w.
                                    objWTimes = m_objComm.GetWorldTimes(True)

                                    Dim nWTList As Integer
                                    If Not (objWTimes Is Nothing) Then
                                        Dim objItem As ListViewItem
                                        nWTList = objWTimes.Count
                                        For nIdx = 0 To nWTList - 1
                                            objItem = New ListViewItem((nIdx + 1).ToString)
                                            ' Pre-selects the first row so the dialog opens with
                                            ' an entry highlighted.
                                            If nIdx = 0 Then objItem.Selected = True
                                            ' Rows whose GetAt fails are skipped, but numbering
                                            ' still follows nIdx. If entry 2 fails, the rows read
                                            ' 1, 3, 4.
                                            If objWTimes.GetAt(nIdx, strWorldTime, w) Then
                                                objItem.SubItems.Add(strWorldTime)
                                                objItem.SubItems.Add(w)
                                                TDlg_SetWorldTime.lvWorldTime.Items.Add(objItem)
                                            End If
                                        Next
                                    End If
                                    TDlg_SetWorldTime.lvWorldTime.EndUpdate()
                                    TDlg_SetWorldTime.UpdateControlsStyle()
                                    '[Get close blocks]
ExitThisOpenBlock:
                                End If

                                ' Closes the device whenever it is open, including after the error
                                ' jump. In this read pass a failed close records nothing.
                                If m_objComm.IsOpened Then
                                    If Not m_objComm.Close(False) AndAlso Transfer_Status.DEVICE_NONE = TransferStatus Then
                                    End If
                                End If
                                ' Any successful open ends the retry loop, whether or not the
                                ' device info could be read.
                                bOpenDev = False
                            Else
                                '[Handles connection failed.]
                                Application.DoEvents()
                                Dim strOpenErr As New StringBuilder
                                strOpenErr.Append(m_strDevOpenErr)
                                ' Retry repeats device enumeration and opening from the start of
                                ' the loop. Cancel stops the read pass, and the dialog is then
                                ' shown with the defaults filled in above.
                                If MsgBox(strOpenErr.ToString, MsgBoxStyle.RetryCancel _
                                          Or MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, _
                                          Me.TopLevelControl.Text) = MsgBoxResult.Cancel Then
                                    bOpenDev = False : bResult = True
                                    '[Handles connection failed finished.]
                                End If
                            End If
                        Else
                            '[Handles connection failed.]
                            Application.DoEvents()
                            Dim strOpenErr As New StringBuilder
                            strOpenErr.Append(m_strDevOpenErr)
                            If MsgBox(strOpenErr.ToString, MsgBoxStyle.RetryCancel _
                                      Or MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, _
                                      Me.TopLevelControl.Text) = MsgBoxResult.Cancel Then
                                bOpenDev = False : bResult = True
                                '[Handles connection failed finished.]
                            End If
                        End If
                    Loop While (bOpenDev = True)

                    ' Restores the idle icon only when no device error has been recorded.
                    If Transfer_Status.DEVICE_NONE = TransferStatus Then
                        tbbDevStatus.Image = My.Resources.lg_trn

                    End If

                End If
            End If

            ' Initialize runs even when the device read was skipped or cancelled, so the dialog
            ' always receives the comm and data objects.
            TDlg_SetWorldTime.Initialize(m_objComm, m_objData)
            Application.DoEvents()
            ' AndAlso short-circuits, so when an error code is already stored the dialog is not
            ' shown at all.
            If Transfer_Status.DEVICE_NONE = TransferStatus AndAlso TDlg_SetWorldTime.ShowDialog() = DialogResult.OK Then
                Dim objNewModel As CModelInfo
                Dim objCurrProduct As CProduct
                Dim objNewProduct As CProductInfo
                Dim objConnectedDev As Array
                Dim objConnectedDevInfo As CConnectedDevInfo
                Dim objDeviceInfo As CDeviceInfo

                Dim nFindIndex As Integer
                nFindIndex = -1
                ' The model to write to is the one selected in the dialog, found again by name.
                ' With no supported models nFindIndex stays -1 and nothing is written.
                If Not objModel Is Nothing Then
                    For i = 0 To objModel.GetUpperBound(0)
                        If Not objModel.GetValue(i) Is Nothing AndAlso String.Compare(objModel.GetValue(i).Name.ToString, _
                            CStr(TDlg_SetWorldTime.cbModel.SelectedItem)) = 0 Then
                            nFindIndex = i
                            Exit For
                        End If
                    Next
                End If

                If nFindIndex > -1 Then
                    ' Shows the PC-to-device icon and yields briefly so it repaints before the
                    ' blocking transfer.
                    tbbDevStatus.Image = My.Resources.lg_tm_pc2dc
                    tbbDevStatus.Enabled = True

                    Application.DoEvents()
                    Thread.Sleep(100)

                    Dim bOpenDev As Boolean 'Code add 071116
                    bOpenDev = True
                    objNewModel = New CModelInfo(objModel(nFindIndex))
                    objCurrProduct = m_objData.GetProduct(True)
                    objNewProduct = objCurrProduct.GetProductInfo(objModel.GetValue(nFindIndex).Name.ToString, False)
                    Do
                        objConnectedDev = m_objComm.EnumConnectedDev(objNewModel, False)
                        If Not (objConnectedDev Is Nothing) AndAlso (objConnectedDev.GetLength(0) > 0) Then
                            objConnectedDevInfo = New CConnectedDevInfo(objConnectedDev(0))
                            If m_objComm.Open(objNewProduct, objNewModel, objConnectedDevInfo, False) Then
                                objDeviceInfo = m_objComm.GetDeviceInfo(False)
                                If Not (objDeviceInfo Is Nothing) Then
                                    ' A device-info error is stored in TransferStatus and the
                                    ' write is skipped. That stored code later prevents the comm
                                    ' items from being re-enabled.
                                    If Not (objDeviceInfo.lastException Is Nothing) AndAlso (objDeviceInfo.lastException.ErrorCode <> 0) Then
                                        '[Get the Error Message here]
                                        TransferStatus = objDeviceInfo.lastException.ErrorCode

                                    Else
                                        ' The combo Text is written rather than the selected item,
                                        ' so any typed city name is sent as well.
                                        objDeviceInfo.WName1 = TDlg_SetWorldTime.cbWTime1.Text
                                        objDeviceInfo.WName2 = TDlg_SetWorldTime.cbWTime2.Text
                                        objDeviceInfo.WName3 = TDlg_SetWorldTime.cbWTime3.Text


                                        objDeviceInfo.WTimeDifference1 = CType(TDlg_SetWorldTime.nuTime1.Value, Int16)
                                        objDeviceInfo.WTimeDifference2 = CType(TDlg_SetWorldTime.nuTime2.Value, Int16)
                                        objDeviceInfo.WTimeDifference3 = CType(TDlg_SetWorldTime.nuTime3.Value, Int16)

                                        ' The minute box stays empty when the device's minutes
                                        ' are neither 0 nor 30; Val then gives 0 minutes.
                                        objDeviceInfo.WTimeDifference1MIN = CShort(Val(TDlg_SetWorldTime.cbTime1Min.Text))
                                        ' The minute part takes the sign of the hour. Hour -5 with
                                        ' "30" is stored as -5 and -30. Hour 3 with "30" is stored
                                        ' as 3 and 30. With hour 0 the minutes always stay
                                        ' non-negative.
                                        If objDeviceInfo.WTimeDifference1 < 0 Then objDeviceInfo.WTimeDifference1MIN *= -1

                                        objDeviceInfo.WTimeDifference2MIN = CShort(Val(TDlg_SetWorldTime.cbTime2Min.Text))
                                        If objDeviceInfo.WTimeDifference2 < 0 Then objDeviceInfo.WTimeDifference2MIN *= -1

                                        objDeviceInfo.WTimeDifference3MIN = CShort(Val(TDlg_SetWorldTime.cbTime3Min.Text))
                                        If objDeviceInfo.WTimeDifference3 < 0 Then objDeviceInfo.WTimeDifference3MIN *= -1

                                        ' SetDeviceInfo sends the edited fields. Success is judged
                                        ' only through lastException afterwards.
                                        m_objComm.SetDeviceInfo(objDeviceInfo, False)

                                        'Error handling===============================================
                                        If Not (m_objComm Is Nothing) Then
                                            If Not (m_objComm.lastException Is Nothing) AndAlso (m_objComm.lastException.ErrorCode <> 0) Then
                                                TransferStatus = m_objComm.lastException.ErrorCode
                                            Else
                                                ' Only after a write with no error does the dialog's
                                                ' model become the current product, and the same
                                                ' name is stored in My.Settings.g_ModelName.
                                                objCurrProduct.CurrentProduct = TDlg_SetWorldTime.cbModel.SelectedItem.ToString
                                                My.Settings.g_ModelName = objCurrProduct.CurrentProduct
                                            End If
                                        End If

                                    End If

                                Else
                                    '[Get the Error Message here]
                                    TransferStatus = m_objComm.lastException.ErrorCode
                                End If

                                If m_objComm.IsOpened Then
                                    ' A failed close records its error only when no earlier error
                                    ' is stored, so the first error code is kept.
                                    If Not m_objComm.Close(False) AndAlso Transfer_Status.DEVICE_NONE = TransferStatus Then
                                        TransferStatus = m_objComm.lastException.ErrorCode
                                    End If
                                End If
                                ' As in the read pass, any successful open ends the retry loop.
                                bOpenDev = False
                            Else
                                '[Handles connection failed.]
                                Application.DoEvents()
                                Dim strOpenErr As New StringBuilder
                                strOpenErr.Append(m_strDevOpenErr)
                                If MsgBox(strOpenErr.ToString, MsgBoxStyle.RetryCancel _
                                          Or MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, _
                                          Me.TopLevelControl.Text) = MsgBoxResult.Cancel Then
                                    ' Cancelling here leaves TransferStatus unchanged, so the comm
                                    ' items are re-enabled even though nothing was written.
                                    bOpenDev = False
                                    '[Handles connection failed finished.]
                                End If
                            End If
                        Else
                            '[Handles connection failed.]
                            Application.DoEvents()
                            Dim strOpenErr As New StringBuilder
                            strOpenErr.Append(m_strDevOpenErr)
                            If MsgBox(strOpenErr.ToString, MsgBoxStyle.RetryCancel _
                                      Or MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, _
                                      Me.TopLevelControl.Text) = MsgBoxResult.Cancel Then
                                bOpenDev = False
                                '[Handles connection failed finished.]
                            End If
                        End If
                    Loop While (bOpenDev = True)

                    If Transfer_Status.DEVICE_NONE = TransferStatus Then
                        tbbDevStatus.Image = My.Resources.lg_trn
                    End If
                End If
            End If

            ' With no error the comm items are restored. With an error and a hidden toolbar, the
            ' status button's click handler is triggered instead, and the comm items stay
            ' disabled.
            If Transfer_Status.DEVICE_NONE = TransferStatus Then
                Application.DoEvents()
                EnableCommItems(True, False)
            Else
                If Not tbToolBar.Visible Then
                    tbbDevStatus.PerformClick()
                End If
            End If
        End If
        ' Reached on every path past the two guards at the top, so the dialog is disposed after
        ' each use of the command.
        If Not TDlg_SetWorldTime.IsDisposed Then
            TDlg_SetWorldTime.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same two guards as the other commands, hands the data object to the simulation
    ''' dialog and ignores the dialog result.
    ''' </summary>
    Private Sub tmnDiveSimulation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnDiveSimulation.Click
        If Check_Data_Value() = False Then Exit Sub
        If mnTool.Enabled = False Then Exit Sub
        TDlg_Sim.initializeDC(m_objData)
        If TDlg_Sim.ShowDialog() = DialogResult.OK Then
        End If
    End Sub

    '===========================================================
    '[Handles UI Function here]
    '===========================================================
    Private Sub tmnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnRegister.Click
        ' Builds the registration tree from the registration kinds plus a gear-set node, shows the
        ' dialog, then refreshes the dive info panel.
        Dim strItem As String
        Dim i, j As Integer

        If Check_Data_Value() = False Then Exit Sub
        If mnTool.Enabled = False Then Exit Sub
        ' Everything is skipped without a localizer, since the gear-set node label comes from it.
        If Not (m_objLocalize Is Nothing) Then
            ' Sorting is turned off so nodes keep the positions given by Add and Insert.
            TDlg_Reg.tvRegTree.Sorted = False
            TDlg_Reg.tvRegTree.Nodes.Clear()

            Dim objRegList As CRegistrationList
            objRegList = m_objData.GetRegistrationList(True)

            Dim strKind As String
            Dim objNode As TreeNode
            ' Each visible kind becomes a root node keyed by its Type with KindName as text. Its
            ' items are inserted in index order as children.
            For i = 0 To objRegList.KindCount - 1
                If objRegList.Visible(i) Then
                    Dim objRegData As CRegistrationData
                    objRegData = objRegList.KindData(i)
                    objNode = TDlg_Reg.tvRegTree.Nodes.Add(objRegList.Type(i), objRegData.KindName)
                    If Not (objNode Is Nothing) Then
                        For j = 0 To objRegData.count - 1
                            objNode.Nodes.Insert(j, objRegData.Item(j))
                        Next j
                    End If
                End If
            Next i

            Dim objGearList As CGearList
            objGearList = m_objData.GetGearList()
            ' Without a gear list the dialog is never shown and no refresh takes place.
            If Not (objGearList Is Nothing) Then
                strKind = "GEL"
                strItem = m_objLocalize.GetDCString("ID_REGIST_GEARSET")
                ' The gear-set node is inserted at position 1, making it the second root node
                ' after the first visible registration kind, under the key "GEL".
                objNode = TDlg_Reg.tvRegTree.Nodes.Insert(1, strKind, strItem)
                If Not (objNode Is Nothing) Then
                    Dim objGear As CGearData
                    For j = 0 To objGearList.ItemCount - 1
                        objGear = objGearList.Item(j)
                        objNode.Nodes.Insert(j, objGear.Name)
                    Next j
                End If

                ' Both lists are handed to the dialog directly. Its result is ignored and the
                ' refresh below runs after either OK or Cancel.
                TDlg_Reg.m_objRegList = objRegList
                TDlg_Reg.m_objGearList = objGearList
                If TDlg_Reg.ShowDialog() = DialogResult.OK Then

                End If
                ' Reloads registration lists and localized text in the info panel, then redraws
                ' the first selected log, if any, with its data object.
                dcDiveInfo.UpdateRegistrationList()
                dcDiveInfo.UpdateLocalizeText()
                If dcDiveList.GetSelectedFirstLogItemIndex > -1 Then
                    Dim objLogData As CLogData
                    objLogData = m_objData.GetDataFileObjectAt(dcDiveList.GetSelectedFirstLogItemIndex)
                    dcDiveInfo.UpdateLogData(dcDiveList.GetSelectedFirstLogItemIndex, objLogData)
                End If
            End If
        End If
    End Sub

End Class
