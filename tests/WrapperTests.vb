Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports DiveLogBookLib

''' <summary>
''' The wrappers as the screens call them, on a temporary data folder; the user's data folder
''' setting is put back afterwards.
''' </summary>
Public Class WrapperTests
    Implements IDisposable

    ''' <summary>
    ''' The trailing separator lets m_folder &amp; "units" name a subfolder.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "dlb-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
    Private ReadOnly m_saved As String
    Private ReadOnly m_data As New CDCData(False)

    Public Sub New()
        m_saved = m_data.DataFolder
        m_data.DataFolder = m_folder
        m_data.Initial("EM-300")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the connection test sets DIVECOMPUTER_DIR, and it is cleared so it does not carry
        ' into later tests. The folder is deleted last, after Terminate.
        Environment.SetEnvironmentVariable("DIVECOMPUTER_DIR", Nothing)
        m_data.Terminate()
        m_data.DataFolder = m_saved
        Directory.Delete(m_folder, True)
    End Sub

    Private Function Log(ByVal idx As Integer) As CLogData
        Return m_data.GetDataFileObjectAt(CUInt(idx))
    End Function

    <Fact>
    Public Sub PgtListCarriesTheLoadingAlongTheChainAfterDeleteAndRestore()
        ' SaveLogData returns each new log's index. Logs made with 9, 11 and 13 come out 1 h 20
        ' apart.
        Dim idx() As Integer = {9, 11, 13}.Select(Function(h) m_data.SaveLogData(LogPageTests.NewLog(m_data, h))).ToArray()
        Dim hour As Integer = -1, minute As Integer = -1
        ' The first dive has no interval before it, so the hour and minute handed back are 0 and
        ' 0.
        m_data.UpdatePGTList(idx(0), hour, minute)
        Assert.Equal({0, 0}, {hour, minute})
        Assert.Equal({1, 20, 1, 20}, {Log(idx(1)).SurfTimeHour, Log(idx(1)).SurfTimeMin, Log(idx(2)).SurfTimeHour, Log(idx(2)).SurfTimeMin})
        ' The slowest compartment keeps part of the first dive's end loading over the interval.
        Dim slow As Integer = 11
        ' Each start loading must lie between the previous dive's start and end loading.
        Assert.InRange(Log(idx(1)).PGTStart(slow), Log(idx(0)).PGTStart(slow) + 0.01, Log(idx(0)).PGTEnd(slow) - 0.01)
        Assert.InRange(Log(idx(2)).PGTStart(slow), Log(idx(1)).PGTStart(slow) + 0.01, Log(idx(1)).PGTEnd(slow))
        Assert.InRange(Log(idx(1)).OLIStart, 0.01, Log(idx(0)).OLIEnd - 0.01)
        Dim chained As Double = Log(idx(2)).PGTStart(slow)

        ' Removing the middle log moves the last one down a place, hence idx(2) - 1. Its interval
        ' from the first dive is now 3 h 20, and it starts with less loading.
        m_data.RemoveDataFile(CUInt(idx(1)))
        m_data.UpdatePGTList(idx(2) - 1, hour, minute)
        Assert.Equal({3, 20}, {hour, minute})
        Assert.True(Log(idx(2) - 1).PGTStart(slow) < chained)

        ' Restore returns the index the log returns to. Recomputing from there brings the last
        ' dive back to 1 h 20 and to the same loading within six decimals.
        m_data.UpdatePGTList(m_data.GetGarbage().Restore(0), hour, minute)
        Dim last As Integer = m_data.FindNextDiveIndex(m_data.FindNextDiveIndex(idx(0), Nothing), Nothing)
        Assert.Equal({1, 20}, {Log(last).SurfTimeHour, Log(last).SurfTimeMin})
        Assert.Equal(chained, Log(last).PGTStart(slow), 6)
    End Sub

    <Fact>
    Public Sub FailedSaveGivesMinusOneAndTheAlertShowsTheTextOfItsCode()
        Dim boxes As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread while a message box runs its modal loop.
        ' This lets the timer read each visible box's private text and close the box.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm").ToArray()
                                        boxes.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        Dim log As CLogData = LogPageTests.NewLog(m_data, 9)
        log.Model = "XX-1"
        ' An unknown model makes the save return -1 and leaves -133 in lastException; its alert
        ' shows ID_MSG_NO_PLUGIN.
        Assert.Equal(-1, m_data.SaveLogData(log, False))
        Assert.Equal(-133, m_data.lastException.ErrorCode)
        m_data.AlertLocalizeMessage()
        ' Dive number 100000 also fails the save, and its alert shows ID_MSG_NO_EMPTY_NUMBER.
        m_data.NextDiveNo = 100000UI
        Assert.Equal(-1, m_data.SaveLogData(LogPageTests.NewLog(m_data, 9), False))
        m_data.AlertLocalizeMessage()
        ' A save that works clears the error, and the alert then shows nothing.
        m_data.NextDiveNo = 1UI
        Assert.Equal(0, m_data.SaveLogData(LogPageTests.NewLog(m_data, 9), False))
        m_data.AlertLocalizeMessage()
        closer.Dispose()
        Dim text As New CDCLocalize(True, False)
        ' Exactly two boxes are expected, in the order they were alerted.
        Assert.Equal({text.GetDCString("ID_MSG_NO_PLUGIN"), text.GetDCString("ID_MSG_NO_EMPTY_NUMBER")}, boxes)
        ' -132 maps to no key, an empty string.
        Assert.Equal("", m_data.ErrCodeToLocalizeKey(-132))
    End Sub

    <Fact>
    Public Sub SecondOpenAndSecondCloseCountAsSuccess()
        Dim units As String = m_folder & "units"
        Directory.CreateDirectory(units)
        ' The unit file goes into the folder that DIVECOMPUTER_DIR names before CDCComm is made.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DiveComputer", "EM-300-00417.mem"), Path.Combine(units, "EM-300-00417.mem"))
        Environment.SetEnvironmentVariable("DIVECOMPUTER_DIR", units)
        Dim comm As New CDCComm(False)
        Dim models As Array = comm.EnumSupportedModel(m_data.PlugInFolder)
        Dim model As New CModelInfo(models.Cast(Of Object).First(Function(m) m.Name = "EM-300"))
        Dim product As CProductInfo = m_data.GetProduct(False).GetProductInfo("EM-300", False)
        Dim unit As New CConnectedDevInfo(comm.EnumConnectedDev(model, False)(0))

        Assert.True(comm.Open(product, model, unit, False))
        ' Opening a unit that is already open still returns True, leaving -2002. A second Close
        ' behaves the same way with -2003.
        Assert.True(comm.Open(product, model, unit, False))
        Assert.Equal(-2002, comm.lastException.ErrorCode)
        Assert.True(comm.Close(False))
        Assert.True(comm.Close(False))
        Assert.Equal(-2003, comm.lastException.ErrorCode)
        ' Any other failure stays one: a unit that is not connected.
        Dim missing As New CConnectedDevInfo(New DC_typesLib.ConnectedDevInfoClass With {.Name = "EM-300-00999"})
        Assert.False(comm.Open(product, model, missing, False))
        Assert.Equal(-2001, comm.lastException.ErrorCode)
        Assert.Equal("ID_MSG_FAIL_TRANSFER", comm.ErrCodeToLocalizeKey(-2001))
    End Sub

    <Fact>
    Public Sub WrappersGiveTheLibraryValuesAndNothingWhereThereIsNone()
        ' With an empty array passed in, the product list is exactly the two models.
        Assert.Equal({"EM-100", "EM-300"}, CType(m_data.GetProduct(False).GetProductList(New String() {}), String()))
        Dim zones As CCustomWorldTimes = m_data.GetCustomWorldTimes()
        ' Delhi is found by name, not position.
        Assert.Equal(5.5, zones.TimeDiff(Enumerable.Range(0, zones.Count).First(Function(i) zones.Name(i) = "Delhi")))
        ' A sample without a bookmark has no bookmark data; a plan without its library object mixes no tank.
        Assert.Null(LogPageTests.NewLog(m_data, 9).ProfileData(1).BookMarkData)
        Assert.Equal(0, New CSimulationData(Nothing).MixMode)
    End Sub
End Class
