' Handles the log page's menu and toolbar commands: the environment unit dialog, help and about,
' toolbar buttons, device status messages, printing, localized captions on load, and model
' selection. Environment settings flow from m_objData's CEnvData into TDlg_Env's controls and back
' on OK, after which the dive info and graph are redrawn for the first selected log. Choosing a
' model stores it in CProduct and My.Settings, resets the model in m_objData, and FeatureControl
' then enables the set-information, set-time and world-time commands from the product ini entries.
' Most Tool and Help commands exit early while mnTool is disabled. TransferStatus and
' m_CurrentProductIndex are state shared between handlers.
Imports System.Configuration
Imports System.IO
Imports System.Text
Imports System.Drawing.Printing

Partial Public Class DC_pagelog
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Copies the unit and offset settings into TDlg_Env, shows it, and on OK writes the choices
    ''' back and refreshes the views. Each unit has two choices, so any value other than the first
    ''' one checks the alternate button; for example, a UnitLength that is not M checks rbft.
    ''' </summary>
    Private Sub tmnEnvironment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnEnvironment.Click
        ' Check_Data_Value moves focus to the dive list. If dcDiveInfo rejects its pending edits
        ' during that focus change, the dialog is not opened.
        If Check_Data_Value() = False Then
            Exit Sub
        End If
        If mnTool.Enabled = False Then Exit Sub
        If Not m_objData Is Nothing Then

            Dim environmentData As CEnvData = m_objData.GetEnvData()
            If Not environmentData Is Nothing Then
                If CEnvData.Unit.M = environmentData.UnitLength Then
                    TDlg_Env.rbm.Checked = True
                Else
                    TDlg_Env.rbft.Checked = True
                End If
                If CEnvData.Unit.BAR = environmentData.UnitPressure Then
                    TDlg_Env.rbbar.Checked = True
                Else
                    TDlg_Env.rbpsi.Checked = True
                End If
                If CEnvData.Unit.CENTIGRADE = environmentData.UnitTemp Then
                    TDlg_Env.rbCentigrade.Checked = True
                Else
                    TDlg_Env.rbFahrenheit.Checked = True
                End If

                If CEnvData.Unit.LITER = environmentData.UnitVolume Then
                    TDlg_Env.rbliter.Checked = True
                Else
                    TDlg_Env.rbcuft.Checked = True
                End If
                If CEnvData.Unit.KG = environmentData.UnitWeight Then
                    TDlg_Env.rbkg.Checked = True
                Else
                    TDlg_Env.rbpound.Checked = True
                End If


                ' The offsets round-trip as text and are read back with CInt on OK.
                TDlg_Env.DiveNo.Text = environmentData.OffsetDiveNO.ToString()
                TDlg_Env.DiveTH.Text = environmentData.OffsetDiveTH.ToString()
                TDlg_Env.DiveTM.Text = environmentData.OffsetDiveTM.ToString()


                Dim myLogData As DiveLogBookLib.CLogData

                ' Cancel leaves environmentData untouched, so nothing is redrawn.
                If TDlg_Env.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If True = TDlg_Env.rbm.Checked Then
                        environmentData.UnitLength = CEnvData.Unit.M
                    Else
                        environmentData.UnitLength = CEnvData.Unit.FT
                    End If
                    If True = TDlg_Env.rbbar.Checked Then
                        environmentData.UnitPressure = CEnvData.Unit.BAR
                    Else
                        environmentData.UnitPressure = CEnvData.Unit.PSI
                    End If
                    If True = TDlg_Env.rbCentigrade.Checked Then
                        environmentData.UnitTemp = CEnvData.Unit.CENTIGRADE
                    Else
                        environmentData.UnitTemp = CEnvData.Unit.FAHRENHEIT
                    End If
                    If True = TDlg_Env.rbliter.Checked Then
                        environmentData.UnitVolume = CEnvData.Unit.LITER
                    Else
                        environmentData.UnitVolume = CEnvData.Unit.CUFT
                    End If
                    If True = TDlg_Env.rbkg.Checked Then
                        environmentData.UnitWeight = CEnvData.Unit.KG
                    Else
                        environmentData.UnitWeight = CEnvData.Unit.POUND
                    End If

                    ' The units above are already assigned before these conversions run. Text that
                    ' CInt cannot convert raises an exception here, after the units have been set.
                    environmentData.OffsetDiveNO = CInt(TDlg_Env.DiveNo.Text)
                    environmentData.OffsetDiveTH = CInt(TDlg_Env.DiveTH.Text)
                    environmentData.OffsetDiveTM = CInt(TDlg_Env.DiveTM.Text)

                    ' Localized text is refreshed first so unit labels match the new settings
                    ' before the selected log is redrawn.
                    dcDiveInfo.UpdateLocalizeText()
                    ' An index of -1 means no log is selected; in that case only the graph is
                    ' cleared, with the False flag.
                    If (dcDiveList.GetSelectedFirstLogItemIndex() > -1) Then
                        ' The first selected list index doubles as the index into m_objData's log
                        ' files, converted to UInt32.
                        myLogData = m_objData.GetDataFileObjectAt(CType(dcDiveList.GetSelectedFirstLogItemIndex(), UInt32))
                        dcDiveInfo.UpdateLogData(dcDiveList.GetSelectedFirstLogItemIndex(), myLogData)
                        dcGraph.UpdateLogInfo(dcDiveList.GetSelectedFirstLogItemIndex(), myLogData, True)
                    Else
                        dcGraph.UpdateLogInfo(-1, Nothing, False)
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the about dialog modally, behind the same Tool menu gate as the other commands.
    ''' </summary>
    Private Sub hmnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hmnAbout.Click
        If mnTool.Enabled = False Then Exit Sub
        HDlg_Version.ShowDialog()
    End Sub

    Private Sub hmnHelpTopics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hmnHelpTopics.Click
        If mnTool.Enabled = False Then Exit Sub
        ' Opens the help file by name, with this control as the parent.
        Help.ShowHelp(Me, "DiveLogBook.chm")

    End Sub
    Private Sub hmnWebRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hmnWebRegist.Click
        If mnTool.Enabled = False Then Exit Sub
    End Sub
    ''' <summary>
    ''' Each toolbar button forwards to its matching menu handler, so both paths run the same code.
    ''' </summary>
    Private Sub tbbAddLogData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbAddLogData.Click
        Call fmnAddLogData_Click(sender, e)
    End Sub


    Private Sub tbbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbPrint.Click
        Call fmnPrint_Click(sender, e)

    End Sub

    Private Sub tbbRecycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbRecycle.Click
        Call fmnRecycle_Click(sender, e)

    End Sub

    Private Sub tbbSetInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbSetInformation.Click
        ' Checked is cleared after forwarding so the toolbar button does not stay pressed once the
        ' command returns.
        Call tmnSetInformation_Click(sender, e)
        tbbSetInformation.Checked = False
    End Sub

    Private Sub tbbSetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbSetTime.Click
        Call tmnSetTime_Click(sender, e)
        tbbSetTime.Checked = False
    End Sub

    Private Sub tbbSetWorldTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbSetWorldTime.Click
        Call tmnSetWorldTime_Click(sender, e)
        tbbSetWorldTime.Checked = False
    End Sub

    Private Sub tbbTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbTransfer.Click
        Call tmnTransfer_Click(sender, e)
        tbbTransfer.Checked = False
    End Sub

    ''' <summary>
    ''' Reports the last transfer error and then clears it. The message is looked up first through
    ''' the communication object's key, then through the data object's key. If neither has a key,
    ''' the text "Technical code: " followed by m_TransferErrNum is shown. An empty key string means
    ''' that object has no mapping for the code.
    ''' </summary>
    Private Sub tbbDevStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbbDevStatus.Click
        ' With no pending status, the click only releases the button.
        If TransferStatus = Transfer_Status.DEVICE_NONE Then
            tbbDevStatus.Checked = False
            Exit Sub
        End If

        Dim errKey As String
        Dim msg As StringBuilder = New StringBuilder

        errKey = m_objComm.ErrCodeToLocalizeKey(TransferStatus)
        If errKey.Length > 0 Then
            msg.Append(m_objLocalize.GetDCString(errKey))
        Else
            errKey = m_objData.ErrCodeToLocalizeKey(TransferStatus)
            If errKey.Length > 0 Then
                msg.Append(m_objLocalize.GetDCString(errKey))
            Else
                msg.Append("Technical code: ")
                msg.Append(m_TransferErrNum)
            End If
        End If
        MsgBox(msg.ToString, MsgBoxStyle.MsgBoxSetForeground Or _
        MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation _
        , Me.TopLevelControl.Text)

        ' Reset so that later clicks do nothing until a new error status is set.
        TransferStatus = Transfer_Status.DEVICE_NONE
        tbbDevStatus.Checked = False
    End Sub
    ''' <summary>
    ''' Fills the calc result panel from the profile point chosen in the graph. Depths show one
    ''' decimal place, e.g. 12.345 becomes "12.3". Seconds become a TimeSpan, so 3725 shows as
    ''' "01:02:05".
    ''' </summary>
    Private Sub dcGraph_SelChangeProfile(ByVal sender As Object, ByVal e As DiveLogBookLib.GraphEventArgs) Handles dcGraph.SelChangeProfile
        dcCalcResult.tbCurDepth.Text = e.depth.ToString("F1")
        dcCalcResult.tbMaxDepth.Text = e.maxDepth.ToString("F1")
        dcCalcResult.tbPGT.Text = e.PGT.ToString()
        dcCalcResult.tbNDL.Text = e.NDL.ToString()

        Dim time As TimeSpan = New TimeSpan(0, 0, e.second)
        dcCalcResult.tbDiveTime.Text = time.ToString

        ' Only the Dive, Gage and Free modes change the panel mode; any other value leaves it as
        ' it was.
        If e.mode = GraphEventArgs.LOG_MODE.Dive Then
            dcCalcResult.SetMode(DC_calcresult.DATA_MODE.Dive)
        ElseIf e.mode = GraphEventArgs.LOG_MODE.Gage Then
            dcCalcResult.SetMode(DC_calcresult.DATA_MODE.Gage)
        ElseIf e.mode = GraphEventArgs.LOG_MODE.Free Then
            dcCalcResult.SetMode(DC_calcresult.DATA_MODE.Free)
        End If
    End Sub

