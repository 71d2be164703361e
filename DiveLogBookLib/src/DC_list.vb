' Shows dive logs from a CDCData source in a ListView with custom drawing, and exports the
' selected logs as tab-separated text by drag and drop. InitializeDC must supply the data and
' localization objects before Load runs. Load builds the columns and calls UpdateDiveLogList,
' which adds one row per log. Each row carries a hidden trailing cell holding its log index, so
' GetLogItemIndex can map a row back to data after sorting. PrevSelectedFirstLogItem holds the row
' index of the first selected item; the refresh, sort and selection code keeps it current and
' raises SelectedDiveLogData for the host. Separate handlers paint the headers, the alternating
' row backgrounds and the cell text with grid lines.
Imports System.Drawing.Drawing2D
Imports System.Text
Imports DC_typesLib
Imports DC_dataLib
Imports DC_commLib

Partial Public Class DC_list

#Region "Member Variable"
    ''' <summary>
    ''' Log source set by InitializeDC. LogInfo(i) and GetDataFileObjectAt(i) are read with the log
    ''' index stored in each row's hidden last cell. While this is Nothing, UpdateDiveLogList only
    ''' clears the list and single-row updates do nothing.
    ''' </summary>
    Private m_objData As CDCData
    ''' <summary>
    ''' Supplies localized column headers, mode names and export labels. When Nothing, the list
    ''' falls back to fixed English text and ItemDrag exports nothing.
    ''' </summary>
    Private m_objLocalize As CDCLocalize

    ''' <summary>
    ''' True between KeyDown and KeyUp on the list. While it is set, ItemSelectionChanged does not
    ''' reset the selection index to -1.
    ''' </summary>
    Private m_bKeyDown As Boolean = False 'キーイベントコントロール用

    'ListView初期設定時の横幅'
    Private Const LI_SIZE_DiveNo As Integer = 90
    Private Const LI_SIZE_Location As Integer = 160
    Private Const LI_SIZE_Site As Integer = 160
    Private Const LI_SIZE_Date As Integer = 140
    Private Const LI_SIZE_Mode As Integer = 140
    Private Const LI_SIZE_Model As Integer = 140

    ''' <summary>
    ''' When True, UpdateDiveLogList selects the first row it builds and always raises
    ''' SelectedDiveLogData. When False, the old selection index is kept and the event fires only if
    ''' that index is below the new row count. It is changed through Set_Update_List_FLG.
    ''' </summary>
    Private Update_List_FLG As Boolean = True

    ''' <summary>
    ''' Direction last given to LogListItemComparer. One value is shared by all columns, so each
    ''' header click flips it whichever column is clicked: clicking Date and then Site sorts Date
    ''' descending and then Site ascending.
    ''' </summary>
    Private m_curSorting As LogListItemComparer.SortMode
#End Region

#Region "Event Define"
    ''' <summary>
    ''' Raised when the first selected row changes, when the selection is dropped outside mouse and
    ''' key use, and after UpdateDiveLogList refills the list. Handlers read SelectedFirstLogIdx or
    ''' GetSelectedFirstDiveNo.
    ''' </summary>
    Public Event SelectedDiveLogData(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Relays the list view's Enter and Leave events, passing the list view itself as sender.
    ''' </summary>
    Public Event ListViewFocusEnter(ByVal sender As Object, ByVal e As EventArgs)

    Public Event ListViewFocusLeave(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "Function"

    ''' <summary>
    ''' Returns the list-view row index of the first selected item, or -1 when none. Pass it to
    ''' GetLogItemIndex to get the log index, because the two differ once the list is sorted.
    ''' </summary>
    Public ReadOnly Property SelectedFirstLogIdx() As Integer
        Get
            Return PrevSelectedFirstLogItem
        End Get
    End Property

    ''' <summary>
    ''' Takes effect on the next UpdateDiveLogList call; rows already built are not changed.
    ''' </summary>
    Public Sub Set_Update_List_FLG(ByVal val As Boolean)

        Update_List_FLG = val

    End Sub

    ''' <summary>
    ''' Maps the first selected row to its log through the hidden index cell and returns that log's
    ''' dive number. Returns 0 when no data source is set.
    ''' </summary>
    Public Function GetSelectedFirstDiveNo() As Integer
        Dim retval As Integer = 0
        Dim idxList As Integer = GetLogItemIndex(PrevSelectedFirstLogItem)
        If Not m_objData Is Nothing Then
            Dim objLogInfo As CLogInfo = m_objData.LogInfo(idxList)
            retval = CInt(objLogInfo.No)
        End If
        Return (retval)
    End Function

    ''' <summary>
    ''' Log index of the first selected row, or -1 when no row is selected.
    ''' </summary>
    Public Function GetSelectedFirstLogItemIndex() As Integer
        Return GetLogItemIndex(PrevSelectedFirstLogItem)
    End Function

    ''' <summary>
    ''' Reads the hidden last cell that UpdateDiveLogList fills with the log's position in
    ''' m_objData, so the mapping survives sorting. Val turns non-numeric text into 0, and a
    ''' negative row index returns -1. For example, after a descending sort row 0 may hold "7",
    ''' which gives log index 7.
    ''' </summary>
    Public Function GetLogItemIndex(ByVal idxListView As Integer) As Integer
        Dim retval As Integer = -1
        If idxListView > -1 Then
            Dim liItem As ListViewItem = lvLogList.Items.Item(idxListView)
            retval = CInt(Val(liItem.SubItems.Item(liItem.SubItems.Count - 1).Text))
        End If
        Return retval
    End Function
#End Region

    ''' <summary>
    ''' Clear removes the columns as well as the rows, so the six columns are rebuilt on each load
    ''' with widths from the LI_SIZE constants. If InitializeDC has not run, the headers are English
    ''' and the list ends up empty.
    ''' </summary>
    Private Sub DC_list_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Initialize List Items
        lvLogList.Clear()
        lvLogList.View = View.Details
        lvLogList.BeginUpdate()

        If Not m_objLocalize Is Nothing Then
            lvLogList.Columns.Add(m_objLocalize.GetDCString("ID_LOGLIST_DIVENO"), LI_SIZE_DiveNo)
            lvLogList.Columns.Add(m_objLocalize.GetDCString("ID_LOGLIST_PLACE"), LI_SIZE_Location)
            lvLogList.Columns.Add(m_objLocalize.GetDCString("ID_LOGLIST_SITE"), LI_SIZE_Site)
            lvLogList.Columns.Add(m_objLocalize.GetDCString("ID_LOGLIST_DATE"), LI_SIZE_Date)
            lvLogList.Columns.Add(m_objLocalize.GetDCString("ID_LOGLIST_MODE"), LI_SIZE_Mode)
            lvLogList.Columns.Add(m_objLocalize.GetDCString("ID_LOGLIST_MODEL"), LI_SIZE_Model)
        Else
            lvLogList.Columns.Add("Dive No.", LI_SIZE_DiveNo)
            lvLogList.Columns.Add("Location", LI_SIZE_Location)
            lvLogList.Columns.Add("Site", LI_SIZE_Site)
            lvLogList.Columns.Add("Date", LI_SIZE_Date)
            lvLogList.Columns.Add("MODE", LI_SIZE_Mode)
            lvLogList.Columns.Add("Model", LI_SIZE_Model)
        End If
        lvLogList.EndUpdate()

        UpdateDiveLogList()
    End Sub

    ''' <summary>
    ''' Refreshes the cells of the row holding log idxLogList and then makes it the only selected
    ''' row.
    ''' </summary>
    Public Sub SelectDiveLogListItemByLogListIdx(ByVal idxLogList As Integer)
        UpdateDiveLogListItemByLogListIdx(idxLogList, True)
    End Sub

    ''' <summary>
    ''' Searches the rows linearly by hidden log index, so cost grows with the row count. If no row
    ''' holds idxLogList, nothing happens.
    ''' </summary>
    Public Sub UpdateDiveLogListItemByLogListIdx(ByVal idxLogList As Integer, Optional ByVal bSelect As Boolean = False)
        Dim idxListView As Integer = -1
        For idx As Integer = 0 To lvLogList.Items.Count - 1
            If GetLogItemIndex(idx) = idxLogList Then
                idxListView = idx
                Exit For
            End If
        Next
        If idxListView >= 0 Then
            UpdateDiveLogListItemByListViewIdx(idxListView, bSelect)
        End If
    End Sub


    ''' <summary>
    ''' Rewrites the six visible cells of one existing row from the current CLogInfo and leaves the
    ''' hidden index cell untouched, so it suits edits to a log that is already listed. A Nothing
    ''' Model leaves the previous Model text in place.
    ''' </summary>
    Public Sub UpdateDiveLogListItemByListViewIdx(ByVal idxListView As Integer, Optional ByVal bSelect As Boolean = False)
        If Not m_objData Is Nothing AndAlso idxListView >= 0 Then
            Dim idxList As Integer = GetLogItemIndex(idxListView)
            Dim objLogInfo As CLogInfo = m_objData.LogInfo(idxList)
            Dim liCur As ListViewItem = lvLogList.Items.Item(idxListView)
            ' Update Item Data
            liCur.SubItems.Item(0).Text = "Dive " + objLogInfo.No.ToString()
            liCur.SubItems.Item(1).Text = objLogInfo.Place.ToString()
            liCur.SubItems.Item(2).Text = objLogInfo.Site.ToString()
            ' Year is padded to four digits and month and day to two, slash-separated; year 7,
            ' month 3, day 9 gives "0007/03/09".
            liCur.SubItems.Item(3).Text = objLogInfo.Year.ToString("D4") & "/" & objLogInfo.Month.ToString("D2") & "/" & objLogInfo.Day.ToString("D2")

            If Not m_objLocalize Is Nothing Then
                ' Any mode other than the three known ones shows "-". The same mapping is repeated
                ' in UpdateDiveLogList, so both places must be changed together.
                Select Case objLogInfo.Mode
                    Case DIVEMODE.DM_DIVE
                        liCur.SubItems.Item(4).Text = m_objLocalize.GetDCString("ID_MODE_DIVE")
                    Case DIVEMODE.DM_GAUGE
                        liCur.SubItems.Item(4).Text = m_objLocalize.GetDCString("ID_MODE_GAGE")
                    Case DIVEMODE.DM_FREE
                        liCur.SubItems.Item(4).Text = m_objLocalize.GetDCString("ID_MODE_FREE")
                    Case Else
                        liCur.SubItems.Item(4).Text = "-"
                End Select
            Else
                Select Case objLogInfo.Mode
                    Case DIVEMODE.DM_DIVE
                        liCur.SubItems.Item(4).Text = "DIVE"
                    Case DIVEMODE.DM_GAUGE
                        liCur.SubItems.Item(4).Text = "GAGE"
                    Case DIVEMODE.DM_FREE
                        liCur.SubItems.Item(4).Text = "FREE"
                    Case Else
                        liCur.SubItems.Item(4).Text = "-"
                End Select
            End If

            If Not objLogInfo.Model Is Nothing Then
                liCur.SubItems.Item(5).Text = objLogInfo.Model
            End If

            ' All rows are deselected first so that exactly this row ends up selected; those
            ' deselection events carry IsSelected False and ItemSelectionChanged ignores them.
            ' PrevSelectedFirstLogItem is then assigned directly, so it is correct even if the
            ' selection handler did not update it.
            If bSelect Then
                Dim numItems As Integer = lvLogList.Items.Count
                For iSel As Integer = 0 To numItems - 1
                    Dim liSel As ListViewItem = lvLogList.Items.Item(iSel)
                    liSel.Selected = False
                Next
                liCur.Selected = True
                liCur.Focused = True
                liCur.EnsureVisible()
                PrevSelectedFirstLogItem = idxListView
            End If

        End If
    End Sub


    ''' <summary>
    ''' With bClear True or no data source, the list is emptied and the selection index becomes -1.
    ''' Otherwise every row is rebuilt from m_objData in data order. The control takes focus first.
    ''' </summary>
    Public Sub UpdateDiveLogList(Optional ByVal bClear As Boolean = False)

        Me.Focus()

        If Not m_objData Is Nothing AndAlso bClear = False Then
            Dim logCount As Integer = m_objData.DataFileCount
            Debug.Print("UpdateDiveLogList: " & logCount)

            ' Clear List
            lvLogList.BeginUpdate()
            ' Removes rows only; the columns from Load stay. BeginUpdate and EndUpdate hold off
            ' repainting while the rows are rebuilt.
            lvLogList.Items.Clear()
            ' With no logs no row can be selected, so the index is reset before the loop.
            If logCount = 0 Then PrevSelectedFirstLogItem = -1

            ' Update Item Data
            For idx As Integer = 0 To logCount - 1
                Dim objLogInfo As CLogInfo = m_objData.LogInfo(idx)

                ' Create List Item
                Dim liAdd As New ListViewItem("Dive " + objLogInfo.No.ToString())
                liAdd.SubItems.Add(objLogInfo.Place.ToString())
                liAdd.SubItems.Add(objLogInfo.Site.ToString())
                liAdd.SubItems.Add(objLogInfo.Year.ToString("D4") & "/" & objLogInfo.Month.ToString("D2") & "/" & objLogInfo.Day.ToString("D2"))

                If Not m_objLocalize Is Nothing Then
                    Select Case objLogInfo.Mode
                        Case DIVEMODE.DM_DIVE
                            liAdd.SubItems.Add(m_objLocalize.GetDCString("ID_MODE_DIVE"))
                        Case DIVEMODE.DM_GAUGE
                            liAdd.SubItems.Add(m_objLocalize.GetDCString("ID_MODE_GAGE"))
                        Case DIVEMODE.DM_FREE
                            liAdd.SubItems.Add(m_objLocalize.GetDCString("ID_MODE_FREE"))
                        Case Else
                            liAdd.SubItems.Add("-")
                    End Select
                Else
                    Select Case objLogInfo.Mode
                        Case DIVEMODE.DM_DIVE
                            liAdd.SubItems.Add("DIVE")
                        Case DIVEMODE.DM_GAUGE
                            liAdd.SubItems.Add("GAGE")
                        Case DIVEMODE.DM_FREE
                            liAdd.SubItems.Add("FREE")
                        Case Else
                            liAdd.SubItems.Add("-")
                    End Select
                End If

                If Not objLogInfo.Model Is Nothing Then
                    liAdd.SubItems.Add(objLogInfo.Model)
                Else
                    ' An empty Model cell keeps the cell count fixed, so the log index is always
                    ' the last subitem where GetLogItemIndex looks for it.
                    liAdd.SubItems.Add("")
                End If

                ' Stores the log's position in m_objData as text. GetLogItemIndex, ItemDrag and
                ' the lookup by log index all read this cell to map rows back to data.
                liAdd.SubItems.Add(idx.ToString())

                ' Only the first log (idx 0) is auto-selected, and PrevSelectedFirstLogItem
                ' becomes 0. With the flag off, the previous index is kept even though the rows
                ' were replaced.
                If Update_List_FLG AndAlso idx = 0 Then
                    liAdd.Selected = True
                    liAdd.Focused = True
                    liAdd.EnsureVisible()
                    PrevSelectedFirstLogItem = idx
                End If

                ' Add to List
                lvLogList.Items.Add(liAdd)
            Next
            lvLogList.EndUpdate()

            ' Because of Or, the event fires whenever the flag is set. Otherwise it fires only if
            ' the kept index is below the row count: a kept index of 5 after a reload to 3 rows
            ' raises nothing, while -1 always raises the event.
            If PrevSelectedFirstLogItem < lvLogList.Items.Count Or Update_List_FLG Then
                RaiseEvent SelectedDiveLogData(Me, New EventArgs())
            End If
        Else
            ' Clear List Items
            lvLogList.BeginUpdate()
            lvLogList.Items.Clear()
            lvLogList.EndUpdate()
            PrevSelectedFirstLogItem = -1
        End If

    End Sub


    ''' <summary>
    ''' Stores the two references and always returns True. Resetting the sort direction to Ascending
    ''' makes the next column click sort Descending.
    ''' </summary>
    Public Function InitializeDC(ByRef dcData As CDCData, ByVal dcLocalize As CDCLocalize) As Boolean
        m_objData = dcData
        m_objLocalize = dcLocalize
        m_curSorting = LogListItemComparer.SortMode.Ascending

        Return True
    End Function

    Private Sub lvLogList_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lvLogList.ColumnClick
        'カラムがクリックされたときListViewItemをソートする
        Dim eSort As LogListItemComparer.SortMode

        '現在ソートされていない時はソート初期値は Ascending
        ' 一度 Sort されていると Descending になっている
        If m_curSorting = LogListItemComparer.SortMode.Ascending Then
            eSort = LogListItemComparer.SortMode.Descending
        Else
            eSort = LogListItemComparer.SortMode.Ascending
        End If

        m_curSorting = eSort


        'ListViewItemSorterを設定すると、自動的にSortして表示される
        lvLogList.ListViewItemSorter = New LogListItemComparer(e.Column, eSort)

        ' Sorting moves rows, so the stored first-selected index is refreshed to the row's new
        ' position. With no selection the old value stays.
        If lvLogList.SelectedItems.Count > 0 Then
            ' ソート後選択項目あり場合は先頭項目を保持
            PrevSelectedFirstLogItem = lvLogList.SelectedItems(0).Index
        End If
    End Sub

    ''' <summary>
    ''' Builds a tab-separated table of the selected logs and starts a copy drag with it as text.
    ''' The table has one row per field and one column per log, followed by one depth row per
    ''' profile sample. Only the left button starts it, and only when localization is present, since
    ''' every label comes from it.
    ''' </summary>
    Private Sub lvLogList_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lvLogList.ItemDrag
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Not m_objLocalize Is Nothing Then
                Dim bufString As New StringBuilder
                Dim sbSerialNo As New StringBuilder
                Dim sbDiveNo As New StringBuilder
                Dim sbDate As New StringBuilder
                Dim sbAltitude As New StringBuilder
                Dim sbOLI As New StringBuilder
                Dim sbPGT As New StringBuilder
                Dim sbRmax As New StringBuilder
                Dim sbRave As New StringBuilder
                Dim sbTwmin As New StringBuilder
                Dim sbElapsedTime As New StringBuilder
                Dim sbEntryTime As New StringBuilder
                Dim sbExitTime As New StringBuilder
                Dim sbSurfTime As New StringBuilder
                Dim sbSafetyFactor As New StringBuilder
                Dim sbFreq As New StringBuilder
                Dim sbGas1FO2 As New StringBuilder
                Dim sbGas2FO2 As New StringBuilder
                Dim sbGas3FO2 As New StringBuilder
                Dim sbWarningDeco As New StringBuilder
                Dim sbWarningDecostop As New StringBuilder
                Dim sbWarningPO2 As New StringBuilder
                Dim sbWarningOLI As New StringBuilder
                Dim sbWarningOver As New StringBuilder
                Dim sbWarningAscent As New StringBuilder
                Dim sbDepth As New StringBuilder

                ' Each field row starts with its localized label, and each selected log then
                ' appends one tab-prefixed cell in selection order.
                sbSerialNo.Append(m_objLocalize.GetDCString("ID_EXCELLIST_1"))
                sbDiveNo.Append(m_objLocalize.GetDCString("ID_EXCELLIST_2"))
                sbDate.Append(m_objLocalize.GetDCString("ID_EXCELLIST_3"))
                sbAltitude.Append(m_objLocalize.GetDCString("ID_EXCELLIST_4"))
                ' sbOLI carries label 6 with OLI values, and sbPGT carries label 5 with PGT
                ' values; the lines are emitted in that variable order.
                sbOLI.Append(m_objLocalize.GetDCString("ID_EXCELLIST_6"))
                sbPGT.Append(m_objLocalize.GetDCString("ID_EXCELLIST_5"))
                sbRmax.Append(m_objLocalize.GetDCString("ID_EXCELLIST_7"))
                sbRave.Append(m_objLocalize.GetDCString("ID_EXCELLIST_8"))
                sbTwmin.Append(m_objLocalize.GetDCString("ID_EXCELLIST_9"))
                sbEntryTime.Append(m_objLocalize.GetDCString("ID_EXCELLIST_11"))
                sbExitTime.Append(m_objLocalize.GetDCString("ID_EXCELLIST_12"))
                sbSurfTime.Append(m_objLocalize.GetDCString("ID_EXCELLIST_13"))
                sbSafetyFactor.Append(m_objLocalize.GetDCString("ID_EXCELLIST_14"))
                sbFreq.Append(m_objLocalize.GetDCString("ID_EXCELLIST_15"))
                ' The gas label is split at its last "n", which is replaced by the gas number: a
                ' label "Xn%" would give "X1%", "X2%" and "X3%". The label must contain an "n",
                ' because LastIndexOf returns -1 otherwise and Substring(0, -1) throws.
                Dim strGasMix As String = m_objLocalize.GetDCString("ID_EXCELLIST_16")
                Dim strGasMix1 As String = strGasMix.Substring(0, strGasMix.LastIndexOf("n"))
                Dim strGasMix2 As String = strGasMix.Substring(strGasMix.LastIndexOf("n") + 1)
                sbGas1FO2.Append(strGasMix1 & "1" & strGasMix2)
                sbGas2FO2.Append(strGasMix1 & "2" & strGasMix2)
                sbGas3FO2.Append(strGasMix1 & "3" & strGasMix2)
                sbWarningDeco.Append(m_objLocalize.GetDCString("ID_EXCELLIST_17"))
                sbWarningDecostop.Append(m_objLocalize.GetDCString("ID_EXCELLIST_18"))
                sbWarningPO2.Append(m_objLocalize.GetDCString("ID_EXCELLIST_19"))
                sbWarningOLI.Append(m_objLocalize.GetDCString("ID_EXCELLIST_20"))
                sbWarningOver.Append(m_objLocalize.GetDCString("ID_EXCELLIST_21"))
                sbWarningAscent.Append(m_objLocalize.GetDCString("ID_EXCELLIST_22"))
                ' sbDepth is later used only as a scratch buffer in the depth loop, and its
                ' contents are cleared there before first use.
                sbDepth.Append(m_objLocalize.GetDCString("ID_EXCELLIST_23"))
                Dim iMaxProfile As Integer = 0

                ' True only if every selected log is a free dive, and it selects the elapsed-time
                ' label. It stays True when nothing is selected, in which case the export holds
                ' labels only.
                Dim freediveFLG As Boolean = True
                Dim idxList As Integer
                ' This first pass only decides the label; the pass below walks the same selection
                ' again to build the cells.
                For idxSelected As Integer = 0 To lvLogList.SelectedItems.Count - 1
                    Dim liSel As ListViewItem = lvLogList.SelectedItems(idxSelected)
                    idxList = CInt(Val(liSel.SubItems.Item(liSel.SubItems.Count - 1).Text))
                    Dim objLogInfo As CLogInfo = m_objData.LogInfo(idxList)
                    If objLogInfo.Mode <> DIVEMODE.DM_FREE Then
                        freediveFLG = False
                        Exit For
                    End If
                Next
                If freediveFLG Then
                    sbElapsedTime.Append(m_objLocalize.GetDCString("ID_EXCELLIST_10_S"))
                Else
                    sbElapsedTime.Append(m_objLocalize.GetDCString("ID_EXCELLIST_10"))
                End If

                For idxSel As Integer = 0 To lvLogList.SelectedItems.Count - 1
                    Dim liSel As ListViewItem = lvLogList.SelectedItems(idxSel)
                    idxList = CInt(Val(liSel.SubItems.Item(liSel.SubItems.Count - 1).Text))
                    Dim objLogInfo As CLogInfo = m_objData.LogInfo(idxList)
                    ' The profile object is fetched with the same hidden log index as the summary
                    ' info, so both describe the same log.
                    Dim objProfileData As CLogData = m_objData.GetDataFileObjectAt(CType(idxList, UInteger))
                    sbSerialNo.Append(vbTab & objLogInfo.Model)

                    sbDiveNo.Append(vbTab & objLogInfo.No.ToString())
                    sbDate.Append(vbTab & objLogInfo.Year.ToString("D4") & "/" & objLogInfo.Month.ToString("D2") & "/" & objLogInfo.Day.ToString("D2"))
                    sbAltitude.Append(vbTab & objProfileData.AltitudeRank.ToString)
                    ' OLI, PGT and the safety factor show "-" for free dives.
                    If objProfileData.mode <> DIVEMODE.DM_FREE Then
                        sbOLI.Append(vbTab & objProfileData.OLI.ToString())
                        sbPGT.Append(vbTab & objProfileData.PGT.ToString)
                    Else
                        sbOLI.Append(vbTab & "-")
                        sbPGT.Append(vbTab & "-")
                    End If
                    sbRmax.Append(vbTab & (objProfileData.MaxDepth).ToString("F1"))
                    sbRave.Append(vbTab & (objProfileData.AveDepth).ToString("F1"))

                    ' Water temperatures 200, 201, 202 and 203 are shown as "---", "Lo", "Hi" and
                    ' "Err". Any other value prints with one decimal, so 24.36 becomes "24.4".
                    Select Case objProfileData.WaterTemp
                        Case 200.0
                            sbTwmin.Append(vbTab & "---")
                        Case 201.0
                            sbTwmin.Append(vbTab & "Lo")
                        Case 202.0
                            sbTwmin.Append(vbTab & "Hi")
                        Case 203.0
                            sbTwmin.Append(vbTab & "Err")
                        Case Else
                            sbTwmin.Append(vbTab & (objProfileData.WaterTemp).ToString("F1"))
                    End Select


                    ' Elapsed Time
                    Dim ElapsedTime As String = ""
                    ' In a mixed selection, free-dive times are written as minutes and seconds
                    ' from a seconds count: 125 gives "2'05". When every log is a free dive, and
                    ' for all other modes, DiveTime prints unchanged, matching the label chosen
                    ' above.
                    If Not freediveFLG AndAlso objProfileData.mode = DIVEMODE.DM_FREE Then

                        Dim elapsedMinutes As Integer = CType(Fix(objProfileData.DiveTime / 60), Integer)
                        Dim elapsedSeconds As Integer = objProfileData.DiveTime Mod 60
                        ElapsedTime = String.Format("{0}'{1:00}", elapsedMinutes, elapsedSeconds)
                    Else
                        ElapsedTime = (objProfileData.DiveTime).ToString()
                    End If
                    sbElapsedTime.Append(vbTab & ElapsedTime)

                    ' Hour and minute print without padding, so 9 h 5 min appears as "9:5".
                    sbEntryTime.Append(vbTab & (objProfileData.EntryTimeHour).ToString & ":" & (objProfileData.EntryTimeMin).ToString)

                    ' Exit time is entry time plus DiveTime, added as seconds for free dives and
                    ' as minutes otherwise; entry 9:50 plus 45 minutes gives "10:35". DateTime
                    ' carries the time past midnight into the next day's hour. A zero year, month
                    ' or day gives "00:00" instead.
                    If objProfileData.Year > 0 AndAlso objProfileData.Month > 0 AndAlso objProfileData.Day > 0 Then
                        Dim dtExitTime As New DateTime(objProfileData.Year, objProfileData.Month, objProfileData.Day, objProfileData.EntryTimeHour, objProfileData.EntryTimeMin, 0, 0)
                        If objProfileData.mode = DIVEMODE.DM_FREE Then
                            dtExitTime = dtExitTime.AddSeconds(objProfileData.DiveTime)
                        Else
                            dtExitTime = dtExitTime.AddMinutes(objProfileData.DiveTime)
                        End If
                        sbExitTime.Append(vbTab & dtExitTime.Hour.ToString() & ":" & dtExitTime.Minute.ToString())
                    Else
                        sbExitTime.Append(vbTab & "00:00")
                    End If

                    Dim iSurfH As Integer = 0
                    Dim iSurfM As Integer = 0
                    ' Surface hours outside 0 to 47 print as "0" and minutes outside 0 to 59 as
                    ' "00". Minutes are padded to two digits, so 3 h 7 min prints "3:07".
                    If 0 <= idxList Then
                        iSurfH = objProfileData.SurfTimeHour
                        iSurfM = objProfileData.SurfTimeMin
                    End If
                    Dim tmpSrfh As String
                    Dim tmpSrfm As String
                    If 0 <= iSurfH AndAlso iSurfH <= 47 Then
                        tmpSrfh = iSurfH.ToString
                    Else
                        tmpSrfh = "0"
                    End If
                    If 0 <= iSurfM AndAlso iSurfM <= 59 Then
                        tmpSrfm = iSurfM.ToString("D02")
                    Else
                        tmpSrfm = "00"
                    End If
                    sbSurfTime.Append(vbTab & tmpSrfh & ":" & tmpSrfm)

                    If objProfileData.mode <> DIVEMODE.DM_FREE Then
                        sbSafetyFactor.Append(vbTab & objProfileData.SafetyFactor.ToString)
                    Else
                        sbSafetyFactor.Append(vbTab & "-")
                    End If

                    sbFreq.Append(vbTab & (objProfileData.Sampling).ToString)

                    ' For non-free dives, MIXMode 1, 2 or 3 fills that many gas cells from indexer
                    ' positions 0 to 2 and leaves the rest as empty cells. Free dives get three
                    ' empty cells.
                    If objProfileData.mode <> DIVEMODE.DM_FREE Then
                        Select Case objProfileData.MIXMode
                            Case 1
                                sbGas1FO2.Append(vbTab & (objProfileData(0)).ToString)
                                sbGas2FO2.Append(vbTab)
                                sbGas3FO2.Append(vbTab)
                            Case 2
                                sbGas1FO2.Append(vbTab & (objProfileData(0)).ToString)
                                sbGas2FO2.Append(vbTab & (objProfileData(1)).ToString)
                                sbGas3FO2.Append(vbTab)
                            Case 3
                                sbGas1FO2.Append(vbTab & (objProfileData(0)).ToString)
                                sbGas2FO2.Append(vbTab & (objProfileData(1)).ToString)
                                sbGas3FO2.Append(vbTab & (objProfileData(2)).ToString)
                        End Select
                    Else
                        sbGas1FO2.Append(vbTab)
                        sbGas2FO2.Append(vbTab)
                        sbGas3FO2.Append(vbTab)
                    End If

                    ' Each warning row shows the localized warning word for a nonzero flag and an
                    ' empty cell for zero, so every row keeps one cell per log.
                    Dim strWarning As String = m_objLocalize.GetDCString("ID_EXCELLIST_WARNING")
                    If objProfileData.WarningDeco = 0 Then
                        sbWarningDeco.Append(vbTab)
                    Else
                        sbWarningDeco.Append(vbTab & strWarning)
                    End If

                    If objProfileData.WarningDecoStop = 0 Then
                        sbWarningDecostop.Append(vbTab)
                    Else
                        sbWarningDecostop.Append(vbTab & strWarning)
                    End If

                    If objProfileData.WarningPO2 = 0 Then
                        sbWarningPO2.Append(vbTab)
                    Else
                        sbWarningPO2.Append(vbTab & strWarning)
                    End If

                    If objProfileData.WarningOLI = 0 Then
                        sbWarningOLI.Append(vbTab)
                    Else
                        sbWarningOLI.Append(vbTab & strWarning)
                    End If

                    If objProfileData.WarningOver = 0 Then
                        sbWarningOver.Append(vbTab)
                    Else
                        sbWarningOver.Append(vbTab & strWarning)
                    End If

                    If objProfileData.WarningAscent = 0 Then
                        sbWarningAscent.Append(vbTab)
                    Else
                        sbWarningAscent.Append(vbTab & strWarning)
                    End If

                    ' Tracks the longest profile, so the depth section has one row for each sample
                    ' index of the longest log.
                    If iMaxProfile < objProfileData.ProfileDataCount Then
                        iMaxProfile = objProfileData.ProfileDataCount
                    End If
                Next
                ' The 24 field rows are written in this fixed order, each ended by a line break.
                ' Reordering them here changes the exported layout.
                bufString.Append(sbSerialNo.ToString)
                bufString.AppendLine()
                bufString.Append(sbDiveNo.ToString)
                bufString.AppendLine()
                bufString.Append(sbDate.ToString)
                bufString.AppendLine()
                bufString.Append(sbAltitude.ToString)
                bufString.AppendLine()
                bufString.Append(sbOLI.ToString)
                bufString.AppendLine()
                bufString.Append(sbPGT.ToString)
                bufString.AppendLine()
                bufString.Append(sbRmax.ToString)
                bufString.AppendLine()
                bufString.Append(sbRave.ToString)
                bufString.AppendLine()
                bufString.Append(sbTwmin.ToString)
                bufString.AppendLine()
                bufString.Append(sbElapsedTime.ToString)
                bufString.AppendLine()
                bufString.Append(sbEntryTime.ToString)
                bufString.AppendLine()
                bufString.Append(sbExitTime.ToString)
                bufString.AppendLine()
                bufString.Append(sbSurfTime.ToString)
                bufString.AppendLine()
                bufString.Append(sbSafetyFactor.ToString)
                bufString.AppendLine()
                bufString.Append(sbFreq.ToString)
                bufString.AppendLine()
                bufString.Append(sbGas1FO2.ToString)
                bufString.AppendLine()
                bufString.Append(sbGas2FO2.ToString)
                bufString.AppendLine()
                bufString.Append(sbGas3FO2.ToString)
                bufString.AppendLine()
                bufString.Append(sbWarningDeco.ToString)
                bufString.AppendLine()
                bufString.Append(sbWarningDecostop.ToString)
                bufString.AppendLine()
                bufString.Append(sbWarningPO2.ToString)
                bufString.AppendLine()
                bufString.Append(sbWarningOLI.ToString)
                bufString.AppendLine()
                bufString.Append(sbWarningOver.ToString)
                bufString.AppendLine()
                bufString.Append(sbWarningAscent.ToString)
                bufString.AppendLine()

                ' Depth row labels use the same last-"n" split as the gas label, numbering samples
                ' from 1.
                Dim strDepth As String = m_objLocalize.GetDCString("ID_EXCELLIST_23")
                Dim strDepth1 As String = strDepth.Substring(0, strDepth.LastIndexOf("n"))
                Dim strDepth2 As String = strDepth.Substring(strDepth.LastIndexOf("n") + 1)

                ' One row string per sample index: logs with 3 and 5 samples give 5 rows.
                Dim arrDepths As Array = Array.CreateInstance(GetType(String), iMaxProfile)
                For idx As Integer = 0 To iMaxProfile - 1
                    arrDepths.SetValue(strDepth1 & (idx + 1).ToString & strDepth2, idx)
                Next

                ' Each log adds one cell to every depth row, first its own samples with one
                ' decimal and then empty cells for rows past its sample count. A log with 3
                ' samples therefore leaves rows 4 and 5 blank in its column, and later columns
                ' stay aligned.
                For idxSel As Integer = 0 To lvLogList.SelectedItems.Count - 1
                    Dim liSel As ListViewItem = lvLogList.SelectedItems(idxSel)
                    idxList = CInt(Val(liSel.SubItems.Item(liSel.SubItems.Count - 1).Text))
                    Dim objLogInfo As CLogInfo = m_objData.LogInfo(idxList)
                    Dim objProfileData As CLogData = m_objData.GetDataFileObjectAt(CType(idxList, UInteger))

                    For idxProfile As Integer = 0 To objProfileData.ProfileDataCount - 1
                        Dim objProfilePoint As CProfileData = objProfileData.ProfileData(idxProfile)
                        sbDepth.Remove(0, sbDepth.Length)
                        sbDepth.Append(arrDepths.GetValue(idxProfile))
                        sbDepth.Append(vbTab & (objProfilePoint.Depth).ToString("F1"))
                        arrDepths.SetValue(sbDepth.ToString, idxProfile)
                    Next
                    For idxprf As Integer = objProfileData.ProfileDataCount To iMaxProfile - 1
                        sbDepth.Remove(0, sbDepth.Length)
                        sbDepth.Append(arrDepths.GetValue(idxprf))
                        sbDepth.Append(vbTab)
                        arrDepths.SetValue(sbDepth.ToString, idxprf)
                    Next

                Next
                For idx As Integer = 0 To iMaxProfile - 1
                    bufString.Append(arrDepths.GetValue(idx).ToString)
                    bufString.AppendLine()
                Next

                ' Start Drag & Drop
                DoDragDrop(bufString.ToString, DragDropEffects.Copy)
            End If
        End If
    End Sub

    Private Sub lvLogList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvLogList.DragDrop

    End Sub

    Private Sub lvLogList_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvLogList.DragEnter

    End Sub

    Private Sub lvLogList_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvLogList.DragLeave

    End Sub

    Private Sub lvLogList_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvLogList.DragOver

    End Sub

    ''' <summary>
    ''' Draws the cell text and the vertical grid lines; backgrounds come from DrawItem. For rows
    ''' whose draw state lacks the Selected flag, each call loops over all columns and draws every
    ''' cell's text, with a line left of column 1 and right of each cell. For rows drawn in the
    ''' selected state, only the current cell is drawn.
    ''' </summary>
    Private Sub lvLogList_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles lvLogList.DrawSubItem

        ' 書式情報の初期化
        Dim sf As New StringFormat

        Try
            sf.Alignment = StringAlignment.Near

            If (e.ItemState And ListViewItemStates.Selected) = 0 Then

                ' The brush stays white only when e.Item.Selected is True even though the draw
                ' state lacks the Selected flag; otherwise the text is black.
                Dim itemBrush As Brush = Brushes.White

                If e.Item.Selected = False Then
                    itemBrush = Brushes.Black
                End If

                Dim i As Integer
                For i = 0 To lvLogList.Columns.Count - 1
                    Dim rc As Rectangle = e.Item.SubItems(i).Bounds

                    If i = 1 Then
                        e.Graphics.DrawLine(Pens.Gainsboro, rc.Left, rc.Top, rc.Left, rc.Bottom)
                    End If

                    e.Graphics.DrawLine(Pens.Gainsboro, rc.Right, rc.Top, rc.Right, rc.Bottom)

                    e.Graphics.DrawString(e.Item.SubItems(i).Text, e.Item.Font, itemBrush, rc, sf)

                Next

            Else

                If e.Item.Selected = True Then

                    e.Graphics.DrawLine(Pens.Gainsboro, e.Bounds.Right, e.Bounds.Top, e.Bounds.Right, e.Bounds.Bottom)

                    e.Graphics.DrawString(e.SubItem.Text, lvLogList.Font, Brushes.White, e.Bounds, sf)

                Else

                    e.Graphics.DrawLine(Pens.Gainsboro, e.Bounds.Right, e.Bounds.Top, e.Bounds.Right, e.Bounds.Bottom)

                    e.Graphics.DrawString(e.SubItem.Text, lvLogList.Font, Brushes.Black, e.Bounds, sf)

                End If
            End If
        Finally
            ' Disposing in Finally releases the StringFormat even if drawing throws.
            sf.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Fills from the header's left edge across the list's full width, so the area to the right of
    ''' the last column is also painted dark gray; headers drawn later paint over the overflow.
    ''' </summary>
    Private Sub lvLogList_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles lvLogList.DrawColumnHeader
        Dim drawBounds As Rectangle = e.Bounds
        drawBounds.Width = lvLogList.Width
        e.Graphics.FillRectangle(Brushes.DimGray, drawBounds)

        ' Each column not at x 0 gets a black and a light gray line as a separator.
        If e.Bounds.Left > 0 Then
            e.Graphics.DrawLine(Pens.Black, e.Bounds.Left - 1, e.Bounds.Top, e.Bounds.Left - 1, e.Bounds.Bottom)
            e.Graphics.DrawLine(Pens.LightGray, e.Bounds.Left, e.Bounds.Top, e.Bounds.Left, e.Bounds.Bottom)
        End If

        Dim sf As New StringFormat
        sf.LineAlignment = StringAlignment.Center

        ' 折り返しをしない
        sf.FormatFlags = StringFormatFlags.NoWrap
        ' 左から5ピクセル空
        Dim rc As Rectangle = e.Bounds
        ' Text starts 5 pixels in from the left, is centered vertically and does not wrap;
        ' zero-width headers draw no text.
        rc.Offset(5, 0)
        ' テキストを描画する
        If e.Bounds.Width > 0 Then
            e.Graphics.DrawString(e.Header.Text, e.Font, Brushes.WhiteSmoke, rc, sf)
        End If
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Paints alternating backgrounds: even rows light cyan, odd rows white, selected rows royal
    ''' blue. Only the background is drawn here; the text comes from DrawSubItem.
    ''' </summary>
    Private Sub lvLogList_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) Handles lvLogList.DrawItem
        'e.ItemIndexをチェックすることで
        'ヘッダーの描画中かどうか調べることができる
        If e.ItemIndex = -1 Then
            'ヘッダーの描画中はItemの背景描画をしない
            Return
        End If

        Dim itemBrush As Brush = Brushes.Black
        Dim itemBackColor As Color
        If e.Item.Selected Then
            '選択時の背景色
            itemBrush = Brushes.White
            itemBackColor = Color.RoyalBlue
        Else
            If 0 = (e.ItemIndex Mod 2) Then
                itemBrush = Brushes.Black
                itemBackColor = Color.LightCyan
            Else
                itemBrush = Brushes.Black
                itemBackColor = Color.White
            End If
        End If
        ' Setting BackColor repaints the item, so it is set only when it changes; otherwise each
        ' paint would ask for the next one and the list would never stop painting.
        If e.Item.BackColor <> itemBackColor Then
            e.Item.BackColor = itemBackColor
        End If
        'DrawDefaultではなくDrawBackgroundを呼び出す
        e.DrawBackground()
    End Sub

    ''' <summary>
    ''' Row index, not log index, of the first selected item; -1 means none. The refresh, single-row
    ''' select, sort and selection handlers write it, and SelectedFirstLogIdx reads it.
    ''' </summary>
    Private PrevSelectedFirstLogItem As Integer = -1
    ''' <summary>
    ''' Acts only on selection events, never on deselection. A new first selected row is stored and
    ''' reported. When nothing is selected and neither a mouse button nor a key is down, the index
    ''' resets to -1 and is reported. Repeated events for the same first row raise nothing.
    ''' </summary>
    Private Sub lvLogList_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvLogList.ItemSelectionChanged
        If e.IsSelected Then
            Dim bUpdate As Boolean = False
            If Not lvLogList.SelectedItems Is Nothing AndAlso lvLogList.SelectedItems.Count > 0 Then
                If PrevSelectedFirstLogItem <> lvLogList.SelectedItems(0).Index Then
                    PrevSelectedFirstLogItem = lvLogList.SelectedItems(0).Index
                    bUpdate = True
                End If
            ElseIf sender.MouseButtons = MouseButtons.None And m_bKeyDown = False Then 'キーイベント中のListView表示不良回避
                PrevSelectedFirstLogItem = -1
                bUpdate = True
            End If

            If bUpdate Then
                RaiseEvent SelectedDiveLogData(Me, New EventArgs())
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyDown and KeyUp bracket keyboard use with m_bKeyDown for the selection handler's reset
    ''' check.
    ''' </summary>
    Private Sub lvLogList_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lvLogList.KeyDown
        m_bKeyDown = True 'キーイベントコントロール用

    End Sub

    Private Sub lvLogList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvLogList.KeyUp
        m_bKeyDown = False 'キーイベントコントロール用

    End Sub

    Private Sub lvLogList_Enter(sender As Object, e As System.EventArgs) Handles lvLogList.Enter
        RaiseEvent ListViewFocusEnter(sender, e)

    End Sub

    Private Sub lvLogList_Leave(sender As Object, e As System.EventArgs) Handles lvLogList.Leave
        RaiseEvent ListViewFocusLeave(sender, e)

    End Sub

End Class
