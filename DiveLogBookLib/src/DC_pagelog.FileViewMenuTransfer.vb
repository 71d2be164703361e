' Runs the File, View and Tool menu commands of the dive-log page: print preview of the selected
' log through an HTML template, import of .lgb files, choosing the data folder, exit, panel and
' graph-mode toggles, and downloading logs from a connected dive computer. Each command first
' passes Check_Data_Value and requires mnTool to be enabled. Printing writes an HTML file and a
' graph image into m_objData.DataFolder, loads the HTML into a hidden WebBrowser, and opens the
' dialogs from its DocumentCompleted handler. The browser is then parked in m_WBPrinting for
' timerPrintDisposed. With Option Strict Off, members such as Name on array elements are resolved
' late, at run time.
Option Strict Off
Option Explicit On

Imports System.Globalization
Imports System.Threading
Imports System.Web
Imports System.Drawing.Printing
Imports System.IO


Partial Public Class DC_pagelog
	Inherits System.Windows.Forms.UserControl

	'-----------------------------------------------------------------------------
	'Consts
	'-----------------------------------------------------------------------------

	'-----------------------------------------------------------------------------
	'Define member variant
	'-----------------------------------------------------------------------------

    'Control

	'-----------------------------------------------------------------------------
	'
	'-----------------------------------------------------------------------------
	Private Sub fmnPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fmnPrintPreview.Click
		Dim objDCLogData As CLogData
		Dim strCurLang As String
		Dim objPrnTemplate As CPrintTemplate
		Dim iIndex As Integer
		Dim strHTMLFile As String
		Dim strGraphFile As String
		Dim strPrnHTMLFile As String
		Dim wbPrint As System.Windows.Forms.WebBrowser

		'Parameter Check
		If Check_Data_Value() = False Then
			Exit Sub
		End If

		'Check enable
		If mnTool.Enabled = False Then
			Exit Sub
		End If

		'Check selected object
		If dcDiveList.lvLogList.SelectedItems.Count = 0 Then
			MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_NOT_SELECT_LOGDATA"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		'Get CLogData
		objDCLogData = m_objData.GetDataFileObjectAt(CUInt(dcDiveList.GetSelectedFirstLogItemIndex()))

		'Get Printer template list
		strCurLang = ""
		' The installed language is preferred. The current culture name (for example "en-US") is
		' the fallback only when no language is installed, and it selects which template set
		' GetPrintTemplate returns.
		strCurLang = CDCLocalize.GetInstalledLanguage()
		If (String.IsNullOrEmpty(strCurLang)) Then
			strCurLang = CultureInfo.CurrentCulture.ToString()
		End If
		objPrnTemplate = m_objData.GetPrintTemplate(strCurLang)

		' With no templates there is nothing to choose, so the command ends quietly without
		' showing a message.
		If objPrnTemplate.TemplateCount = 0 Then
			Exit Sub
		End If

		FDlg_SelPrnTmpl.ilPrnTmpl.Images.Clear()
		For iIndex = 0 To objPrnTemplate.TemplateCount - 1
			' Image.FromFile keeps the file locked until the image is disposed. Copying it into a
			' new Bitmap lets the Using block release the file while the list keeps the copy.
			Using imgThumb As Image = Image.FromFile(objPrnTemplate.ThumbnailFile(iIndex))
				FDlg_SelPrnTmpl.ilPrnTmpl.Images.Add(New Bitmap(imgThumb))
			End Using
		Next
        FDlg_SelPrnTmpl.lvPrnTemplate.Items.Clear()
        For iIndex = 0 To objPrnTemplate.TemplateCount - 1
            ' The second argument is the image index. The thumbnail added in the loop above at the
            ' same index is shown beside each template, so both loops must walk the templates in
            ' the same order.
            FDlg_SelPrnTmpl.lvPrnTemplate.Items.Add(objPrnTemplate(iIndex), iIndex)
        Next
        FDlg_SelPrnTmpl.lvPrnTemplate.Focus()
        FDlg_SelPrnTmpl.OK_Button.Enabled = False

		If (FDlg_SelPrnTmpl.ShowDialog() = DialogResult.OK) Then
			strHTMLFile = objPrnTemplate.TemplateFile(FDlg_SelPrnTmpl.lvPrnTemplate.SelectedItems.Item(0).Index)

			' An empty template path skips the whole print, and the page setup is left untouched.
			If (strHTMLFile.Length > 0) Then

				'Backup Page setup
				m_objPageSetup.Backup()
				'Clear page setup reg.
				m_objPageSetup.Clear()

				'MakePrintForm
				strPrnHTMLFile = (m_objData.DataFolder & m_PrnHTMLFileName)
				' The HTML is built from the chosen template for the first selected dive. The map
				' option comes from the dialog's check box.
				m_objData.MakePrintForm(strHTMLFile, _
										strPrnHTMLFile, _
										dcDiveList.GetSelectedFirstDiveNo, _
										FDlg_SelPrnTmpl.chkPrintMap.Checked, _
										objDCLogData)

				'Create Graph
				strGraphFile = (m_objData.DataFolder & m_PrnGraphFileName)
				' The graph image goes into the same data folder as the print HTML. It is written
				' before the browser starts loading.
				dcGraph.OutputGraphImage(strGraphFile)

				'Open the print preview for the result HTML
				wbPrint = New System.Windows.Forms.WebBrowser()
				' The browser must be in the control tree to load and print, but it is kept
				' hidden. Only its dialogs are shown to the user.
				Me.Controls.Add(wbPrint)
				wbPrint.Visible = False
				' Loading is asynchronous. Setting Url starts navigation, and the dialogs open
				' only once DocumentCompleted fires. The handler must be attached before Url is
				' set.
				AddHandler wbPrint.DocumentCompleted, New System.Windows.Forms.WebBrowserDocumentCompletedEventHandler(AddressOf PrintPreviewDiveDocument)
                ' UriKind.Absolute needs a rooted path. A relative DataFolder would make this
                ' constructor throw.
                wbPrint.Url = New System.Uri(strPrnHTMLFile, System.UriKind.Absolute)
			End If
		End If
	End Sub

	'--------------------------------------------------------------------------------
	'Print out the HTML
	'--------------------------------------------------------------------------------
	Private Sub PrintDiveDocument(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)
		Dim wbPrint As System.Windows.Forms.WebBrowser

		' The sender is the hidden browser created by the menu handler. It is the only object this
		' handler prints from.
		wbPrint = DirectCast(sender, System.Windows.Forms.WebBrowser)

		'Page Setup UI
		wbPrint.ShowPageSetupDialog()
		'Clear page setup reg.
		m_objPageSetup.Clear()

		'Print UI
		wbPrint.ShowPrintDialog()

		'Release HTML
		Me.Controls.Remove(wbPrint)

		'Save the Printing HTML Control; the timer disposes it once the print job has had time
		m_WBPrinting = wbPrint
		
		' The control was only removed from Controls, not disposed. m_WBPrinting keeps it alive
		' until the timer tick.
		timerPrintDisposed.Start()
	End Sub

	'--------------------------------------------------------------------------------
	'Print Preview the HTML
	'--------------------------------------------------------------------------------
	Private Sub PrintPreviewDiveDocument(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)
		Dim wbPrint As System.Windows.Forms.WebBrowser

		' This is the same sequence as PrintDiveDocument, except that it opens the preview dialog
		' instead of the print dialog.
		wbPrint = DirectCast(sender, System.Windows.Forms.WebBrowser)

		'Page Setup UI
		wbPrint.ShowPageSetupDialog()
		'Clear page setup reg.
		m_objPageSetup.Clear()

		'Print UI
		wbPrint.ShowPrintPreviewDialog()

		'Release HTML
		Me.Controls.Remove(wbPrint)

		'Save the Printing HTML Control; the timer disposes it once the print job has had time
		m_WBPrinting = wbPrint

		' Starting the timer hands the browser stored in m_WBPrinting to its tick, which disposes
		' it later.
		timerPrintDisposed.Start()
	End Sub

	'-----------------------------------------------------------------------------
	'
	'-----------------------------------------------------------------------------
	Private Sub fmnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fmnImport.Click
		Dim FileDlg As OpenFileDialog

		'Parameter Check
		If Check_Data_Value() = False Then
			Exit Sub
		End If

        'Check enable
        If mnTool.Enabled = False Then
            Exit Sub
        End If

        Dim _arySelectDRI As System.Array

		' The filter pairs the localized description with "*.lgb" and adds an "All files" entry.
		' FilterIndex 1 selects the .lgb entry, because filter indexes start at 1.
		FileDlg = New OpenFileDialog()
		Dim strExt As Object
		strExt = m_objLocalize.GetDCString("ID_CMNDLG_EXT")
		strExt += " (*.lgb)|*.lgb|All files (*.*)|*.*"
		FileDlg.Filter = strExt
		FileDlg.FilterIndex = 1
		FileDlg.RestoreDirectory = True
		If (m_objLocalize Is Nothing) = False Then
			FileDlg.Title = m_objLocalize.GetDCString("ID_IMPORTDATA_TITLE")
		End If
		If (FileDlg.ShowDialog() = DialogResult.OK) Then
			' A path that fails the name check gets the same "invalid file" message as a file that
			' fails to read.
			If (m_objData.IsValidFileNameOrPath(FileDlg.FileName) = True) Then
				Me.Cursor = Cursors.WaitCursor
				Dim ImportProgress As TDlg_ImprtProgress
				ImportProgress = New TDlg_ImprtProgress
				ImportProgress.initialize(m_objData, FileDlg.FileName, m_objLocalize)
                ' ReadFile returns a DialogResult. Any value other than OK is treated as a failed
                ' read, and the lists are not refreshed.
                If (ImportProgress.ReadFile() <> DialogResult.OK) Then
                    MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_INVALID_FILE"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' IndexArray holds the entries produced by this import. That same array is
                    ' checked for the version-3 format and passed to SetModelName.
                    _arySelectDRI = ImportProgress.IndexArray
                    If CheckLGBVer3(_arySelectDRI) = True Then
                        TDlg_SelImportModel.InitializeDC()
                        ' Cancelling the model dialog leaves the model names unset, but the import
                        ' is still kept and the lists below are still refreshed.
                        If TDlg_SelImportModel.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            SetModelName(_arySelectDRI, TDlg_SelImportModel.cbModel.SelectedItem.ToString())
                        End If
                    End If

                    ' The import dialog updates its list first, then the dive list and the
                    ' registration list are reloaded from the data object.
                    Call ImportProgress.UpdateList()
                    dcDiveList.UpdateDiveLogList(False)
                    dcDiveInfo.UpdateRegistrationList()
                End If
				Me.Cursor = Cursors.Default
			Else
				MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_INVALID_FILE"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		End If
	End Sub

	'-----------------------------------------------------------------------------
	'
	'-----------------------------------------------------------------------------
	Private Sub fmnOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fmnOption.Click

		'Parameter Check
		If Check_Data_Value() = False Then
			Exit Sub
		End If

		'Check enable
		If mnTool.Enabled = False Then
			Exit Sub
		End If

		'Check m_ObjData object
		If (m_objData Is Nothing) = False Then
			' The dialog starts from the current folder, and it is also given the default folder.
			FDlg_Option.TxOptionPath.Text = m_objData.DataFolder
			FDlg_Option.m_defFolder = m_objData.DefaultDataFolder
			FDlg_Option.m_objLocalize = m_objLocalize
			If FDlg_Option.ShowDialog = Windows.Forms.DialogResult.OK Then
				'Check folder path
				If FDlg_Option.TxOptionPath.Text.Length > 0 Then
					' Print files are deleted while DataFolder still points at the old folder.
					DeletePrintFile()

					m_objData.DataFolder = FDlg_Option.TxOptionPath.Text

					' The data object is shut down and released, then RestartDC asks the host to
					' rebuild the page on the new folder. Until then, m_objData is Nothing. An
					' empty path leaves everything as it was.
					m_objData.Terminate()
					m_objData = Nothing

					RaiseEvent RestartDC()
				End If
			End If
		End If
	End Sub

    Private Sub fmnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fmnExit.Click
        '上記グラフ、一覧表印刷を行うと
        ' Temp フォルダにコピーし、ファイルが削除されないため、削除するようにする。
        DeletePrintFile()
        ' These deletions run before the checks below. The temporary files are removed even when
        ' the checks stop the window from closing.
        DC_bookmark.DeleteBookmarkTmpFile()

        'Parameter Check
        If Check_Data_Value() = False Then
            Exit Sub
        End If

        'Check enable
        If mnTool.Enabled = False Then
            Exit Sub
        End If

        ' Closes the main window rather than calling Application.Exit, which under Mono closes the
        ' forms without FormClosed, the event in which the window's place and size are kept.
        FindForm().Close()
    End Sub

    Private Sub vmnModeBar_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles vmnModeBar.Click
        Dim _vmn As ToolStripMenuItem
        _vmn = CType(sender, ToolStripMenuItem)

        ' The item's Checked state is read after the click has been handled, so it gives the
        ' visibility the user asked for. The mode bar belongs to the host, so the change is sent
        ' as an event.
        VisibleModeMenuBar(_vmn.Checked)

    End Sub

	'-----------------------------------------------------------------------------
	'
	'-----------------------------------------------------------------------------
	Private Sub vmnToolBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vmnToolBar.Click
		Dim vmn As ToolStripMenuItem
		vmn = CType(sender, ToolStripMenuItem)

		' The toolbar is part of this control, so it is shown or hidden directly. The choice is
		' also stored in settings.
		VisibleToolMenuBar(vmn.Checked)
	End Sub

	'-----------------------------------------------------------------------------
	'
	'-----------------------------------------------------------------------------
	Private Sub vmnLogInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vmnLogInfo.Click
		Dim vmn As ToolStripMenuItem
		vmn = CType(sender, ToolStripMenuItem)

		' The log-info panel's visibility follows the menu check mark and is kept in the settings.
		VisibleLogInfoPanel(vmn.Checked)
	End Sub

	'-----------------------------------------------------------------------------
	'
	'-----------------------------------------------------------------------------
	Private Sub vmnGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vmnGraph.Click
		Dim vmn As ToolStripMenuItem
		vmn = CType(sender, ToolStripMenuItem)

		' The profile graph panel's visibility follows the menu check mark and is kept in the
		' settings.
		VisibleProfileGraphPanel(vmn.Checked)
	End Sub

    '-----------------------------------------------------------------------------
    'Graph screen scroll mode
    '-----------------------------------------------------------------------------
    Private Sub vmnScrollMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vmnScrollMode.Click
        Dim _vmn As ToolStripMenuItem
        _vmn = CType(sender, ToolStripMenuItem)

        ' The two scroll-mode items behave like radio buttons. Clicking the mode that is already
        ' active changes nothing, and both check marks are set together so exactly one stays
        ' checked.
        If My.Settings.gV_GraphScrollMode = False Then
            My.Settings.gV_GraphScrollMode = True
            GraphScrollModeChange(True)

            vmnScrollMode.Checked = True
            vmnNoScrollMode.Checked = False
        End If
    End Sub

    '-----------------------------------------------------------------------------
    'Graph screen no scroll mode
    '-----------------------------------------------------------------------------
    Private Sub vmnNoScrollMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vmnNoScrollMode.Click
        Dim _vmn As ToolStripMenuItem
        _vmn = CType(sender, ToolStripMenuItem)

        ' This mirrors vmnScrollMode_Click. It acts only when scroll mode is currently on.
        If My.Settings.gV_GraphScrollMode = True Then
            My.Settings.gV_GraphScrollMode = False
            GraphScrollModeChange(False)

            vmnScrollMode.Checked = False
            vmnNoScrollMode.Checked = True
        End If
    End Sub

    '-----------------------------------------------------------------------------
    'Graph screen scroll mode change
    '-----------------------------------------------------------------------------
    Private Sub GraphScrollModeChange(ByVal bScrollMode As Boolean)
        ' The graph control redraws in the mode chosen. The setting has already been stored by the
        ' caller.
        dcGraph.ShowModeChange(bScrollMode)
    End Sub

    '-----------------------------------------------------------------------------
    'Visible ModeBar Menu
    '-----------------------------------------------------------------------------
    Private Sub VisibleModeMenuBar(ByVal bVisibility As Boolean)
        My.Settings.gV_ModeBar = bVisibility
        ' No control in this class is changed here. Showing the bar is left to whoever handles
        ' SetModeBarVisible.
        RaiseEvent SetModeBarVisible(bVisibility)
    End Sub

    '-----------------------------------------------------------------------------
    'Visible ToolBar Menu
    '-----------------------------------------------------------------------------
    Private Sub VisibleToolMenuBar(ByVal bVisibility As Boolean)
        My.Settings.gV_ToolBar = bVisibility
        ' The setting is written before the toolbar changes, so it persists the same value that is
        ' applied.
        tbToolBar.Visible = bVisibility
    End Sub

	'-----------------------------------------------------------------------------
	'Visible Log Info Panel
	'-----------------------------------------------------------------------------
	Private Sub VisibleLogInfoPanel(ByVal bVisibility As Boolean)
		My.Settings.gV_LogInfoPanel = bVisibility
		' The table layout panel is hidden, and the space it used is left to the panels around it.
		tplLogInfoPanel.Visible = bVisibility
	End Sub

    '-----------------------------------------------------------------------------
    'Visible Profile Graph Panel
    '-----------------------------------------------------------------------------
    Private Sub VisibleProfileGraphPanel(ByVal bVisibility As Boolean)
        My.Settings.gV_ProfileGraphPanel = bVisibility
        ' The profile graph panel is hidden in the same way, and the setting is stored first.
        tplProfileGraphPanel.Visible = bVisibility
    End Sub

	'-----------------------------------------------------------------------------
	'Transfer
	'-----------------------------------------------------------------------------
	Private Sub tmnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnTransfer.Click
		Dim aryModelInfo As Array
		Dim strPlugInPath As String
		Dim lIndex As Integer
		Dim bGoDownload As Boolean
		Dim arySelectDeviceInfo As Array

        'Parameter Check
        If Check_Data_Value() = False Then
            Exit Sub
        End If

        'Check enable
        If mnTool.Enabled = False Then
            Exit Sub
        End If

        ' Without the communication object or the data object, nothing is disabled and no transfer
        ' starts.
        If (m_objComm Is Nothing) = False AndAlso _
           (m_objData Is Nothing) = False Then

            'Disable Menu, Toolbar, KeyEvent
            EnableCommItems(False, True)

            strPlugInPath = m_objData.PlugInFolder
            ' Supported models come from the plug-ins in the data object's plug-in folder. A
            ' result of Nothing skips the download, and the items stay disabled until the status
            ' check at the end.
            aryModelInfo = m_objComm.EnumSupportedModel(strPlugInPath)

            If Not aryModelInfo Is Nothing Then
                Dim _curIndex As Integer = -1
                For lIndex = 0 To aryModelInfo.GetUpperBound(0)
                    ' The model selected in the toolbar combo box is matched by name with a
                    ' case-sensitive compare. If nothing matches, _curIndex stays -1 and no
                    ' download runs.
                    If (String.Compare(aryModelInfo.GetValue(lIndex).Name.ToString(), tbcbModelList.SelectedItem.ToString()) = 0) Then
                        _curIndex = lIndex
                        Exit For
                    End If
                Next
                If (0 <= _curIndex) Then