#Region "<Print>"



    ''' <summary>
    ''' Each page gets the same fixed caption, drawn at (10,10) in 35-point Arial. The font is
    ''' disposed once the text is drawn.
    ''' </summary>
    Private Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage

        Dim printString As String = "Log data printing image..."
        Dim printFont As Font = New Font("Arial", 35, FontStyle.Regular)
        e.Graphics.DrawString(printString, printFont, _
          System.Drawing.Brushes.Black, 10, 10)
        printFont.Dispose()

    End Sub

    ''' <summary>
    ''' Looks through the printer's paper sizes for one whose Kind equals nPaperKind. A match is set
    ''' as the paper size in both the document's and the printer's default page settings. Returns
    ''' True only when a match is found; portrait orientation is forced either way.
    ''' </summary>
    Private Function SetPrintingPaperKind(ByVal nPaperKind As Integer) As Boolean

        Dim bRet As Boolean = False
        Dim printer As PrinterSettings
        printer = PrintDoc.PrinterSettings
        For Each p As PaperSize In printer.PaperSizes
            If p.Kind = nPaperKind Then
                PrintDoc.DefaultPageSettings.PaperSize = p
                PrintDoc.PrinterSettings.DefaultPageSettings.PaperSize = p
                bRet = True
                ' The first matching paper size wins.
                Exit For
            End If

        Next
        PrintDoc.DefaultPageSettings.Landscape = False
        PrintDoc.PrinterSettings.DefaultPageSettings.Landscape = False
        Return bRet
    End Function

#End Region

#Region "<Feature Control>"


    ''' <summary>
    ''' Resets TransferStatus, then loads tooltips and menu captions through GetDCString keys. When
    ''' m_objLocalize is Nothing, the designer texts stay as they are.
    ''' </summary>
    Private Sub DC_pagelog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TransferStatus = Transfer_Status.DEVICE_NONE

        If Not m_objLocalize Is Nothing Then
            tbbAddLogData.ToolTipText = m_objLocalize.GetDCString("ID_TOOLBAR_ADD")
            tbbPrint.ToolTipText = m_objLocalize.GetDCString("ID_TOOLBAR_PRINT")
            tbbRecycle.ToolTipText = m_objLocalize.GetDCString("ID_TOOLBAR_RECYCLE")
            tbbSetInformation.ToolTipText = m_objLocalize.GetDCString("ID_TOOLBAR_SETINFO")
            tbbSetTime.ToolTipText = m_objLocalize.GetDCString("ID_TOOLBAR_SETTIME")
            tbbSetWorldTime.ToolTipText = m_objLocalize.GetDCString("ID_TOOLBAR_SETWTIME")
            tbbTransfer.ToolTipText = m_objLocalize.GetDCString("ID_TOOLBAR_TRANS")

            mnFile.Text = m_objLocalize.GetDCString("ID_MENU_FILE")
            mnTool.Text = m_objLocalize.GetDCString("ID_MENU_TOOL")
            mnHelp.Text = m_objLocalize.GetDCString("ID_MENU_HELP")

            fmnAddLogData.Text = m_objLocalize.GetDCString("ID_MENU_ADDDATA")
            fmnDelete.Text = m_objLocalize.GetDCString("ID_MENU_DELDATA")
            fmnRecycle.Text = m_objLocalize.GetDCString("ID_MENU_RECYCLE")
            fmnPrint.Text = m_objLocalize.GetDCString("ID_MENU_PRINTDATA")
            fmnPrintPreview.Text = m_objLocalize.GetDCString("ID_MENU_PREVIEWDATA")
            fmnImport.Text = m_objLocalize.GetDCString("ID_MENU_IMPORTDATA")
            fmnOption.Text = m_objLocalize.GetDCString("ID_MENU_OPTION")
            fmnExit.Text = m_objLocalize.GetDCString("ID_MENU_FINISH")

            mnView.Text = m_objLocalize.GetDCString("ID_MENU_DISPLAY")
            vmnModeBar.Text = m_objLocalize.GetDCString("ID_MENU_MODEBAR")
            vmnToolBar.Text = m_objLocalize.GetDCString("ID_MENU_TOOLBAR")
            vmnLogInfo.Text = m_objLocalize.GetDCString("ID_MENU_LOGINFO")
            vmnGraph.Text = m_objLocalize.GetDCString("ID_MENU_PROFILE")
            vmnGraphScale.Text = m_objLocalize.GetDCString("ID_MENU_SCALE")
            vmnScrollMode.Text = m_objLocalize.GetDCString("ID_MENU_SCROLL")
            vmnNoScrollMode.Text = m_objLocalize.GetDCString("ID_MENU_NOSCROLL")

            tmnTransfer.Text = m_objLocalize.GetDCString("ID_MENU_GETDATA")
            tmnSetInformation.Text = m_objLocalize.GetDCString("ID_MENU_SETDATA")
            tmnSetTime.Text = m_objLocalize.GetDCString("ID_MENU_SETTIME")
            tmnSetWorldTime.Text = m_objLocalize.GetDCString("ID_MENU_SETWTIME")
            tmnDiveSimulation.Text = m_objLocalize.GetDCString("ID_MENU_SIMULATE")
            tmnRegister.Text = m_objLocalize.GetDCString("ID_MENU_REGISTDATA")
            tmnEnvironment.Text = m_objLocalize.GetDCString("ID_MENU_ENVSET")

            hmnAbout.Text = m_objLocalize.GetDCString("ID_MENU_VERINFO")
            hmnHelpTopics.Text = m_objLocalize.GetDCString("ID_MENU_HELPINFO")
            hmnWebRegist.Text = m_objLocalize.GetDCString("ID_MENU_WEBREGIST")

            ' Keeps the localized not-connected message for later use.
            m_strDevOpenErr = m_objLocalize.GetDCString("ID_MSG_NOT_CONNECTED")
        End If

    End Sub

#End Region


    ''' <summary>
    ''' One interval after printing, the timer disposes the printing browser and only then calls
    ''' Restore on m_objPageSetup. When there is no browser, it stops without Restore.
    ''' </summary>
    Private Sub timerPrintDisposed_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerPrintDisposed.Tick
        If Not (m_WBPrinting Is Nothing) Then
            m_WBPrinting.Dispose()
            timerPrintDisposed.Stop()
            m_objPageSetup.Restore()
        Else
            timerPrintDisposed.Stop()
        End If

    End Sub

    ''' <summary>
    ''' Tries to open the per-user configuration. If that throws, the catch works out the local
    ''' configuration path, deletes that file, and resets My.Settings to its defaults.
    ''' </summary>
    Private Sub CheckUserConfig()
        Dim confPathCurrent As String

        Try
            confPathCurrent = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal).FilePath
        Catch ex As Exception
            Dim osAppDataPath, osLocalAppDataPath As String
            osAppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            osLocalAppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

            ' The local path is derived from the roaming path by replacing the ApplicationData
            ' folder with the LocalApplicationData folder. The part of the path below that folder
            ' stays the same.
            Dim path As String = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoaming).FilePath()
            confPathCurrent = path.Replace(osAppDataPath, osLocalAppDataPath)

            File.Delete(confPathCurrent)

            My.Settings.Reset()

        End Try

    End Sub

#Region "LOG_INFO"
    ''' <summary>
    ''' Sets Affirm_Flg to True, then moves focus to the dive list. The result depends on whether
    ''' that focus change caused dcDiveInfo to clear the flag before it is read back.
    ''' </summary>
    Private Function Check_Data_Value() As Boolean
        dcDiveInfo.Affirm_Flg = True
        dcDiveList.Focus()

        If (dcDiveInfo.Affirm_Flg) Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

    ''' <summary>
    ''' Shows the transfer dialog modally, sharing this page's communication, data, localization and
    ''' dive list objects. Finally disposes it even if ShowDialog throws.
    ''' </summary>
    Public Sub GetData()

        Dim dlg As Dlg_TransferData = Nothing
        dlg = New Dlg_TransferData(m_objComm, m_objData, m_objLocalize, dcDiveList)
        Try
            dlg.ShowDialog()
        Finally
            dlg.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' PrevFlag chooses between initializing the previous tissue state and updating the current one
    ''' in the PGT graph.
    ''' </summary>
    Private Sub OnUpdateGraphPgt(ByVal sender As Object, ByVal e As PGTGraphEventArgs)
        If (e.PrevFlag) Then
            dcGraphPgt.InitPrevTissue(e.Tissue)
        Else
            dcGraphPgt.UpdateTissue(e.Tissue)
        End If
    End Sub

    ''' <summary>
    ''' Returns True as soon as any index of -1 or above refers to a log with an empty Model.
    ''' Negative entries are skipped, and an empty array gives False.
    ''' </summary>
    Private Function CheckLGBVer3(ByVal arLogIdx As System.Array) As Boolean

        Dim bRet As Boolean = False

        Dim logIdx As Integer = -1
        Dim logData As CLogData = Nothing

        For indexArray As Integer = 0 To arLogIdx.Length - 1
            logIdx = CInt(arLogIdx.GetValue(indexArray))
            If (logIdx > -1) Then
                logData = m_objData.GetDataFileObjectAt(CType(logIdx, UInt32))
                If String.IsNullOrEmpty(logData.Model) Then
                    bRet = True
                    Exit For
                End If
            End If
        Next
        Return bRet
    End Function

    ''' <summary>
    ''' Sets Model and Maker only on listed logs whose Model is empty; logs that already have a
    ''' model are not touched. Maker is looked up once from model. Each changed log is written back
    ''' through UpdateLogData.
    ''' </summary>
    Private Sub SetModelName(ByVal arLogIdx As System.Array, ByVal model As String)
        Dim logIdx As Integer = -1
        Dim logData As CLogData = Nothing
        Dim maker As String = m_objData.GetMaker(model)

        For indexArray As Integer = 0 To arLogIdx.Length - 1
            logIdx = CInt(arLogIdx.GetValue(indexArray))
            If (logIdx > -1) Then
                logData = m_objData.GetDataFileObjectAt(CType(logIdx, UInt32))
                If String.IsNullOrEmpty(logData.Model) Then
                    logData.Model = model
                    logData.Maker = maker
                    m_objData.UpdateLogData(CType(logIdx, UInt32), logData, True)
                End If
            End If
        Next
    End Sub

