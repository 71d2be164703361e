' Drives the dive log page's menus and toolbar: it locks the controls during device communication,
' starts the page and restores its saved view, and adds, deletes, recycles and prints logs.
' InitializeDC must run before any menu handler, because they all use the shared m_objData and
' m_objLocalize objects it stores. Each handler first returns early when Check_Data_Value fails or
' when mnTool is disabled, and EnableCommItems(False) disables mnTool while the device is busy.
' Printing runs in two steps: an HTML page and a graph image are written to the data folder, then
' a hidden WebBrowser loads the page and hands off to PrintDiveDocument.
#Region " Imports "

Imports System
Imports System.Globalization
Imports DiveLogBookLib.calcModule

#End Region

Partial Public Class DC_pagelog
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

#End Region

#Region "Event handling"

    ''' <summary>
    ''' Handler signature for the enable flag; EnableCommItems raises EnableDCComm with the same
    ''' value it applied to its own controls.
    ''' </summary>
    Public Delegate Sub EnableDCCommEventHandler(ByVal bEnable As Boolean)
    Public Delegate Sub RestartDCEventHandler()
    Public Delegate Sub SetModeBarVisibleEventHandler(ByVal bVisible As Boolean)

#End Region

#Region "Private Members"

    Private m_strDevOpenErr As String = ""

    ''' <summary>
    ''' Setting DEVICE_NONE shows the normal transfer icon and unlocks the controls. Any other value
    ''' shows the error icon and keeps them locked, pausing briefly so the change is painted.
    ''' </summary>
    Private Property TransferStatus() As Integer     ' 0:ok, other:error number
        Get
            Return m_TransferErrNum
        End Get
        Set(ByVal value As Integer)
            m_TransferErrNum = value
            If m_TransferErrNum = Transfer_Status.DEVICE_NONE Then
                tbbDevStatus.Image = My.Resources.lg_trn
                EnableCommItems(True, False)
            Else
                tbbDevStatus.Image = My.Resources.lg_trnerr
                EnableCommItems(False, True)
                ' EnableCommItems(False) has just set the wait cursor, so it is reset here so that
                ' an error state does not look busy.
                Me.Cursor = Cursors.Default
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every toolbar button, top-level menu and the model combo follow one flag, so no command can
    ''' start while a transfer runs; FeatureControl and the EnableDCComm event pass the same flag
    ''' on.
    ''' </summary>
    Private Sub EnableCommItems(ByVal bEnable As Boolean, Optional ByVal bSleep As Boolean = False)
        If bEnable Then
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.WaitCursor
        End If
        tbbAddLogData.Enabled = bEnable
        tbbPrint.Enabled = bEnable
        tbbRecycle.Enabled = bEnable
        tbbSetInformation.Enabled = bEnable
        tbbSetTime.Enabled = bEnable
        tbbSetWorldTime.Enabled = bEnable
        tbbTransfer.Enabled = bEnable
        mnFile.Enabled = bEnable
        mnTool.Enabled = bEnable
        mnHelp.Enabled = bEnable
        mnView.Enabled = bEnable
        tbcbModelList.Enabled = bEnable
        FeatureControl(bEnable)
        RaiseEvent EnableDCComm(bEnable)
        ' DoEvents lets the disabled controls and cursor repaint before the UI thread blocks for
        ' 300 ms; without it the sleep would freeze a stale screen.
        If bSleep Then
            Application.DoEvents()
            System.Threading.Thread.Sleep(300)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the list row in step when the info panel changes a log, refreshing only that row
    ''' instead of rebuilding the list.
    ''' </summary>
    Private Sub ChangedLogListIndex(ByVal idxLogList As Integer) Handles dcDiveInfo.ChangedLogListIndex
        dcDiveList.UpdateDiveLogListItemByLogListIdx(idxLogList, False)
    End Sub

#End Region

#Region "Constructor and Initializer and Window events"

    ''' <summary>
    ''' CheckUserConfig runs before InitializeComponent and the handlers are attached after it,
    ''' because the child controls exist only once InitializeComponent has built them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        '' ワーニング　回避
        m_CurrentProductIndex = -1
        ''
        ''
        '' Load User config
        CheckUserConfig()
        '' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        ' Add the event handler
        AddHandler dcDiveList.SelectedDiveLogData, AddressOf DiveList_SelectedDiveLogData
        AddHandler dcDiveList.ListViewFocusEnter, AddressOf DiveList_ListViewFocusEnter
        AddHandler dcDiveList.ListViewFocusLeave, AddressOf DiveList_ListViewFocusLeave
        AddHandler dcGraph.UpdatePGTGraph, AddressOf OnUpdateGraphPgt

        ' Each view menu check mark is set from its saved setting and the matching panel or bar is
        ' shown or hidden to match, so the menu and layout agree at startup.
        vmnLogInfo.Checked = My.Settings.gV_LogInfoPanel
        VisibleLogInfoPanel(My.Settings.gV_LogInfoPanel)
        vmnGraph.Checked = My.Settings.gV_ProfileGraphPanel
        VisibleProfileGraphPanel(My.Settings.gV_ProfileGraphPanel)
        vmnModeBar.Checked = My.Settings.gV_ModeBar
        VisibleModeMenuBar(My.Settings.gV_ModeBar)
        vmnToolBar.Checked = My.Settings.gV_ToolBar
        VisibleToolMenuBar(My.Settings.gV_ToolBar)

        ' The two scroll-mode items are set as opposites of one setting, so exactly one is
        ' checked.
        vmnScrollMode.Checked = My.Settings.gV_GraphScrollMode
        vmnNoScrollMode.Checked = Not My.Settings.gV_GraphScrollMode
    End Sub

    ''' <summary>
    ''' Stores the communication, data and localization objects and passes them to every child
    ''' control; the graph also gets the saved scroll mode. The web registration item and its
    ''' separator are hidden, and the page setup object used later by printing is created here.
    ''' </summary>
    Public Function InitializeDC(ByVal dcComm As CDCComm, _
                                            ByVal dcData As CDCData, _
                                            ByVal dcLocalize As CDCLocalize) As Boolean
        hmnWebRegist.Visible = False
        toolStripSeparator5.Visible = False
        m_objComm = dcComm
        m_objData = dcData
        m_objLocalize = dcLocalize
        dcDiveList.InitializeDC(m_objData, dcLocalize)
        dcDiveInfo.InitializeDC(m_objData, dcLocalize)
        dcGraph.InitializeDC(m_objData, dcLocalize, Nothing, My.Settings.gV_GraphScrollMode)
        dcGraphPgt.InitializeDC(dcLocalize)
        ' Setup file object to backup/restore DC library setup parameter
        m_objPageSetup = New CDCPageSetupRegs(False)
        dcDiveInfo.UpdateRegistrationList()
    End Function

    ''' <summary>
    ''' Quitting is refused when the data check fails or while mnTool is disabled during device
    ''' communication.
    ''' </summary>
    Public Function AllowPageQuit() As Boolean
        If Check_Data_Value() = False Then
            Return False
        End If
        Return mnTool.Enabled
    End Function

#End Region

#Region " Print "

    ''' <summary>
    ''' Removes the temporary HTML and graph image that printing writes to the data folder; a file
    ''' that does not exist is skipped.
    ''' </summary>
    Public Sub DeletePrintFile()
        Dim strPrn As String
        Dim strGraph As String

        strPrn = m_objData.DataFolder & m_PrnHTMLFileName
        strGraph = m_objData.DataFolder & m_PrnGraphFileName
        If My.Computer.FileSystem.FileExists(strPrn) Then
            My.Computer.FileSystem.DeleteFile(strPrn)
        End If
        If My.Computer.FileSystem.FileExists(strGraph) Then
            My.Computer.FileSystem.DeleteFile(strGraph)
        End If
    End Sub

    Private Sub fmnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fmnPrint.Click
        If Check_Data_Value() = False Then
            Exit Sub
        End If
        If Not mnTool.Enabled Then
            Exit Sub
        End If
        If dcDiveList.lvLogList.SelectedItems.Count = 0 Then
            MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_NOT_SELECT_LOGDATA"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        Dim strLang As String
        ' The log printed is the first selected one, even when several rows are selected.
        Dim objLog As CLogData = m_objData.GetDataFileObjectAt(dcDiveList.GetSelectedFirstLogItemIndex())
        strLang = ""
        ' The installed language picks the template set; if it is empty the current culture name,
        ' for example "en-US", is used.
        strLang = CDCLocalize.GetInstalledLanguage()
        If String.IsNullOrEmpty(strLang) Then
            strLang = CultureInfo.CurrentCulture.ToString()
        End If
        Dim objTemplate As CPrintTemplate = m_objData.GetPrintTemplate(strLang)
        ' With no templates for that language the command ends without a message.
        If objTemplate.TemplateCount = 0 Then
            Exit Sub
        End If

        ' Thumbnails are added in template order, so list item j uses image j and its index maps
        ' straight back to a template.
        My.Forms.FDlg_SelPrnTmpl.ilPrnTmpl.Images.Clear()
        Dim i, j As Integer
        Dim strTemplate, strGraph, strHtml As String
        Dim wbPrint As WebBrowser
        For i = 0 To objTemplate.TemplateCount - 1
            ' A copy goes to the list, so the file is released at once.
            Using imgThumb As Image = Image.FromFile(objTemplate.ThumbnailFile(i))
                My.Forms.FDlg_SelPrnTmpl.ilPrnTmpl.Images.Add(New Bitmap(imgThumb))
            End Using
        Next
        My.Forms.FDlg_SelPrnTmpl.lvPrnTemplate.Items.Clear()
        For j = 0 To objTemplate.TemplateCount - 1
            My.Forms.FDlg_SelPrnTmpl.lvPrnTemplate.Items.Add(objTemplate(j), j)
        Next
        My.Forms.FDlg_SelPrnTmpl.lvPrnTemplate.Focus()
        ' OK starts disabled; the index read at the next step takes SelectedItems(0), so a
        ' selection must exist when the dialog returns OK.
        My.Forms.FDlg_SelPrnTmpl.OK_Button.Enabled = False
        If My.Forms.FDlg_SelPrnTmpl.ShowDialog() = DialogResult.OK Then
            strTemplate = objTemplate.TemplateFile(My.Forms.FDlg_SelPrnTmpl.lvPrnTemplate.SelectedItems(0).Index)
            If strTemplate.Length > 0 Then
                ' Page setup is backed up and then cleared before the print form is made.
                m_objPageSetup.Backup()
                m_objPageSetup.Clear()
                strHtml = m_objData.DataFolder & m_PrnHTMLFileName
                m_objData.MakePrintForm(strTemplate, strHtml, dcDiveList.GetSelectedFirstDiveNo(), My.Forms.FDlg_SelPrnTmpl.chkPrintMap.Checked, objLog)
                strGraph = m_objData.DataFolder & m_PrnGraphFileName
                dcGraph.OutputGraphImage(strGraph)
                ' Navigation is asynchronous, so printing cannot happen here; the hidden browser
                ' is added to Controls and PrintDiveDocument prints once DocumentCompleted fires.
                wbPrint = New WebBrowser()
                Me.Controls.Add(wbPrint)
                wbPrint.Visible = False
                AddHandler wbPrint.DocumentCompleted, AddressOf PrintDiveDocument
                wbPrint.Url = New Uri(strHtml, UriKind.Absolute)
            End If
        End If
    End Sub

#End Region

#Region " Menu "

    Private Sub fmnAddLogData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fmnAddLogData.Click
        If Check_Data_Value() = False Then
            Exit Sub
        End If
        If Not mnTool.Enabled Then
            Exit Sub
        End If

        Dim objProduct As CProduct
        Dim nMode As Integer
        Dim objLog As CLogData
        Dim objLogIdx As Object
        Dim nSurfaceHour, nSurfaceMinute As Integer

        ' The system clock must lie between 2002-01-01 and 2099-12-31 before a new log is made.
        If Not (Now >= New Date(2002, 1, 1) AndAlso Now <= New Date(2099, 12, 31)) Then
            MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_TIME_SETTING_INCORRECT"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        objProduct = m_objData.GetProduct(True)
        My.Forms.FDlg_AddData.InitializeDC(objProduct)
        If My.Forms.FDlg_AddData.ShowDialog() = DialogResult.OK Then
            ' The data object is switched to the chosen model for this add and switched back to
            ' the product's current model afterwards, whether the save succeeds, fails or is a
            ' duplicate.
            m_objData.ResetModel(My.Forms.FDlg_AddData.cbModel.Text)
            ' A mode text matching none of the three cases leaves nMode at 0.
            nMode = 0
            Select Case My.Forms.FDlg_AddData.cbMode.Text
                Case FDlg_AddData.m_modeDive
                    nMode = DC_typesLib.DIVEMODE.DM_DIVE
                Case FDlg_AddData.m_modeGage
                    nMode = DC_typesLib.DIVEMODE.DM_GAUGE
                Case FDlg_AddData.m_modeFree
                    nMode = DC_typesLib.DIVEMODE.DM_FREE
            End Select
            objLog = m_objData.MakeNewDataFileObject(My.Forms.FDlg_AddData.cbModel.Text, nMode)
            m_objData.ListFromSelectIndexNo(-2)
            ' A log with the same start time as an existing one is refused and not saved.
            If m_objData.IsSameStartTimeLogDataExisting(objLog) Then
                MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_LOGDATA_DUPLICATE"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' SaveLogData returns the new log's index, or -1 on failure, which shows the
                ' localized alert.
                objLogIdx = m_objData.SaveLogData(objLog, False)
                If objLogIdx = -1 Then
                    m_objData.AlertLocalizeMessage()
                Else
                    nSurfaceHour = 0
                    nSurfaceMinute = 0
                    ' PGT values are recalculated starting from the new log with a zero surface
                    ' interval; the list is then rebuilt with its update flag off and selects the
                    ' new log.
                    m_objData.UpdatePGTList(CInt(objLogIdx), nSurfaceHour, nSurfaceMinute)
                    dcDiveList.Set_Update_List_FLG(False)
                    dcDiveList.UpdateDiveLogList(False)
                    dcDiveList.Set_Update_List_FLG(True)
                    dcDiveList.SelectDiveLogListItemByLogListIdx(CInt(objLogIdx))
                End If
            End If
            m_objData.ResetModel(objProduct.CurrentProduct)
        End If
    End Sub

    Private Sub fmnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fmnDelete.Click
        If Check_Data_Value() = False Then
            Exit Sub
        End If
        If Not mnTool.Enabled Then
            Exit Sub
        End If
        If dcDiveList.lvLogList.SelectedItems.Count = 0 Then
            MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_NOT_SELECT_LOGDATA"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        If MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_MOVETORECYCLE"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
            Dim arrLogIdx As System.Array
            Dim nNextIdx As Integer
            ' The view position of the first selected row is kept so the selection can be restored
            ' after the list shrinks.
            Dim nSelIdx As Integer = dcDiveList.lvLogList.SelectedItems(0).Index
            arrLogIdx = System.Array.CreateInstance(GetType(Integer), dcDiveList.lvLogList.SelectedItems.Count)
            Dim lvItem As ListViewItem
            Dim nLogIdx, nSurfaceHour, nSurfaceMinute, i, nPrevIdx, k As Integer
            For i = 0 To dcDiveList.lvLogList.SelectedItems.Count - 1
                lvItem = dcDiveList.lvLogList.SelectedItems(i)
                ' Each row's log index is read from the text of its last subitem.
                nLogIdx = CInt(Val(lvItem.SubItems(lvItem.SubItems.Count - 1).Text))
                arrLogIdx.SetValue(nLogIdx, i)
            Next
            nNextIdx = -1
            nSurfaceHour = 0
            nSurfaceMinute = 0
            ' Indexes are removed from highest to lowest, so a removal never shifts a lower index
            ' still waiting: for 2, 5 and 7 the order is 7, 5, 2.
            System.Array.Sort(arrLogIdx)
            System.Array.Reverse(arrLogIdx)
            For k = 0 To arrLogIdx.Length - 1
                ' nPrevIdx is reset on each pass so a value from an earlier removal cannot carry
                ' over.
                nPrevIdx = -1
                nNextIdx = m_objData.FindNextDiveIndex(CInt(arrLogIdx.GetValue(k)), nPrevIdx, True)
                m_objData.RemoveDataFile(CUInt(arrLogIdx.GetValue(k)))
                If nNextIdx > -1 Then
                    ' The neighbour was found before the removal, so one at or past the removed
                    ' slot moves down by one: removing 5 with next dive 6 makes it 5.
                    If nNextIdx >= arrLogIdx.GetValue(k) Then
                        nNextIdx = nNextIdx - 1
                    End If
                    ' PGT is recalculated from the following dive, or from the previous dive when
                    ' there is no following one.
                    m_objData.UpdatePGTList(nNextIdx, nSurfaceHour, nSurfaceMinute)
                ElseIf nPrevIdx > -1 Then
                    If nPrevIdx >= arrLogIdx.GetValue(k) Then
                        nPrevIdx = nPrevIdx - 1
                    End If
                    m_objData.UpdatePGTList(nPrevIdx, nSurfaceHour, nSurfaceMinute)
                End If
            Next
            dcDiveList.Set_Update_List_FLG(False)
            dcDiveList.UpdateDiveLogList(False)
            dcDiveList.Set_Update_List_FLG(True)
            ' If the list is now shorter than the old selection, the last row is selected: 10
            ' rows, row 9 selected, 2 deleted leaves 8 rows, so row 7 is selected.
            If dcDiveList.lvLogList.Items.Count - 1 < nSelIdx Then
                dcDiveList.UpdateDiveLogListItemByListViewIdx(dcDiveList.lvLogList.Items.Count - 1, True)
            Else
                dcDiveList.UpdateDiveLogListItemByListViewIdx(nSelIdx, True)
            End If
        End If
    End Sub

    Private Sub fmnRecycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fmnRecycle.Click
        If Check_Data_Value() = False Then
            Exit Sub
        End If
        If Not mnTool.Enabled Then
            Exit Sub
        End If
        ' Nothing happens without a data object; columns are added only when localization is set.
        ' ListView.Clear also removes columns, so reopening does not duplicate them.
        If m_objData IsNot Nothing Then
            If m_objLocalize IsNot Nothing Then
                My.Forms.FDlg_Recycle.lvRecycle.Clear()
                My.Forms.FDlg_Recycle.lvRecycle.View = View.Details
                My.Forms.FDlg_Recycle.lvRecycle.Columns.Add(m_objLocalize.GetDCString("ID_RECYCLEDATA_LIST_DIVENO"), 100)
                My.Forms.FDlg_Recycle.lvRecycle.Columns.Add(m_objLocalize.GetDCString("ID_RECYCLEDATA_LIST_PLACE"), 120)
                My.Forms.FDlg_Recycle.lvRecycle.Columns.Add(m_objLocalize.GetDCString("ID_RECYCLEDATA_LIST_SITE"), 150)
                My.Forms.FDlg_Recycle.lvRecycle.Columns.Add(m_objLocalize.GetDCString("ID_RECYCLEDATA_LIST_DATE"), 120)
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim objGarbage As CGarbage = m_objData.GetGarbage()
            If objGarbage IsNot Nothing Then
                My.Forms.FDlg_Recycle.lvRecycle.BeginUpdate()
                My.Forms.FDlg_Recycle.lvRecycle.Items.Clear()
                Dim lvItem As ListViewItem
                Dim objInfo As CLogInfo
                Dim i As Integer
                For i = 0 To objGarbage.ItemCount - 1
                    objInfo = objGarbage(i)
                    If objInfo IsNot Nothing Then
                        ' The last subitem stores the garbage index i, so the dialog can map a row
                        ' back to its entry; skipped Nothing entries do not renumber the others.
                        lvItem = New ListViewItem("Dive " & objInfo.No.ToString())
                        If i = 0 Then
                            lvItem.Selected = True
                        End If
                        lvItem.SubItems.Add(objInfo.Place.ToString())
                        lvItem.SubItems.Add(objInfo.Site.ToString())
                        ' The date is zero-padded as year/month/day, for example 2005/03/07.
                        lvItem.SubItems.Add(objInfo.Year.ToString("D4") & "/" & objInfo.Month.ToString("D2") & "/" & objInfo.Day.ToString("D2"))
                        lvItem.SubItems.Add(i.ToString())
                        My.Forms.FDlg_Recycle.lvRecycle.Items.Add(lvItem)
                    End If
                Next
                My.Forms.FDlg_Recycle.lvRecycle.EndUpdate()
                ' The buttons follow ItemCount, not the number of rows actually added.
                If objGarbage.ItemCount > 0 Then
                    My.Forms.FDlg_Recycle.btnDelete.Enabled = True
                    My.Forms.FDlg_Recycle.btnEmpty.Enabled = True
                    My.Forms.FDlg_Recycle.btnRestore.Enabled = True
                Else
                    My.Forms.FDlg_Recycle.btnDelete.Enabled = False
                    My.Forms.FDlg_Recycle.btnEmpty.Enabled = False
                    My.Forms.FDlg_Recycle.btnRestore.Enabled = False
                End If
                ' The dialog gets the data and garbage objects before it opens, and the log list
                ' is rebuilt after it closes to show any changes made there.
                My.Forms.FDlg_Recycle.m_objData = m_objData
                My.Forms.FDlg_Recycle.m_objGarbage = objGarbage
                My.Forms.FDlg_Recycle.lvRecycle.Focus()
                My.Forms.FDlg_Recycle.ShowDialog()
                dcDiveList.UpdateDiveLogList(False)
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region

#Region "Event handling (NOTE: Please disp some hints with event contens)"

    Public Sub DiveList_SelectedDiveLogData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dcl As DC_list = CType(sender, DC_list)
        ' When a log is selected, the graph and the info panel both load the first selected log;
        ' otherwise both are cleared with index -1.
        If dcl.SelectedFirstLogIdx >= 0 Then ' mean acutual item selected
            Dim dcLog As CLogData = m_objData.GetDataFileObjectAt(dcDiveList.GetSelectedFirstLogItemIndex)
            Me.Cursor = Cursors.WaitCursor
            dcGraph.UpdateLogInfo(dcDiveList.GetSelectedFirstLogItemIndex(), dcLog, False)
            dcDiveInfo.UpdateLogData(dcDiveList.GetSelectedFirstLogItemIndex(), dcLog)
            Me.Cursor = Cursors.Default
        Else
            dcDiveInfo.UpdateLogInfo(-1)
            dcGraph.UpdateLogInfo(-1, Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' The Delete key opens the delete command only while the log list has focus, so pressing
    ''' Delete in other fields never removes logs.
    ''' </summary>
    Public Sub DiveList_ListViewFocusEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fmnDelete.ShortcutKeys = Keys.Delete
    End Sub

    Public Sub DiveList_ListViewFocusLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fmnDelete.ShortcutKeys = Keys.None
    End Sub
#End Region

End Class
