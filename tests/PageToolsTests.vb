Imports System.Drawing
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports DiveLogBookLib

''' <summary>
''' The View, Tools and Help jobs of the log page as the program hosts it: a DC_frame on a form,
''' driven through its menu and toolbar items, with a copy of the sample unit as the connected
''' dive computer and a temporary data folder. Modal dialogs and message boxes are answered from
''' a timer. DC_frame reads DC_product.ini and DC_site.ini beside the running program, which under
''' the test host is the host's folder: a test that needs one places it there and removes it.
''' </summary>
Public Class PageToolsTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path from a fresh GUID, ending in a
    ''' separator so file names are appended with a plain &amp;; Dispose deletes it.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "dlb-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' The unit file the tests read and change; its folder is handed to the program through
    ''' DIVECOMPUTER_DIR.
    ''' </summary>
    Private ReadOnly m_unit As String = Path.Combine(m_folder, "Unit", "EM-300-00417.mem")
    Private ReadOnly m_saved As String
    ''' <summary>
    ''' INI files written beside the program; Dispose deletes each.
    ''' </summary>
    Private ReadOnly m_placed As New List(Of String)
    Private ReadOnly m_form As New Form With {.Size = New Size(1000, 760)}
    Private m_frame As DC_frame
    Private WithEvents m_timer As New Timer With {.Interval = 150}
    ' What the timer does with each kind of dialog; message boxes are closed and their text kept.
    Private ReadOnly m_answers As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Each modal form is acted on at most once; one with no answer stays open and is not looked at
    ''' again.
    ''' </summary>
    Private ReadOnly m_handled As New HashSet(Of Form)
    ''' <summary>
    ''' Texts of the message boxes, in the order they were shown.
    ''' </summary>
    Private ReadOnly m_messages As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(Path.GetDirectoryName(m_unit))
        ' The sample unit comes from the DiveComputer folder beside the test assembly and is
        ' copied, so each test may change its own copy.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DiveComputer", "EM-300-00417.mem"), m_unit)
        Environment.SetEnvironmentVariable("DIVECOMPUTER_DIR", Path.GetDirectoryName(m_unit))
        ' The data folder setting is saved for Dispose and pointed at the temp folder, with
        ' product 1 as the current one; terminating writes this before the frame reads it.
        Dim data As New CDCData(True)
        m_saved = data.DataFolder
        data.DataFolder = m_folder
        data.SetCurrentProduct(1)
        data.Terminate()
        ' Every test starts with the model dialog answered; a test may replace this or add its own
        ' answers.
        Answer("TDlg_SelModel", "OK_Button", "cbModel", "EM-300")
        m_timer.Start()
    End Sub

    ''' <summary>
    ''' The timer stops before the form goes, so no tick acts on disposed dialogs; the setting is
    ''' restored through a fresh store.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Stop()
        m_form.Dispose()
        For Each file As String In m_placed
            IO.File.Delete(file)
        Next
        Dim data As New CDCData(True)
        data.DataFolder = m_saved
        Environment.SetEnvironmentVariable("DIVECOMPUTER_DIR", Nothing)
        Directory.Delete(m_folder, True)
    End Sub

    ''' <summary>Shows the frame as MainForm does; its Load runs Startup and makes the site buttons.</summary>
    Private Sub Start()
        ' The frame's Load runs when the form is shown; DoEvents lets the messages queued by
        ' startup run before the test acts.
        m_frame = New DC_frame With {.Dock = DockStyle.Fill}
        m_form.Controls.Add(m_frame)
        m_form.Show()
        Application.DoEvents()
    End Sub

    Private Sub PlaceIni(ByVal name As String, ByVal text As String)
        ' Application.StartupPath is where DC_frame reads its INI files, here the folder of the
        ' running host; the path is listed so Dispose removes it.
        Dim file As String = Path.Combine(Application.StartupPath, name)
        m_placed.Add(file)
        IO.File.WriteAllText(file, text)
    End Sub

    Private Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' Any depth below parent; throws when no control has the name.
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    Private ReadOnly Property Page() As DC_pagelog
        Get
            Return Find(Of DC_pagelog)(m_frame, "pagelog")
        End Get
    End Property

    ''' <summary>A menu or toolbar item of the log page, as the user reaches it.</summary>
    Private Function Item(ByVal name As String) As ToolStripItem
        ' Breadth-first over both strips: drop-down items are appended while the list is walked,
        ' so an index loop reaches items nested at any depth. First throws if no item has the
        ' name.
        Dim items As New List(Of ToolStripItem)
        items.AddRange(Find(Of ToolStrip)(Page, "mnMainMenu").Items.Cast(Of ToolStripItem))
        items.AddRange(Find(Of ToolStrip)(Page, "tbToolBar").Items.Cast(Of ToolStripItem))
        Dim i As Integer = 0
        Do While i < items.Count
            If TypeOf items(i) Is ToolStripMenuItem Then items.AddRange(CType(items(i), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem))
            i += 1
        Loop
        Return items.First(Function(x) x.Name = name)
    End Function

    Private Shared Function Member(ByVal obj As Object, ByVal name As String) As Object
        ' Non-public instance fields only.
        Return obj.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(obj)
    End Function

    ''' <summary>
    ''' Checks the box's text as leaving it after an edit does, then selects it and types one key over
    ''' it: the WM_CHAR that X hands the box's text field (SendKeys reaches no window without a window manager).
    ''' </summary>
    Friend Shared Sub TypeOver(ByVal nu As NumericUpDown, ByVal key As Char)
        ' The NumericUpDown's edit field is its first TextBox child.
        Dim box As TextBox = nu.Controls.OfType(Of TextBox)().First()
        box.Focus()
        ' ValidateEditText commits the text typed so far to Value, so the key typed next replaces
        ' a committed value.
        nu.GetType().GetMethod("ValidateEditText", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(nu, Nothing)
        box.SelectAll()
        ' WndProc is called directly with a message built for the box's handle and the key's
        ' character code.
        GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {Message.Create(box.Handle, &H102, New IntPtr(AscW(key)), IntPtr.Zero)})
    End Sub

    Private Function Store() As CDCData
        ' The page's own store, read from its field.
        Return CType(Member(Page, "m_objData"), CDCData)
    End Function

    Private Function Rows() As Integer
        Return Find(Of ListView)(Page, "lvLogList").Items.Count
    End Function

    Private Function UnitValue(ByVal key As String) As String
        ' The text after "key=" on the first line of the unit file that begins so; throws if no
        ' line has the key.
        Return File.ReadAllLines(m_unit).First(Function(l) l.StartsWith(key & "=")).Substring(key.Length + 1)
    End Function

    ''' <summary>Fills the fields (a radio button is checked, a check box cleared, others get the text) and clicks ok.</summary>
    Private Sub Answer(ByVal dialog As String, ByVal ok As String, ByVal ParamArray fields() As String)
        ' Keyed by the dialog's type name; a later Answer for the same dialog replaces the earlier
        ' one. Fields come as name, value pairs: "rbGageMode", Nothing, "txDiveNo", "5" checks the
        ' radio button and puts 5 in the text box; the value after a radio button or check box is
        ' ignored.
        m_answers(dialog) = Sub(f)
                                For i As Integer = 0 To fields.Length - 1 Step 2
                                    Dim ctl As Control = Find(Of Control)(f, fields(i))
                                    If TypeOf ctl Is RadioButton Then
                                        CType(ctl, RadioButton).Checked = True
                                    ElseIf TypeOf ctl Is CheckBox Then
                                        CType(ctl, CheckBox).Checked = False
                                    Else
                                        ctl.Text = fields(i + 1)
                                    End If
                                Next
                                Find(Of Button)(f, ok).PerformClick()
                            End Sub
    End Sub

    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean))
        ' Pumps messages until done holds or 10 s have passed, and returns either way, so the
        ' caller asserts afterwards.
        Dim limit As Date = Date.Now.AddSeconds(10)
        Do Until done() OrElse Date.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        ' ToList takes a snapshot, since closing or answering forms changes OpenForms while the
        ' loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso Not m_handled.Contains(x)).ToList()
            m_handled.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                m_messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.Close()
            ElseIf m_answers.ContainsKey(f.GetType().Name) Then
                ' Posted, so that a dialog it opens is answered by a later tick.
                f.BeginInvoke(m_answers(f.GetType().Name), f)
            End If
        Next
    End Sub

    <Fact>
    Public Sub TransferDownloadsTheDivesOnceAndUnlocksTheMenus()
        Start()
        Item("tmnTransfer").PerformClick()
        ' The sample unit holds 4 dives.
        Assert.Equal(4, Rows())
        Assert.True(Item("mnTool").Enabled)
        ' A second transfer from the toolbar adds no log: the list and the store both stay at 4,
        ' with no message.
        Item("tbbTransfer").PerformClick()
        Assert.Equal(4, Rows())
        Assert.Equal(4, Store().DataFileCount)
        Assert.True(Item("mnFile").Enabled)
        Assert.Empty(m_messages)
    End Sub

    <Fact>
    Public Sub ViewMenuHidesBarsAndPanelsAndANewPageKeepsTheChoice()
        Start()
        ' Each item is clicked once: the first four hide their bar or panel, the last turns on
        ' scroll mode.
        Dim items() As String = {"vmnModeBar", "vmnToolBar", "vmnLogInfo", "vmnGraph", "vmnScrollMode"}
        Try
            For Each name As String In items
                Item(name).PerformClick()
            Next
            Assert.False(Find(Of ToolStrip)(m_frame, "ModeBar").Visible)
            Assert.False(Find(Of ToolStrip)(Page, "tbToolBar").Visible)
            Assert.False(Find(Of Control)(Page, "tplLogInfoPanel").Visible)
            Assert.False(Find(Of Control)(Page, "tplProfileGraphPanel").Visible)
            Assert.True(CBool(Member(Find(Of DC_graph)(Page, "dcGraph"), "m_showMode")))
            Assert.False(CType(Item("vmnNoScrollMode"), ToolStripMenuItem).Checked)
            ' A page made afresh starts with the toolbar and info panel hidden, so the choice is
            ' kept beyond the page.
            Using other As New DC_pagelog
                Assert.False(Find(Of ToolStrip)(other, "tbToolBar").Visible)
                Assert.False(Find(Of Control)(other, "tplLogInfoPanel").Visible)
            End Using
            ' The frame is replaced inside Try, so the clicks in Finally reach the new page.
            m_frame.Dispose()
            Start()
        Finally
            ' The same items are clicked again, with vmnNoScrollMode in place of vmnScrollMode, so
            ' bars, panels and mode are back even when an assertion above failed; as the choice
            ' outlives the page, later tests would see it otherwise.
            items(4) = "vmnNoScrollMode"
            For Each name As String In items
                Item(name).PerformClick()
            Next
        End Try
        Assert.True(Find(Of ToolStrip)(m_frame, "ModeBar").Visible)
        ' On screen: Mono's window of the bar is mapped.
        Dim hwnd As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Hwnd")
        ' Hwnd.ObjectFromHandle gives Mono's record of the bar's window; Mapped shows it is on the
        ' X display, not just flagged Visible.
        Assert.True(CBool(hwnd.GetProperty("Mapped").GetValue(hwnd.GetMethod("ObjectFromHandle").Invoke(Nothing, {Find(Of ToolStrip)(m_frame, "ModeBar").Handle}))))
        Assert.False(CBool(Member(Find(Of DC_graph)(Page, "dcGraph"), "m_showMode")))
    End Sub

    <Fact>
    Public Sub SetInformationWritesTheOwnerAndTotalsToTheUnit()
        Dim refused As DialogResult = DialogResult.OK
        ' OK with an empty dive number leaves the dialog's DialogResult at None, which is
        ' recorded; OK with 31 then closes it.
        m_answers("TDlg_SetInfo") = Sub(f)
                                        Find(Of TextBox)(f, "txDiveNo").Text = ""
                                        Find(Of Button)(f, "OK_Button").PerformClick()
                                        refused = f.DialogResult
                                        Find(Of TextBox)(f, "txDiveNo").Text = "31"
                                        Find(Of Button)(f, "OK_Button").PerformClick()
                                    End Sub
        Start()
        Item("tbbSetInformation").PerformClick()
        Assert.Equal(DialogResult.None, refused)
        ' The other two values are the unit's own, read by the dialog and written back padded to
        ' 16 characters.
        Assert.Equal({"31", "ALEX MORGAN     ", "HARBOR DIVE CLUB"}, {UnitValue("TotalDiveNumber"), UnitValue("Name"), UnitValue("UserDefine")})
        Assert.True(Item("mnTool").Enabled)
    End Sub

    <Fact>
    Public Sub SetInformationInGaugeModeWritesOnlyTheGaugeTotals()
        ' Gauge mode with 5 dives and 2 h 5 min.
        Answer("TDlg_SetInfo", "OK_Button", "rbGageMode", Nothing, "txDiveNo", "5", "txDiveTimehh", "2", "txDiveTimemm", "5")
        Start()
        Item("tmnSetInformation").PerformClick()
        ' 2 h 5 min is written as 125 minutes of gauge time; the normal totals keep the unit's 27
        ' and 1186.
        Assert.Equal({"5", "125", "27", "1186"}, {UnitValue("TotalDiveNumberForGuage"), UnitValue("TotalDiveTimeForGuage"), UnitValue("TotalDiveNumber"), UnitValue("TotalDiveTime")})
    End Sub

    <Fact>
    Public Sub TransferWithoutAUnitAsksForItAndCancelUnlocksTheMenus()
        ' With the unit file gone, the transfer finds no computer.
        File.Delete(m_unit)
        Start()
        Item("tmnTransfer").PerformClick()
        ' Single also checks that only one message came up.
        Assert.StartsWith("The dive computer is not connected.", m_messages.Single())
        Assert.True(Item("mnTool").Enabled)
        Assert.Equal(0, Rows())
    End Sub

    <Fact>
    Public Sub SetTimeMovesTheUnitClock()
        ' 40 days ahead at 8:00, so the offset is far from zero.
        Dim target As Date = Date.Today.AddDays(40).AddHours(8)
        Answer("TDlg_SetTime", "OK_Button", "ckbPCTime", Nothing, "numYear", target.Year.ToString, "nuMonth", target.Month.ToString, _
               "nuDay", target.Day.ToString, "nuMinute", "0", "nuSecond", "0")
        ' The filled answer is wrapped so the hour is typed and typed over before the other fields
        ' are set and OK is pressed.
        Dim fill As Action(Of Form) = m_answers("TDlg_SetTime")
        m_answers("TDlg_SetTime") = Sub(f)
                                        ' The hour typed 9, left, and typed over with 8.
                                        Find(Of NumericUpDown)(f, "nuHour").Text = "9"
                                        TypeOver(Find(Of NumericUpDown)(f, "nuHour"), "8"c)
                                        fill(f)
                                    End Sub
        Start()
        Item("tmnSetTime").PerformClick()
        ' ClockOffset is seconds from now to the target, with 10 s each way for the run: at 10:00
        ' today the target lies 40 × 86400 − 7200 = 3,448,800 s ahead.
        Assert.InRange(CLng(UnitValue("ClockOffset")), CLng((target - Date.Now).TotalSeconds) - 10, CLng((target - Date.Now).TotalSeconds) + 10)
    End Sub

    <Fact>
    Public Sub SetWorldTimeWritesTheZoneToTheUnit()
        ' Zone 3 gets a name, −3 h and 30 min.
        Answer("TDlg_SetWorldTime", "OK_Button", "cbWTime3", "Caracas", "nuTime3", "-3", "cbTime3Min", "30")
        Dim fill As Action(Of Form) = m_answers("TDlg_SetWorldTime")
        m_answers("TDlg_SetWorldTime") = Sub(f)
                                             ' London's 0 h typed over with one key.
                                             TypeOver(Find(Of NumericUpDown)(f, "nuTime2"), "5"c)
                                             fill(f)
                                         End Sub
        Start()
        Item("tmnSetWorldTime").PerformClick()
        ' The half hour takes the sign of the hours.
        Assert.Equal({"Caracas", "-3", "-30"}, {UnitValue("WName3"), UnitValue("WTimeDifference3"), UnitValue("WTimeDifference3MIN")})
        ' The single key typed over zone 2's hours is written.
        Assert.Equal("5", UnitValue("WTimeDifference2"))
    End Sub

    <Fact>
    Public Sub WorldTimeOfAZoneAtAQuarterHourIsWrittenWithTheMinutesLeftOut()
        ' The unit's first zone is at 5 h 45; the dialog offers 0 and 30 minutes only and shows none.
        File.WriteAllText(m_unit, File.ReadAllText(m_unit).Replace("WName1=Tokyo" & vbLf & "WTimeDifference1=9" & vbLf & "WTimeDifference1MIN=0", _
                                                                   "WName1=Kathmandu" & vbLf & "WTimeDifference1=5" & vbLf & "WTimeDifference1MIN=45"))
        ' OK is pressed with nothing changed, so only what the dialog loaded is written back.
        Answer("TDlg_SetWorldTime", "OK_Button")
        Start()
        Item("tmnSetWorldTime").PerformClick()
        ' The 45 minutes are written as 0, since the dialog had no value to show for them.
        Assert.Equal({"Kathmandu", "5", "0"}, {UnitValue("WName1"), UnitValue("WTimeDifference1"), UnitValue("WTimeDifference1MIN")})
        Assert.True(Item("mnTool").Enabled)
    End Sub

    <Fact>
    Public Sub SetTimeOpensLockedWhenTheCurrentModelIsNotListed()
        m_answers("TDlg_SetTime") = Sub(f)
                                        m_messages.Add("OK " & Find(Of Button)(f, "OK_Button").Enabled)
                                        Find(Of Button)(f, "Cancel_Button").PerformClick()
                                    End Sub
        Start()
        ' Set on the page's store after start, to a model that the product list does not have.
        Store().GetProduct(True).CurrentProduct = "EM-500"
        Item("tmnSetTime").PerformClick()
        ' The dialog opened with OK disabled and was cancelled; the menus are enabled again
        ' afterwards.
        Assert.Equal({"OK False"}, m_messages)
        Assert.True(Item("mnTool").Enabled)
    End Sub

    <Fact>
    Public Sub RegisteredPlaceAndGearSetReachTheStoreAndTheDetailsPanel()
        ' Place is found by its text and gear by its node key; each Add opens a modal dialog that
        ' a later tick answers before the next line runs.
        m_answers("TDlg_Reg") = Sub(f)
                                    Dim tree As TreeView = Find(Of TreeView)(f, "tvRegTree")
                                    tree.SelectedNode = tree.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Place")
                                    Find(Of Button)(f, "btnAdd").PerformClick()
                                    tree.SelectedNode = tree.Nodes("GEL")
                                    Find(Of Button)(f, "btnAdd").PerformClick()
                                    Find(Of Button)(f, "OK_Button").PerformClick()
                                End Sub
        Answer("TDlg_RegItem", "btnOK", "txItem", "Blue Hole")
        ' Adding the gear list opens the add gear dialog, answered with a gear name.
        m_answers("TDlg_RegGear") = Sub(f)
                                        Find(Of TextBox)(f, "txGearList").Text = "Photo"
                                        Find(Of Button)(f, "btnAdd").PerformClick()
                                        Find(Of Button)(f, "OK_Button").PerformClick()
                                    End Sub
        Answer("TDlg_RegAddGear", "OK_Button", "txGear", "Camera")
        Start()
        Item("tmnRegister").PerformClick()
        Assert.Contains("Blue Hole", Find(Of ComboBox)(Page, "cbPlace").Items.Cast(Of Object).Select(Function(o) o.ToString()))
        Assert.Contains("Photo", Find(Of ComboBox)(Page, "cbGearList").Items.Cast(Of Object).Select(Function(o) o.ToString()))
        ' The first entry of the first gear list.
        Assert.Equal("Camera", Store().GetGearList()(0)(0))
    End Sub

    <Fact>
    Public Sub EnvironmentUnitsReachTheDetailsPanelAndAreSaved()
        ' Feet and Fahrenheit are chosen and the dive number offset set to 100.
        Answer("TDlg_Env", "OK_Button", "rbft", Nothing, "rbFahrenheit", Nothing, "DiveNo", "100")
        Start()
        Item("tmnEnvironment").PerformClick()
        Assert.Contains("ft", Find(Of Label)(Page, "lbMaxDepth").Text)
        ' Terminate writes the settings so a store made afresh reads them.
        Store().Terminate()
        Dim env As CEnvData = New CDCData(True).GetEnvData()
        Assert.Equal({CEnvData.Unit.FT, CEnvData.Unit.FAHRENHEIT, 100}, {env.UnitLength, env.UnitTemp, env.OffsetDiveNO})
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndHelpRunsTheViewerOnTheHelpFile()
        ' The version text is recorded before OK closes the dialog.
        m_answers("HDlg_Version") = Sub(f)
                                        m_messages.Add(Find(Of Label)(f, "lbVersion").Text)
                                        Find(Of Button)(f, "OK_Button").PerformClick()
                                    End Sub
        Start()
        Item("hmnAbout").PerformClick()
        Assert.StartsWith("Version ", m_messages.Single())
        Dim cwd As String = Environment.CurrentDirectory
        ' Mono runs the viewer named by MONO_HELP_VIEWER on the help file; with touch, that name
        ' is created empty in the current directory, m_folder, and the wait covers the separate
        ' process.
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "touch")
        Environment.CurrentDirectory = m_folder
        Try
            Item("hmnHelpTopics").PerformClick()
            WaitFor(Function() File.Exists(m_folder & "DiveLogBook.chm"))
        Finally
            ' The directory and variable are restored in Finally, since other tests depend on
            ' them.
            Environment.CurrentDirectory = cwd
            Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
        End Try
        Assert.True(File.Exists(m_folder & "DiveLogBook.chm"))
    End Sub

    <Fact>
    Public Sub ModelSwitchEnablesTheDeviceCommandsOfTheModel()
        ' Two models: the first can set time but not world time, the second the reverse.
        PlaceIni("DC_product.ini", "[General]" & vbLf & "PRODUCT_NUM=2" & vbLf & "[PRODUCT_1]" & vbLf & "name=EM-100" & vbLf & "SetInformationEnable=True" & vbLf & _
                 "SetTimeEnable=True" & vbLf & "SetWorldTimeEnable=False" & vbLf & "[PRODUCT_2]" & vbLf & "name=EM-300" & vbLf & "SetInformationEnable=True" & vbLf & _
                 "SetTimeEnable=False" & vbLf & "SetWorldTimeEnable=True" & vbLf)
        Start()
        ' The current product is the second model, which cannot set time.
        Assert.False(Item("tbbSetTime").Enabled)
        Dim models As ToolStripComboBox = CType(Item("tbcbModelList"), ToolStripComboBox)
        models.SelectedItem = "EM-100"
        ' Picking the first model switches the device commands in both the menu and the toolbar
        ' and makes it the store's current product.
        Assert.Equal({False, False, True, True}, {Item("tmnSetWorldTime").Enabled, Item("tbbSetWorldTime").Enabled, Item("tmnSetTime").Enabled, Item("tmnSetInformation").Enabled})
        Assert.Equal("EM-100", Store().GetProduct(True).CurrentProduct)
        models.SelectedItem = "EM-300"
        Assert.Equal({True, False}, {Item("tmnSetWorldTime").Enabled, Item("tmnSetTime").Enabled})
    End Sub

    <Fact>
    Public Sub DeviceErrorLocksTheMenusUntilTheStatusButtonShowsIt()
        ' A [Dive] section appended to the unit makes the transfer fail.
        File.AppendAllText(m_unit, "[Dive]" & vbLf & "Start=2026/05/04" & vbLf)
        Start()
        Item("tmnTransfer").PerformClick()
        Assert.False(Item("mnTool").Enabled)
        Assert.False(Item("tbcbModelList").Enabled)
        ' The failure locks the menus and model list without a message box.
        Assert.Empty(m_messages)
        Item("tbbDevStatus").PerformClick()
        ' The status button shows the failure and unlocks the menus.
        Assert.Equal("Communication with the dive computer failed.", m_messages.Single())
        Assert.True(Item("mnTool").Enabled)
        Assert.True(Item("mnFile").Enabled)
    End Sub

    <Fact>
    Public Sub SiteButtonsShowTheirPagesAndUploadDownloadsTheDivesFirst()
        ' A 24 px image saved for the first maker's button.
        Dim png As String = Path.Combine(m_folder, "maker.png")
        Using img As New Bitmap(24, 24)
            img.Save(png)
        End Using
        PlaceIni("DC_site.ini", "[Web]" & vbLf & "Domain=http://localhost" & vbLf & "LoginPage=member/Default.aspx" & vbLf & "UploadPage=upload.html" & vbLf & _
                 "[General]" & vbLf & "MAKER_NUM=2" & vbLf & "[MAKER_1]" & vbLf & "MakerName=Maker" & vbLf & "ToolTipString=Maker" & vbLf & _
                 "WebSite=http://localhost/maker.html" & vbLf & "SiteBtnImage=" & png & vbLf & _
                 "[MAKER_2]" & vbLf & "MakerName=Other" & vbLf & "ToolTipString=Other" & vbLf & "WebSite=http://localhost/other.html" & vbLf)
        Start()
        Dim buttons() As ToolStripButton = Find(Of ToolStrip)(m_frame, "ModeBar").Items.OfType(Of ToolStripButton)().ToArray()
        ' Three buttons on the mode bar: the first returns to the log page, the second opens the
        ' first maker's site and the third the login page on pagemap.
        Assert.Equal(3, buttons.Length)
        buttons(1).PerformClick()
        Assert.True(Find(Of Control)(m_frame, "pagespro").Visible)
        Assert.Equal("http://localhost/maker.html", m_frame.m_lastHomeSite)
        buttons(2).PerformClick()
        Dim map As Control = Find(Of Control)(m_frame, "pagemap")
        Assert.True(map.Visible)
        ' The login address is the domain, a slash and the login page.
        Assert.Equal("http://localhost/member/Default.aspx", m_frame.m_lastHomeSite)
        ' Each navigation button is clicked once; upload also downloads the unit's dives, so the
        ' log page ends with 4 rows and no message.
        For Each name As String In {"btnSiteBack", "btnSiteForward", "btnSiteStop", "btnSiteRefresh", "btnUpload"}
            Find(Of ToolStrip)(map, "tbNaviToolBar").Items(name).PerformClick()
        Next
        ' A step back with a login page that is not Default.aspx is not stopped.
        PlaceIni("DC_site.ini", "[Web]" & vbLf & "Domain=http://localhost" & vbLf & "LoginPage=login.html" & vbLf)
        Dim site As DC_site = Find(Of DC_site)(map, "site_map")
        ' Set as a click on a navigation button would set it.
        GetType(DC_site).GetField("m_IsNavigationButtonPushed", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(site, True)
        Dim stepBack As New WebBrowserNavigatingEventArgs(New Uri("http://localhost/maker.html"), "")
        GetType(WebBrowser).GetMethod("OnNavigating", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Find(Of WebBrowser)(site, "dcWebBrw"), {stepBack})
        Assert.False(stepBack.Cancel)
        buttons(0).PerformClick()
        Assert.True(Page.Visible)
        Assert.Equal(4, Rows())
        Assert.Empty(m_messages)
    End Sub
    <Fact>
    Public Sub BookmarkPreviewShowsItsTextAndAnEditIsSaved()
        ' The bookmark dialogs are default instances, one per thread: a thread of its own keeps the
        ' handlers that graphs of other tests left on them out of this one.
        Dim failure As Exception = Nothing
        Dim worker As New Threading.Thread(Sub()
                                               Try
                                                   BookmarkJob()
                                               Catch ex As Exception
                                                   failure = ex
                                               End Try
                                           End Sub)
        ' Windows Forms needs a single-threaded apartment on the new thread.
        worker.SetApartmentState(Threading.ApartmentState.STA)
        worker.Start()
        worker.Join()
        ' An exception from the worker is thrown again here so the test fails on its own thread.
        If failure IsNot Nothing Then Throw failure
    End Sub

    Private Sub BookmarkJob()
        Dim data As New CDCData(True)
        Dim log As CLogData = data.MakeNewDataFileObject("EM-300", 1)
        For i As Integer = 0 To 40
            ' 41 samples to a 20 m peak, with a bookmark on sample 10.
            Dim sample As New DC_typesLib.ProfileDataClass With {.Depth = Math.Min(i, 40 - i), .BookMark = (i = 10)}
            If i = 10 Then sample.BookMarkData.Text = "Turtle"
            CType(log.IObj, DC_typesLib.LogDataClass).AddProfileData(sample)
        Next
        data.SaveLogData(log)
        data.Terminate()
        Dim handle As IntPtr = m_form.Handle
        m_timer.Stop()
        m_timer.Start()
        ' The edit dialog is answered with a URL and the URL radio button.
        Answer("GDlg_BMarkInfo", "OK_Button", "rbURL", Nothing, "txtURL", "http://localhost/reef")
        Start()
        Dim mark As DC_bookmark = Find(Of DC_graph)(Page, "dcGraph").Controls.OfType(Of DC_bookmark)().Single()
        ' The lambda reads mark when it runs, so assigning mark later sends these raises to
        ' another bookmark.
        Dim raise As Action(Of String, EventArgs) = Sub(name, e) GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(mark, New Object() {e})
        raise("OnMouseHover", EventArgs.Empty)
        Dim preview As GDlg_BMarkItem = Application.OpenForms.OfType(Of GDlg_BMarkItem)().Single()
        Assert.Equal("Turtle", Find(Of TextBox)(preview, "txtBookmark").Text)
        raise("OnMouseLeave", EventArgs.Empty)
        Assert.False(preview.Visible)
        raise("OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        ' The info dialog counts as answered once a handled one is hidden again by OK.
        WaitFor(Function() m_handled.OfType(Of GDlg_BMarkInfo)().Any(Function(f) Not f.Visible))
        ' Read through a fresh store: the URL is saved and the text is empty.
        Dim saved As DC_typesLib.BookMarkData = CType(New CDCData(True).GetDataFileObjectAt(0).IObj, DC_typesLib.LogData).ProfileData(10).BookMarkData
        Assert.Equal({"http://localhost/reef", ""}, {saved.Url, saved.Text})

        ' A bookmark made with its id alone hands that id to the edit dialog when clicked.
        Dim info As GDlg_BMarkInfo = m_handled.OfType(Of GDlg_BMarkInfo)().First()
        Dim lone As New DC_bookmark(7)
        Dim later As New DC_bookmark(3)
        mark = lone
        raise("OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        raise("OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        Assert.Equal(7, info.m_ID)

        ' After an image was shown and left, a bookmark whose image is gone shows none.
        Dim images() As String = {m_folder & "a.png", m_folder & "b.png"}
        For Each file As String In images
            Using img As New Bitmap(8, 8)
                img.Save(file)
            End Using
        Next
        mark = New DC_bookmark(1, images(0), "", "")
        raise("OnMouseHover", EventArgs.Empty)
        raise("OnMouseLeave", EventArgs.Empty)
        mark = New DC_bookmark(2, images(1), "", "")
        File.Delete(images(1))
        raise("OnMouseHover", EventArgs.Empty)
        Dim picture As PictureBox = Find(Of PictureBox)(preview, "picBookmark")
        ' Drawing the picture box must succeed with no image to show; nothing else is asserted.
        Using shot As New Bitmap(picture.Width, picture.Height)
            picture.DrawToBitmap(shot, New Rectangle(0, 0, shot.Width, shot.Height))
        End Using
        raise("OnMouseLeave", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub SimulationDeeperThanTheModelsMaxDepthIsMarkedOver()
        ' A model whose maximum depth is 15 m.
        PlaceIni("DC_product.ini", "[General]" & vbLf & "PRODUCT_NUM=1" & vbLf & "[PRODUCT_1]" & vbLf & "name=EM-100" & vbLf & "MaxDepth=15" & vbLf & "MaxDiveTime=300" & vbLf)
        Dim data As New CDCData(True)
        data.Initial("EM-100")
        Using graph As New DC_graph With {.Size = New Size(760, 330)}
            Dim sim As CSimulate = data.GetSimulate()
            graph.InitializeDC(data, Nothing, sim)
            Dim list As CSimulationList = sim.NewData("plan", "EM-100")
            Dim init As New CSimulationInitialData(CType(sim.IObj.GetInitialData(), DC_typesLib.SimulationInitialData))
            init.ModelName = "EM-100"
            init.Sampling = 30
            list.Append(init)
            graph.InitializeSimDC(0, list)
            graph.UpdateSimulationInfo(0, list(0), 1)
            graph.SetSimulationMode(DC_graph.SIMULATION_MODE.Plot)
            ' A click at 10 min and 20 m (the plot is 60 min by 40 m inside margins of 50, 70, 30, 80 px).
            Dim area As PictureBox = CType(graph.Controls("pbGraphArea"), PictureBox)
            ' Margins of 50 + 70 px across and 30 + 80 px down are taken off before sixths and
            ' halves: on a 760×330 image, x = 50 + 640 \ 6 = 156 and y = 30 + 220 \ 2 = 140.
            Dim pt As New Point(50 + (area.Image.Width - 120) \ 6, 30 + (area.Image.Height - 110) \ 2)
            GetType(Control).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(area, New Object() {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
            graph.SaveSimData()
            ' The plotted 20 m lies beyond the model's 15 m, so the saved plan is marked over.
            Assert.Equal(1, list(0).WarningOver)
        End Using
        data.Terminate()
    End Sub
End Class