#Region "<selectmodel>"


    ''' <summary>
    ''' Fills the combo with product names from m_objData and selects the name equal to
    ''' CurrentProduct, or index 0 when none matches.
    ''' </summary>
    Public Sub InitializeModelList()
        If Not (m_objData Is Nothing) Then
            Dim currentProduct As String
            Dim product As CProduct
            Dim myProduct As CProductInfo
            Dim index As Integer
            Dim selectedProduct As Integer = 0

            product = m_objData.GetProduct(True)
            currentProduct = product.CurrentProduct
            tbcbModelList.Items.Clear()
            For index = 0 To product.ProductCount - 1
                myProduct = product.ProductInfo(index)
                If (currentProduct = myProduct.Name) Then
                    selectedProduct = index
                End If
                tbcbModelList.Items.Add(myProduct.Name)
            Next
            ' Assigning SelectedIndex fires SelectedIndexChanged, which applies the model only if
            ' the index differs from m_CurrentProductIndex.
            tbcbModelList.SelectedIndex = selectedProduct
        End If
    End Sub

    ''' <summary>
    ''' Enables the set-information, set-time and world-time commands in both the menu and the
    ''' toolbar from the product ini. It reads PRODUCT_NUM, then scans the PRODUCT_ sections for the
    ''' one whose name equals CurrentProduct. A missing or unparsable flag leaves its command
    ''' disabled. With bEnable False, no data, or an empty PRODUCT_NUM, it returns without changing
    ''' any Enabled state.
    ''' </summary>
    Private Sub FeatureControl(Optional ByVal bEnable As Boolean = True)

        If bEnable = False Then
            Exit Sub
        End If

        If (m_objData Is Nothing) Then
            Exit Sub
        End If
        ' It is default startup in case of model without individual command setting
        Dim product As CProduct = m_objData.GetProduct(True)
        Dim setinfo As Boolean = False
        Dim settime As Boolean = False
        Dim setworldtime As Boolean = False
        Dim i As Integer
        Dim prodNum As Integer
        Dim strInfo As String = ""

        strInfo = DC_frame.GetProductIniString("General", "PRODUCT_NUM", "")
        If String.IsNullOrEmpty(strInfo) Then Exit Sub
        prodNum = 0
        prodNum = Convert.ToInt32(strInfo)
        Dim sec As String
        Dim prodName As String
        ' Sections are numbered from 1; for example, PRODUCT_NUM 3 checks PRODUCT_1 through
        ' PRODUCT_3. Sections without a name are skipped.
        For i = &H1 To prodNum
            sec = "PRODUCT_" + i.ToString()
            prodName = DC_frame.GetProductIniString(sec, "name", "")

            If String.IsNullOrEmpty(prodName) Then Continue For

            ' If several sections share the current name, the flags parsed from the last one win.
            If (prodName = product.CurrentProduct) Then
                strInfo = DC_frame.GetProductIniString(sec, "SetInformationEnable", "")
                Dim bInfo As Boolean = False
                ' TryParse checks the text before Parse runs, so a value such as "yes" keeps the
                ' flag False. "True" and "false" are accepted in any case.
                If Boolean.TryParse(strInfo, bInfo) Then
                    setinfo = Boolean.Parse(DC_frame.GetProductIniString(sec, "SetInformationEnable", ""))
                End If
                strInfo = DC_frame.GetProductIniString(sec, "SetTimeEnable", "")
                bInfo = False
                If Boolean.TryParse(strInfo, bInfo) Then
                    settime = Boolean.Parse(DC_frame.GetProductIniString(sec, "SetTimeEnable", ""))
                End If
                strInfo = DC_frame.GetProductIniString(sec, "SetWorldTimeEnable", "")
                bInfo = False
                If Boolean.TryParse(strInfo, bInfo) Then
                    setworldtime = Boolean.Parse(DC_frame.GetProductIniString(sec, "SetWorldTimeEnable", ""))
                End If
            End If
        Next i
        tmnSetInformation.Enabled = setinfo
        tmnSetTime.Enabled = settime
        tmnSetWorldTime.Enabled = setworldtime
        tbbSetInformation.Enabled = setinfo
        tbbSetTime.Enabled = settime
        tbbSetWorldTime.Enabled = setworldtime
    End Sub

    ''' <summary>
    ''' Applies a newly chosen model: stores it in CProduct and My.Settings.g_ModelName, resets the
    ''' model data, and re-evaluates the commands. If no log is selected, the dive info is cleared.
    ''' m_CurrentProductIndex is updated last, so a repeat of the same index is ignored.
    ''' </summary>
    Private Sub tbcbModelList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcbModelList.SelectedIndexChanged
        If m_CurrentProductIndex <> tbcbModelList.SelectedIndex AndAlso _
            Not (m_objData Is Nothing) AndAlso _
            Not String.IsNullOrEmpty(tbcbModelList.SelectedItem.ToString) Then

            Dim product As CProduct = m_objData.GetProduct(True)

            product.CurrentProduct = tbcbModelList.SelectedItem.ToString
            My.Settings.g_ModelName = product.CurrentProduct
            m_objData.ResetModel(product.CurrentProduct)
            FeatureControl()
            If (dcDiveList.SelectedFirstLogIdx < 0) Then
                dcDiveInfo.UpdateLogData(-1, Nothing)
            End If
            m_CurrentProductIndex = tbcbModelList.SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' Same steps as SelectedIndexChanged. Whichever event fires first applies the model; the other
    ''' then sees an equal index and does nothing.
    ''' </summary>
    Private Sub tbcbModelList_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcbModelList.DropDownClosed
        If m_CurrentProductIndex <> tbcbModelList.SelectedIndex AndAlso _
            Not (m_objData Is Nothing) AndAlso _
            Not String.IsNullOrEmpty(tbcbModelList.SelectedItem.ToString) Then

            Dim product As CProduct = m_objData.GetProduct(True)

            product.CurrentProduct = tbcbModelList.SelectedItem.ToString
            My.Settings.g_ModelName = product.CurrentProduct
            m_objData.ResetModel(product.CurrentProduct)
            FeatureControl()
            If (dcDiveList.SelectedFirstLogIdx < 0) Then
                dcDiveInfo.UpdateLogData(-1, Nothing)
            End If
            m_CurrentProductIndex = tbcbModelList.SelectedIndex
        End If
    End Sub

#End Region


End Class
