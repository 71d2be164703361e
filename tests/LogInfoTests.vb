Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports DiveLogBookLib

''' <summary>
''' The log details panel as DC_pagelog hosts it: beside the log list, set up with InitializeDC and
''' UpdateRegistrationList, showing a log added by hand through UpdateLogData. A value is typed into
''' a box and the focus moves to the list, as Check_Data_Value does before each menu command; each
''' test runs on its own temporary data folder.
''' </summary>
Public Class LogInfoTests
    Implements IDisposable

    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "dlb-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
    Private ReadOnly m_saved As String
    Private ReadOnly m_data As New CDCData(True)
    Private ReadOnly m_form As New Form
    Private ReadOnly m_list As New ListView With {.Dock = DockStyle.Bottom}
    Private ReadOnly m_info As New DC_loginfo With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop that a modal message box runs, so it
    ''' can close a box the test would otherwise wait on.
    ''' </summary>
    Private WithEvents m_timer As New Timer With {.Interval = 200}
    Private m_idx As Integer
    ''' <summary>
    ''' Stays -1 until ChangedLogListIndex is raised.
    ''' </summary>
    Private m_changed As Integer = -1

    Public Sub New()
        m_saved = m_data.DataFolder
        m_data.DataFolder = m_folder
        ' The folder is set before Initial so the store opens in it; the index of the one saved
        ' log is kept for every test.
        m_data.Initial("EM-300")
        m_idx = m_data.SaveLogData(m_data.MakeNewDataFileObject("EM-300", 1))
        ' The list is added after the Fill panel, so it docks to the bottom first and the panel
        ' fills the rest.
        m_form.Controls.Add(m_info)
        m_form.Controls.Add(m_list)
        AddHandler m_info.ChangedLogListIndex, Sub(idx) m_changed = idx
        m_info.InitializeDC(m_data, New CDCLocalize(True, False))
        m_info.UpdateRegistrationList()
        m_info.UpdateLogData(m_idx, m_data.GetDataFileObjectAt(CUInt(m_idx)))
        ' Show creates the controls and makes them visible. Focus needs this before a focus move
        ' can run the box's checks.
        m_form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_form.Dispose()
        m_data.Terminate()
        m_data.DataFolder = m_saved
        Directory.Delete(m_folder, True)
    End Sub

    Private Function Log() As CLogData
        Return m_data.GetDataFileObjectAt(CUInt(m_idx))
    End Function

    Private Function Find(Of T As Control)(ByVal name As String) As T
        ' Searches all nested controls and takes the first match.
        Return CType(m_info.Controls.Find(name, True)(0), T)
    End Function

    Private Sub ClickTab(ByVal name As String)
        Find(Of ToolStrip)("ToolStrip1").Items(name).PerformClick()
    End Sub

    ''' <summary>
    ''' Types the text into the box and moves the focus to the list; gives Affirm_Flg, which lets
    ''' the menu command go on.
    ''' </summary>
    Private Function TypeInto(ByVal name As String, ByVal text As String) As Boolean
        Dim ctrl As Control = Find(Of Control)(name)
        ctrl.Focus()
        ctrl.Text = text
        ' Set to True first, so a False result comes only from the check run when the focus leaves
        ' the box.
        m_info.Affirm_Flg = True
        m_list.Focus()
        Return m_info.Affirm_Flg
    End Function

    ''' <summary>Closes the message box of a refused value.</summary>
    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        ' ToList copies the open forms first, since closing one changes Application.OpenForms
        ' during the loop.
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot m_form).ToList()
            box.Close()
        Next
    End Sub

    <Fact>
    Public Sub TabsShowOnePanelEach()
        ClickTab("btnGearInfo")
        Assert.True(Find(Of Panel)("pnlGearInfo").Visible)
        Assert.False(Find(Of Panel)("pnlDiveInfo").Visible)
        Assert.True(CType(Find(Of ToolStrip)("ToolStrip1").Items("btnGearInfo"), ToolStripButton).Checked)
        Assert.False(CType(Find(Of ToolStrip)("ToolStrip1").Items("btnDiveInfo"), ToolStripButton).Checked)
    End Sub

    <Fact>
    Public Sub PlaceReachesTheStoreAndTheListRow()
        ' The panel raises the log's index, and the store's list data holds the new place.
        Assert.True(TypeInto("cbPlace", "Blue Hole"))
        Assert.Equal(m_idx, m_changed)
        Assert.Equal("Blue Hole", m_data.LogInfo(m_idx).Place)
    End Sub

    <Fact>
    Public Sub DepthInFeetIsStoredInMetres()
        ' Feet and cubic feet are chosen; the refreshes below load the log again in the new units.
        m_data.GetEnvData().UnitLength = CEnvData.Unit.FT
        m_data.GetEnvData().UnitVolume = CEnvData.Unit.CUFT
        m_info.UpdateLocalizeText()
        m_info.UpdateLogData(m_idx, Log())
        ClickTab("btnLogInfo")
        Assert.True(TypeInto("txMaxDepth", "65.6"))
        ' 65.6 ft × 0.3048 = 19.99488 m, inside the range, while the box keeps the text as typed.
        Assert.InRange(Log().MaxDepth, 19.99, 20.0)
        Assert.Equal("65.6", Find(Of TextBox)("txMaxDepth").Text)
        ClickTab("btnGearInfo")
        Assert.True(Find(Of TextBox)("txOP1").Visible)
    End Sub

    <Fact>
    Public Sub RefusedValueKeepsTheOldOneAndStopsTheCommand()
        ClickTab("btnLogInfo")
        ' A maximum of 20 m is taken first; an average of 25 m, deeper than that maximum, is then
        ' refused.
        Assert.True(TypeInto("txMaxDepth", "20.0"))
        ' The timer closes the message box of the refusal while TypeInto waits on it.
        m_timer.Start()
        Assert.False(TypeInto("txAveDepth", "25.0"))
        m_timer.Stop()
        ' The store and the box both keep the old 0.0.
        Assert.Equal(0.0, Log().AveDepth)
        Assert.Equal("0.0", Find(Of TextBox)("txAveDepth").Text)
    End Sub

    <Fact>
    Public Sub StartOfAnotherLogIsRefused()
        Dim other As CLogData = m_data.MakeNewDataFileObject("EM-300", 1)
        ' The other log starts one hour later, with 23 wrapping to 0. Typing that hour here would
        ' give this log the other's start.
        other.EntryTimeHour = (Log().EntryTimeHour + 1) Mod 24
        other.EntryTimeMin = Log().EntryTimeMin
        m_data.SaveLogData(other)
        ClickTab("btnLogInfo")
        m_timer.Start()
        Assert.False(TypeInto("txStartH", other.EntryTimeHour.ToString))
        m_timer.Stop()
        Assert.NotEqual(other.EntryTimeHour, Log().EntryTimeHour)
    End Sub

    <Fact>
    Public Sub GearSetFillsTheLogsGear()
        m_data.GetGearList().RegistItem("Photo", New String() {"Camera", "Strobe"})
        ' Refreshes the gear set list so the new set appears in cbGearList at index 0.
        m_info.UpdateRegistrationList()
        ClickTab("btnGearInfo")
        ' Choosing the set copies its name and both of its items into the log.
        Find(Of ComboBox)("cbGearList").SelectedIndex = 0
        Assert.Equal("Photo", Log().GearListName)
        Assert.Equal(2, Log().GearCount)
        Assert.Equal("Strobe", Log().GearItem(1))
        Assert.Equal(2, Find(Of ListBox)("liGearInfo").Items.Count)
    End Sub

End Class