#Region "TransferFromDevice"
                    'Enable Transferring ToolBar
                    tbbDevStatus.Image = My.Resources.lg_tm_dc2pc
                    tbbDevStatus.Enabled = True

                    ' Pumping messages and pausing briefly lets the new status image paint before
                    ' the blocking work starts.
                    Application.DoEvents()
                    Thread.Sleep(100)

                    ' Selecting Models

                    Dim stCommModelInfo As CModelInfo
                    Dim stCommProductInfo As CProductInfo
                    Dim objProduct As CProduct

                    Dim bResult As Boolean = True

                    stCommModelInfo = New CModelInfo(aryModelInfo(_curIndex))

                    objProduct = m_objData.GetProduct(True)
                    ' The product info is looked up by the same model name that was matched above.
                    stCommProductInfo = objProduct.GetProductInfo(aryModelInfo.GetValue(_curIndex).Name.ToString(), False)

                    bGoDownload = True

                    ' The outer loop repeats only while bResult is True. Both the
                    ' completed-download path and the failed-download path set it to False. Only
                    ' Retry, after an open failure or when no device is found, runs another pass.
                    Do
                        arySelectDeviceInfo = m_objComm.EnumConnectedDev(stCommModelInfo, False)
                        If Not arySelectDeviceInfo Is Nothing AndAlso _
                              arySelectDeviceInfo.GetLength(0) > 0 Then

                            Dim stCommDevInfo As CConnectedDevInfo
                            Dim eDownloadStatus As CDCComm.DCDownloadStatus
                            Dim objLogData As CLogData
                            Dim objLogDatalist As CLogDatalist

                            ' Only the first connected device found is used.
                            stCommDevInfo = New CConnectedDevInfo(arySelectDeviceInfo(0))

                            If m_objComm.Open(stCommProductInfo, stCommModelInfo, stCommDevInfo, False) = True Then
                                ' Download All Log and Profile Data

                                ' Requesting Download All Log and Profile Data
                                m_objComm.RequestDownload()

                                ' Ending handling(Progress and Error)
                                eDownloadStatus = CDCComm.DCDownloadStatus.NONE
                                ' The cache status is polled every 500 ms, with messages pumped so
                                ' the UI keeps responding. The loop leaves on any status other
                                ' than PROC. NONE and FAIL both fall through to the not-FILL
                                ' branch, which ends the transfer.
                                Do
                                    Application.DoEvents()
                                    Thread.Sleep(500)

                                    eDownloadStatus = m_objComm.CacheStatus
                                    Select Case eDownloadStatus
                                        Case CDCComm.DCDownloadStatus.NONE
                                        Case CDCComm.DCDownloadStatus.PROC
                                        Case CDCComm.DCDownloadStatus.FILL
                                        Case CDCComm.DCDownloadStatus.FAIL
                                            ' On FAIL, the error reason is stored before leaving
                                            ' the loop. TransferStatus stays DEVICE_NONE for every
                                            ' other status.
                                            TransferStatus = m_objComm.CacheErrorReason
                                    End Select

                                Loop While (eDownloadStatus = CDCComm.DCDownloadStatus.PROC)

                                If eDownloadStatus = CDCComm.DCDownloadStatus.FILL Then
                                    ' Saveing Logdata files
                                    objLogDatalist = m_objComm.GetLogDataList()
                                    objLogData = Nothing
                                    ' Count() - 1 gives the last index. For example, 3 logs are
                                    ' saved as items 0, 1 and 2, and an empty list skips the loop.
                                    For lIndex = 0 To CInt(objLogDatalist.Count() - 1)
                                        'Get LogData by DriveName and index
                                        objLogData = objLogDatalist.Item(lIndex)

                                        If (objLogData Is Nothing) = False Then
                                            Dim _uiLogId As Integer
                                            _uiLogId = m_objData.SaveLogData(objLogData, False)
                                            ' A log ID of -1 means the save failed. The data
                                            ' object's error code is recorded, and the remaining
                                            ' logs are not saved.
                                            If (-1 = _uiLogId) Then
                                                TransferStatus = m_objData.lastException.ErrorCode
                                                bGoDownload = False
                                                Exit For
                                            End If
                                            Dim nSurfaceHour As Integer = 0
                                            Dim nSurfaceMinute As Integer = 0
                                            ' The surface interval is passed as 0 h 0 min for each
                                            ' downloaded log.
                                            m_objData.UpdatePGTList(_uiLogId, nSurfaceHour, nSurfaceMinute)
                                        Else
                                            'Save error
                                            TransferStatus = m_objData.lastException.ErrorCode
                                            bGoDownload = False
                                            Exit For
                                        End If
                                    Next
                                    ' After a completed download, the outer loop ends whether or
                                    ' not every save succeeded.
                                    bResult = False
                                Else
                                    bResult = False
                                    bGoDownload = False
                                End If

                                ' Closing
                                If m_objComm.IsOpened Then
                                    ' A close error is recorded only when no earlier error was
                                    ' stored, so the first failure is the one that is kept.
                                    If m_objComm.Close(False) = False AndAlso Transfer_Status.DEVICE_NONE = TransferStatus Then
                                        TransferStatus = m_objComm.lastException.ErrorCode
                                    End If
                                End If
                            Else
                                Dim _msg As New System.Text.StringBuilder
                                _msg.Append(m_strDevOpenErr)
                                ' Cancel ends the retry loop. Retry leaves bResult True, so the
                                ' next pass enumerates devices and tries to open again.
                                If (MsgBox(_msg.ToString(), MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, TopLevelControl.Text) = MsgBoxResult.Cancel) Then
                                    bResult = False
                                    bGoDownload = False
                                End If
                            End If
                        Else
                            ' Next Retry
                            Dim _msg As New System.Text.StringBuilder
                            _msg.Append(m_strDevOpenErr)
                            ' This is the retry prompt for when no device was found. It shows the
                            ' same message, and the choice is handled the same way.
                            If (MsgBox(_msg.ToString(), MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxSetForeground, TopLevelControl.Text) = MsgBoxResult.Cancel) Then
                                bResult = False
                                bGoDownload = False
                            End If
                        End If

                    Loop While bResult

                    ' The idle transfer image is restored only on success. After an error, the
                    ' status button keeps the transfer image.
                    If Transfer_Status.DEVICE_NONE = TransferStatus Then
                        tbbDevStatus.Image = My.Resources.lg_trn
                    End If

                    'Update the Date log list
                    dcDiveList.UpdateDiveLogList(False)

#End Region
                End If
            End If

            ' On success, the menus and toolbar are enabled again. After an error they stay
            ' disabled here.
            If Transfer_Status.DEVICE_NONE = TransferStatus Then
                Application.DoEvents()

                'Enable Menu, Toolbar, KeyEvent
                EnableCommItems(True, False)
            Else
                If Not tbToolBar.Visible Then
                    ' When the toolbar is hidden, the status button cannot be clicked by the user,
                    ' so its click is raised in code instead.
                    tbbDevStatus.PerformClick()
                End If
            End If
        End If
    End Sub

End Class
