Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Windows.Forms
Imports DiveLogBookLib
Imports DC_typesLib

''' <summary>
''' The log page's File menu and list as the program runs them: DC_frame on a form, started on a
''' temporary data folder with the logs a test needs; the user's data folder setting is put back
''' afterwards. Dialogs are answered from a timer, in the order a test expects them.
''' </summary>
Public Class LogPageTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, named from a fresh GUID and
    ''' ending in a separator, so file names are appended with a plain &amp; (DC_printform.htm,
    ''' DC_graph.png, import.lgb); Dispose deletes it with all it holds.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "dlb-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' The data folder setting as found at construction, written back in Dispose so the run leaves
    ''' the user's setting unchanged.
    ''' </summary>
    Private ReadOnly m_saved As String
    ''' <summary>
    ''' Store used to prepare logs before the frame runs; Start terminates it, so the frame's own
    ''' store opens the same folder afresh.
    ''' </summary>
    Private ReadOnly m_data As New CDCData(False)
    Private ReadOnly m_form As New Form With {.Size = New Drawing.Size(900, 700)}
    ''' <summary>
    ''' Answers in the order the test expects them: a form's type name and what to do with it. The
    ''' timer only ever looks at the head, so a dialog that arrives out of turn is not answered by a
    ''' later step.
    ''' </summary>
    Private ReadOnly m_steps As New Queue(Of Tuple(Of String, Action(Of Form)))
    ''' <summary>
    ''' Texts of the message boxes answered, plus an "unexpected ..." entry for each dialog the
    ''' timer gave up on; tests compare the whole list.
    ''' </summary>
    Private ReadOnly m_boxes As New List(Of String)
    ''' <summary>
    ''' The tick handler is the only thing that answers dialogs, so a menu click that opens a modal
    ''' dialog returns only once the queued steps have closed it.
    ''' </summary>
    Private WithEvents m_timer As New Timer With {.Interval = 100}
    Private m_page As DC_pagelog
    ''' <summary>
    ''' Ticks in a row on which the newest dialog matched no step; set back to 0 on each match.
    ''' </summary>
    Private m_idle As Integer

    Public Sub New()
        ' Mono's file dialog opens in the folder it last showed, which is first the Desktop.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        ' The setting is read before it is changed so Dispose can restore it; the store is then
        ' initialized on the temp folder before any test saves logs.
        m_saved = m_data.DataFolder
        m_data.DataFolder = m_folder
        m_data.Initial("EM-300")
        m_timer.Start()
    End Sub

    ''' <summary>
    ''' The form, and with it the frame, goes before the store is terminated and the setting
    ''' restored; the folder is deleted last.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Dispose()
        m_form.Dispose()
        m_data.Terminate()
        m_data.DataFolder = m_saved
        Directory.Delete(m_folder, True)
    End Sub

    ''' <summary>A 40 min dive to 25 m at the hour of 2024/05/01, sampled every 30 s.</summary>
    Friend Shared Function NewLog(ByVal data As CDCData, ByVal hour As Integer) As CLogData
        Dim log As CLogData = data.MakeNewDataFileObject("EM-300", 1)
        Dim obj As LogDataClass = CType(log.IObj, LogDataClass)
        obj.Year = 2024 : obj.Month = 5 : obj.Day = 1 : obj.EntryTimeHour = hour : obj.EntryTimeMin = 0 : obj.DiveTime = 40 : obj.Sampling = 30
        ' 81 samples, i = 0 to 80, make 80 intervals of 30 s, the 40 min of DiveTime. Depth rises
        ' 6.25 m a sample (i = 1 gives 6.25, i = 4 gives 25), holds at the 25 m cap from i = 4 to
        ' 76 and is back to 0 at i = 80.
        For i As Integer = 0 To 80
            obj.AddProfileData(New ProfileDataClass With {.Depth = Math.Min(25, Math.Min(i, 80 - i) * 25 / 4)})
        Next
        Return log
    End Function

    ''' <summary>
    ''' Reads a member by name whatever its access: a property if there is one, otherwise a field;
    ''' for a name that is neither, GetField yields Nothing and the call throws.
    ''' </summary>
    Friend Shared Function Member(ByVal obj As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim prop As PropertyInfo = obj.GetType().GetProperty(name, flags)
        Return If(prop IsNot Nothing, prop.GetValue(obj), obj.GetType().GetField(name, flags).GetValue(obj))
    End Function

    ''' <summary>Saves logs at these hours, then starts the frame on the folder; the store is left to the frame.</summary>
    Private Sub Start(ParamArray hours() As Integer)
        ' Logs are saved in the order of the hours given, each followed by UpdatePGTList on the
        ' entry SaveLogData returns, as a log added in the program would be.
        For Each hour As Integer In hours
            m_data.UpdatePGTList(m_data.SaveLogData(NewLog(m_data, hour)), 0, 0)
        Next
        ' Closes this store so the frame opens the folder itself. The model answer is queued
        ' before the frame is shown because the model dialog comes up while it starts.
        m_data.Terminate()
        Expect("TDlg_SelModel", Sub(f) Pick(f, "EM-300"))
        Dim frame As New DC_frame With {.Dock = DockStyle.Fill}
        m_form.Controls.Add(frame)
        m_form.Show()
        ' Every helper below works on this page, reached through the frame's member named pagelog.
        m_page = CType(Member(frame, "pagelog"), DC_pagelog)
    End Sub

    Private Sub Expect(ByVal formType As String, ByVal answer As Action(Of Form))
        m_steps.Enqueue(Tuple.Create(formType, answer))
    End Sub

    Private Shared Sub Press(ByVal f As Form, ByVal button As String)
        ' A button is looked up by control name at any depth first; failing that, the first Button
        ' whose caption equals the text is pressed, which is how a message box's OK and the file
        ' dialog's Open are reached. First throws if neither exists.
        Dim found() As Control = f.Controls.Find(button, True)
        CType(If(found.Length > 0, found(0), AllControls(f).OfType(Of Button).First(Function(b) b.Text = button)), Button).PerformClick()
    End Sub

    ''' <summary>Chooses the model in a model dialog and presses OK.</summary>
    Private Shared Sub Pick(ByVal f As Form, ByVal model As String)
        ' The combo box is reached by member name and given the model string before OK is pressed.
        Member(f, "cbModel").SelectedItem = model
        Press(f, "OK_Button")
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        ' Depth-first, each parent before its children; c itself is not part of the result.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Answers the newest dialog with the next expected step; a message box records its text.</summary>
    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        ' The newest visible form that is neither the test's host form nor a MainForm, so when
        ' dialogs are nested the innermost is answered first.
        Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x IsNot m_form AndAlso Not TypeOf x Is DiveLogBook.MainForm)
        If f Is Nothing Then Return
        Dim name As String = f.GetType().Name
        ' A step is taken only when the head of the queue names this form's type; a message box's
        ' text is read before the answer is posted, while the box is still open.
        If m_steps.Count > 0 AndAlso m_steps.Peek().Item1 = name Then
            m_idle = 0
            If name = "MessageBoxForm" Then m_boxes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
            ' Run after the tick returns: Mono does not tick a timer again inside its own handler.
            f.BeginInvoke(m_steps.Dequeue().Item2, f)
        ElseIf name <> "TDlg_ImprtProgress" Then
            m_idle += 1
            ' After 50 idle ticks, about 5 s at 100 ms, the stray dialog is closed and noted in
            ' m_boxes, so the test fails on its assertions instead of hanging on a modal dialog.
            If m_idle > 50 Then f.Close() : m_boxes.Add("unexpected " & name)
        End If
    End Sub

    Private Sub Menu(ByVal item As String)
        ' The item is read by member name from the page and clicked as the user would; a click
        ' that opens a modal dialog returns only when that dialog is closed.
        CType(Member(m_page, item), ToolStripItem).PerformClick()
    End Sub

    Private ReadOnly Property List() As ListView
        Get
            ' Looked up afresh on each use, by control name at any depth below the page.
            Return CType(m_page.Controls.Find("lvLogList", True)(0), ListView)
        End Get
    End Property

    Private Function Rows() As String()
        ' One string per row: the item text and its fourth column, e.g. "Dive 1 2024/05/01" for a
        ' 9:00 log from NewLog.
        Return List.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(3).Text).ToArray()
    End Function

    Private Function Stored(ByVal idx As Integer) As CLogData
        ' Reads from the page's own store by index, since m_data was terminated by Start.
        Return CType(Member(m_page, "m_objData"), CDCData).GetDataFileObjectAt(CUInt(idx))
    End Function

    Private Shared Function Text(ByVal key As String) As String
        ' The localized text for a key, so message boxes are compared without spelling out their
        ' wording.
        Return New CDCLocalize(True, False).GetDCString(key)
    End Function

    <Fact>
    Public Sub FirstStartAsksForTheModelAndListsTheLogs()
        Start(9, 11)
        ' An empty queue means the model dialog came up on first start and was answered.
        Assert.Empty(m_steps)
        Assert.Equal({"Dive 1 2024/05/01", "Dive 2 2024/05/01"}, Rows())
        Assert.True(List.Items(0).Selected)
        ' A store made afresh reads the model the dialog chose, so the choice was saved and not
        ' only held by the frame.
        Assert.Equal("EM-300", New CDCData(False).GetProduct(False).CurrentProduct)
    End Sub

    <Fact>
    Public Sub AddLogByHandSelectsItAndRefusesASecondWithTheSameStart()
        Start(9)
        ' Both logs take the current minute; the test keeps clear of its end.
        Do While Now.Second > 50
            Threading.Thread.Sleep(500)
        Loop
        ' Both add dialogs are accepted as they open: the first log, from the menu, becomes Dive 2
        ' dated today; the second, from the toolbar item, has the same start and draws the
        ' duplicate message.
        Expect("FDlg_AddData", Sub(f) Press(f, "OK_Button"))
        Menu("fmnAddLogData")
        Expect("FDlg_AddData", Sub(f) Press(f, "OK_Button"))
        Expect("MessageBoxForm", Sub(f) Press(f, "OK"))
        Menu("tbbAddLogData")
        Assert.Empty(m_steps)
        ' The date is formatted with escaped slashes so the culture's date separator does not
        ' replace them, matching the list's text.
        Assert.Equal({"Dive 1 2024/05/01", "Dive 2 " & Now.ToString("yyyy\/MM\/dd")}, Rows())
        Assert.True(List.Items(1).Selected)
        Assert.Equal({Text("ID_MSG_LOGDATA_DUPLICATE")}, m_boxes)
    End Sub

    <Fact>
    Public Sub DeleteKeyAndMenuMoveLogsToTheBinAndMendTheChain()
        Start(9, 11, 13)
        ' Dive 3 at 13:00 follows Dive 2, which ended at 11:40: 1 h 20 of surface time.
        Assert.Equal({1, 20}, {Stored(2).SurfTimeHour, Stored(2).SurfTimeMin})
        ' The first row, selected on start, is cleared so only Dive 2 is deleted.
        List.Items(0).Selected = False
        List.Items(1).Selected = True
        List.Focus()
        Expect("MessageBoxForm", Sub(f) Press(f, "OK"))
        ' The Delete key as the list's window passes it on: ProcessCmdKey finds the menu shortcut.
        GetType(Control).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(List, New Object() {Message.Create(List.Handle, &H100, New IntPtr(Keys.Delete), IntPtr.Zero), Keys.Delete})
        Assert.Empty(m_steps)
        Assert.Equal({"Dive 1 2024/05/01", "Dive 3 2024/05/01"}, Rows())
        ' With Dive 2 gone, Dive 3 counts from Dive 1's end: 9:40 to 13:00 is 3 h 20. The row that
        ' followed the deleted one takes the selection.
        Assert.Equal({3, 20}, {Stored(1).SurfTimeHour, Stored(1).SurfTimeMin})
        Assert.True(List.Items(1).Selected)

        ' The menu deletes the selected Dive 3 after its confirmation; the bin then holds both
        ' deleted logs.
        Expect("MessageBoxForm", Sub(f) Press(f, "OK"))
        Menu("fmnDelete")
        Assert.Equal({"Dive 1 2024/05/01"}, Rows())
        Assert.Equal(2, m_data.GetGarbage().ItemCount)
    End Sub

    <Fact>
    Public Sub RecycleBinRestoresDeletesAndEmpties()
        ' Three logs saved straight into the store, without UpdatePGTList, then all moved to the
        ' bin.
        For Each hour As Integer In {9, 11, 13}
            m_data.SaveLogData(NewLog(m_data, hour))
        Next
        ' Going from index 2 down to 0 keeps each index in range whether or not a removal moves
        ' the logs after it.
        For idx As Integer = 2 To 0 Step -1
            m_data.RemoveDataFile(CUInt(idx))
        Next
        ' The new 9:00 log becomes Dive 4 and has the same start as Dive 1 in the bin, so
        ' restoring Dive 1 is refused.
        m_data.SaveLogData(NewLog(m_data, 9))
        Start()
        ' The bin lists Dive 1, 2 and 3, the first selected; Dive 1 has the start of the new Dive 4.
        Expect("FDlg_Recycle", Sub(f) Press(f, "btnRestore"))
        Expect("MessageBoxForm", Sub(f) Press(f, "OK"))
        ' The second restore clears the first bin row and selects the third, Dive 3.
        Expect("FDlg_Recycle", Sub(f)
                                   Dim bin As ListView = CType(Member(f, "lvRecycle"), ListView)
                                   bin.Items(0).Selected = False
                                   bin.Items(2).Selected = True
                                   Press(f, "btnRestore")
                               End Sub)
        ' Delete removes the selected bin row after its message, Empty the rest after another, and
        ' Close ends the dialog that the single menu click opened.
        Expect("FDlg_Recycle", Sub(f) Press(f, "btnDelete"))
        Expect("MessageBoxForm", Sub(f) Press(f, "OK"))
        Expect("FDlg_Recycle", Sub(f) Press(f, "btnEmpty"))
        Expect("MessageBoxForm", Sub(f) Press(f, "OK"))
        Expect("FDlg_Recycle", Sub(f) Press(f, "btnClose"))
        Menu("fmnRecycle")
        Assert.Empty(m_steps)
        ' One message for each step that asks: the refused restore, the delete and the empty.
        Assert.Equal({Text("ID_MSG_LOGDATA_DUPLICATE"), Text("ID_MSG_DELDATA"), Text("ID_MSG_DELALL")}, m_boxes)
        ' Sorted before comparing, so the order in which a restored log is listed does not matter.
        Assert.Equal({"Dive 3 2024/05/01", "Dive 4 2024/05/01"}, Rows().OrderBy(Function(r) r))
        Assert.Equal(0, m_data.GetGarbage().ItemCount)
        Dim restored As CLogData = Stored(Array.IndexOf(Rows(), "Dive 3 2024/05/01"))
        ' Restored Dive 3 at 13:00 now follows Dive 4 at 9:00, which ended at 9:40: 3 h 20.
        Assert.Equal({3, 20}, {restored.SurfTimeHour, restored.SurfTimeMin})
    End Sub

    <Fact>
    Public Sub PrintAndPreviewWriteTheFormAndGraphOfTheChosenTemplate()
        Start(9, 11)
        ' The 11:00 log is selected alone, so the printed form must show Dive 2 and its time.
        List.Items(0).Selected = False
        List.Items(1).Selected = True
        Dim thumbnails As Integer
        ' One answer serves both dialogs: it counts the template thumbnails offered, selects the
        ' first template and confirms.
        Dim template As Action(Of Form) = Sub(f)
                                              thumbnails = CType(Member(f, "ilPrnTmpl"), ImageList).Images.Count
                                              CType(Member(f, "lvPrnTemplate"), ListView).Items(0).Selected = True
                                              Press(f, "OK_Button")
                                          End Sub
        Expect("FDlg_SelPrnTmpl", template)
        Menu("fmnPrint")
        ' Printing writes the form into the data folder as DC_printform.htm, next to the graph
        ' image.
        Dim html As String = File.ReadAllText(m_folder & "DC_printform.htm")
        Assert.Contains("Dive 2", html)
        Assert.Contains("2024/05/01 11:", html)
        Assert.Contains("<td>---</td>", html)
        Assert.Equal(1, thumbnails)
        Assert.True(File.Exists(m_folder & "DC_graph.png"))

        ' The image is deleted so the preview has to write it again for the last check to pass.
        File.Delete(m_folder & "DC_graph.png")
        Expect("FDlg_SelPrnTmpl", template)
        Menu("fmnPrintPreview")
        Assert.Empty(m_steps)
        Assert.True(File.Exists(m_folder & "DC_graph.png"))
        ' The hidden browser has no engine here: no page loads and nothing waits for one.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ImportAsksTheModelOfARecordWithoutOneAndChainsTheDives()
        ' Model and maker are cleared on the first record only, so the import has to ask for a
        ' model once.
        Dim first As LogDataClass = CType(NewLog(m_data, 9).IObj, LogDataClass)
        first.Model = "" : first.Maker = ""
        Dim file As String = m_folder & "import.lgb"
        Using stream As FileStream = IO.File.Create(file)
            Dim logs() As LogDataClass = {first, CType(NewLog(m_data, 11).IObj, LogDataClass)}
            ' Both records are written as one array with DataContractSerializer, the form the
            ' import reads.
            Call New DataContractSerializer(GetType(LogDataClass())).WriteObject(stream, logs)
        End Using
        Start()
        Expect("DialogForm", Sub(f)
                                 ' The editable plain ComboBox of the file dialog is its file name
                                 ' box; comparing the exact type leaves out combo boxes of derived
                                 ' types.
                                 AllControls(f).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                 Press(f, "Open")
                             End Sub)
        Expect("TDlg_SelImportModel", Sub(f) Pick(f, "EM-300"))
        Menu("fmnImport")
        Assert.Empty(m_steps)
        Assert.Equal({"Dive 1 2024/05/01", "Dive 2 2024/05/01"}, Rows())
        ' The chosen model is stored with a maker filled in for it.
        Assert.Equal({"EM-300", "Example Marine"}, {Stored(0).Model, Stored(0).Maker})
        ' Dive 2 at 11:00 after Dive 1's end at 9:40 gives 1 h 20, and a pressure group entry is
        ' set, so imported dives are chained as saved ones are.
        Assert.Equal({1, 20}, {Stored(1).SurfTimeHour, Stored(1).SurfTimeMin})
        Assert.True(Stored(1).PGTStart(0) > 0)
    End Sub

    <Fact>
    Public Sub OptionsRefuseAMissingFolderAndRestartOnANewOne()
        Start(9)
        Dim other As String = m_folder & "other"
        Expect("FDlg_Option", Sub(f)
                                  ' A path at the root with a fresh GUID in it, which does not
                                  ' exist; the dialog refuses it with a message and stays open for
                                  ' the next step.
                                  Member(f, "TxOptionPath").Text = "/dlb-missing-" & Guid.NewGuid().ToString("N") & "/log"
                                  Press(f, "OK_Button")
                              End Sub)
        Expect("MessageBoxForm", Sub(f) Press(f, "OK"))
        Expect("FDlg_Option", Sub(f)
                                  Member(f, "TxOptionPath").Text = other
                                  Press(f, "OK_Button")
                              End Sub)
        Menu("fmnOption")
        Assert.Empty(m_steps)
        Assert.Equal({Text("ID_MSG_FOLDER_ACCESS_DENIED")}, m_boxes)
        ' The new folder holds no logs, so the list is empty; the store keeps it with a trailing
        ' separator and has made a Log folder in it.
        Assert.Empty(Rows())
        Assert.Equal(other & Path.DirectorySeparatorChar, CType(Member(m_page, "m_objData"), CDCData).DataFolder)
        Assert.True(Directory.Exists(Path.Combine(other, "Log")))

        ' A folder below a file passes the dialog; the store refuses it and the page reopens the old one.
        File.WriteAllText(m_folder & "notes.txt", "")
        Expect("FDlg_Option", Sub(f)
                                  Member(f, "TxOptionPath").Text = m_folder & "notes.txt/DiveData"
                                  Press(f, "OK_Button")
                              End Sub)
        Expect("MessageBoxForm", Sub(f) Press(f, "OK"))
        Menu("fmnOption")
        Assert.Empty(m_steps)
        ' m_boxes(1) is this round's message; m_boxes(0) is the refusal from the first round.
        Assert.StartsWith("IData_put_DataFolder", m_boxes(1))
        Assert.Equal(other & Path.DirectorySeparatorChar, CType(Member(m_page, "m_objData"), CDCData).DataFolder)
        ' A store made afresh reads the saved setting: still the folder accepted earlier.
        Assert.Equal(other & Path.DirectorySeparatorChar, New CDCData(False).DataFolder)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowDeletesThePrintFilesAndKeepsItsPlace()
        ' The store is closed so the window's frame opens it; one model answer is queued for all
        ' three windows.
        m_data.Terminate()
        Expect("TDlg_SelModel", Sub(f) Pick(f, "EM-300"))
        Using main As New DiveLogBook.MainForm
            main.Show()
            main.Location = New Drawing.Point(40, 30)
            main.Size = New Drawing.Size(900, 700)
            ' Print files made by hand; closing the window must remove every DC_ file in the data
            ' folder.
            File.WriteAllText(m_folder & "DC_printform.htm", "")
            File.WriteAllText(m_folder & "DC_graph.png", "")
            main.Close()
        End Using
        Assert.Empty(Directory.GetFiles(m_folder, "DC_*"))
        Using again As New DiveLogBook.MainForm
            again.Show()
            ' The second window opens where the first was closed.
            Assert.Equal(New Drawing.Rectangle(40, 30, 900, 700), again.Bounds)
            again.Bounds = New Drawing.Rectangle(37, 21, 900, 740)
            ' The Exit item of the page inside the window, reached through the window's frame and
            ' its page.
            CType(Member(Member(Member(again, "DC_frame1"), "pagelog"), "fmnExit"), ToolStripItem).PerformClick()
            Assert.True(again.IsDisposed OrElse Not again.Visible)
        End Using
        Using third As New DiveLogBook.MainForm
            third.Show()
            ' The third window takes the bounds set just before Exit, so Exit keeps the place as
            ' closing does.
            Assert.Equal(New Drawing.Rectangle(37, 21, 900, 740), third.Bounds)
            third.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ListSortsDiveNumbersAsNumbersAndDragsTheSelectionAsATable()
        ' Dive numbers 2, 10 and 11 sort differently as text (10, 11, 2) and as numbers, which the
        ' column clicks tell apart.
        m_data.NextDiveNo = 2
        m_data.SaveLogData(NewLog(m_data, 9))
        m_data.NextDiveNo = 10
        m_data.SaveLogData(NewLog(m_data, 11))
        ' An imported record without its model, whose model was not asked for, becomes Dive 11.
        Dim bare As LogDataClass = CType(NewLog(m_data, 13).IObj, LogDataClass)
        bare.Model = Nothing
        Using stream As FileStream = File.Create(m_folder & "bare.lgb")
            Call New DataContractSerializer(GetType(LogDataClass())).WriteObject(stream, {bare})
        End Using
        m_data.ImportDataFile(m_folder & "bare.lgb")
        Start()
        Dim click As Action = Sub() GetType(ListView).GetMethod("OnColumnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(List, New Object() {New ColumnClickEventArgs(0)})
        ' The first click on column 0 sorts from the highest number down, the second from the
        ' lowest up.
        click()
        Assert.Equal({"Dive 11 2024/05/01", "Dive 10 2024/05/01", "Dive 2 2024/05/01"}, Rows())
        click()
        Assert.Equal({"Dive 2 2024/05/01", "Dive 10 2024/05/01", "Dive 11 2024/05/01"}, Rows())

        ' Mono's X11 drag loop holds the dragged data. Posted from another thread, this reads it
        ' there and ends the drag (no timer ticks in the loop outside a modal dialog).
        Dim table As String = Nothing
        Dim grab As Action = Sub()
                                 Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public
                                 Dim dnd As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Dnd", flags).GetValue(Nothing)
                                 Dim drag As Object = dnd.GetType().GetField("drag_data", flags).GetValue(dnd)
                                 table = CStr(drag.GetType().GetField("Data", flags).GetValue(drag))
                                 dnd.GetType().GetField("tracking", flags).SetValue(dnd, False)
                             End Sub
        ' Posted after 300 ms from a pool thread onto the form's thread, where it runs inside the
        ' drag loop that OnItemDrag enters.
        Threading.Tasks.Task.Delay(300).ContinueWith(Sub(t) m_form.BeginInvoke(grab))
        ' All rows are selected so the dragged table has one column per dive.
        For Each row As ListViewItem In List.Items
            row.Selected = True
        Next
        ' Returns only after grab has ended the drag, so table is already set on the next line.
        GetType(ListView).GetMethod("OnItemDrag", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(List, New Object() {New ItemDragEventArgs(MouseButtons.Left, List.Items(0))})
        Dim lines() As String = table.Split({Environment.NewLine}, StringSplitOptions.None)
        ' Each line is a caption and then one value per dive, in list order, separated by tabs;
        ' the model line ends with a tab.
        Assert.Equal({"Model" & vbTab & "EM-300" & vbTab & "EM-300" & vbTab, "Dive No." & vbTab & "2" & vbTab & "10" & vbTab & "11"}, lines.Take(2))
        Assert.Contains("Entry Time" & vbTab & "9:0" & vbTab & "11:0" & vbTab & "13:0", lines)
        Assert.Contains("Gas 1 FO2 (%)" & vbTab & "21" & vbTab & "21" & vbTab & "21", lines)
        ' The second-to-last line is the 81st depth sample, i = 80 in NewLog, back at 0.0 for each
        ' dive.
        Assert.Equal("Depth 81" & vbTab & "0.0" & vbTab & "0.0" & vbTab & "0.0", lines(lines.Length - 2))
    End Sub
End Class
