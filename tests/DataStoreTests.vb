Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization
Imports DC_dataLib
Imports DC_typesLib

''' <summary>
''' The log store as the program calls it. Each test runs on its own temporary data folder; the
''' user's data folder setting is put back afterwards.
''' </summary>
Public Class DataStoreTests
    Implements IDisposable

    ''' <summary>
    ''' Folder setting read before the constructor changes it; Dispose writes it back.
    ''' </summary>
    Private ReadOnly m_saved As String
    ''' <summary>
    ''' A GUID in "N" format gives each test its own folder, as xUnit builds a new instance of the
    ''' class for every test.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "dlb-" & Guid.NewGuid().ToString("N"))
    Private m_data As Idata

    ''' <summary>
    ''' Read the folder before setting it, and set it before Initial, so m_saved holds the user's
    ''' value and the store opens in the temporary folder.
    ''' </summary>
    Public Sub New()
        m_data = New dataClass
        m_saved = m_data.DataFolder
        m_data.DataFolder = m_folder
        m_data.Initial("EM-100")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_data.Terminate()
        m_data.DataFolder = m_saved
        Directory.Delete(m_folder, True)
    End Sub

    ''' <summary>
    ''' The date is fixed at 2024/05/day, hour:00 and the dive lasts 40 minutes, so a test places
    ''' its logs by start time alone.
    ''' </summary>
    Private Function NewLog(ByVal day As Integer, ByVal hour As Integer, Optional ByVal mode As Integer = 1) As LogDataClass
        Dim log As LogDataClass = m_data.MakeNewDataFileObject("EM-100", mode)
        log.Year = 2024 : log.Month = 5 : log.Day = day : log.EntryTimeHour = hour : log.EntryTimeMin = 0
        log.DiveTime = 40
        Return log
    End Function

    ''' <summary>
    ''' Assert.Throws wants the exact type, so only a COMException passes; its ErrorCode carries the
    ''' store's code.
    ''' </summary>
    Private Shared Function ErrorCode(ByVal action As Action) As Integer
        Return Assert.Throws(Of COMException)(action).ErrorCode
    End Function

    <Fact>
    Public Sub SaveRemoveRestoreAndDelete()
        ' SaveLogData gives the list index; these two logs get dive numbers 1 and 2.
        Assert.Equal(0UI, m_data.SaveLogData(NewLog(1, 10)))
        Assert.Equal(1UI, m_data.SaveLogData(NewLog(2, 10)))
        Assert.Equal(2UI, m_data.DataFileCount)
        Assert.Equal(2UI, DirectCast(m_data.LogInfo(1), ILogInfo).No)

        ' Dive 1 goes to the bin and dive 2 shifts to index 0. Restore gives the index the log
        ' returns to, which is 0 again since dive 1 starts a day earlier.
        m_data.RemoveDataFile(0)
        Dim bin As IGarbage = m_data.GetGarbage()
        Assert.Equal(1UI, m_data.DataFileCount)
        Assert.Equal(2UI, DirectCast(m_data.LogInfo(0), ILogInfo).No)
        Assert.Equal(1UI, DirectCast(bin.Item(0), ILogInfo).No)
        Assert.Equal(0UI, bin.Restore(0))
        Assert.Equal(1UI, DirectCast(m_data.LogInfo(0), ILogInfo).No)

        ' A log with the start of one in the bin is saved; restoring the old one is refused.
        m_data.RemoveDataFile(0)
        m_data.SaveLogData(NewLog(1, 10))
        Assert.Equal(-132, ErrorCode(Sub() bin.Restore(0)))
        ' Delete drops the entry for good; Clear then empties the bin, leaving no file in the
        ' Recycle folder.
        bin.Delete(0)
        Assert.Equal(0, bin.ItemCount)
        m_data.RemoveDataFile(0)
        bin.Clear()
        Assert.Equal(0, bin.ItemCount)
        Assert.Empty(Directory.GetFiles(Path.Combine(m_folder, "Recycle")))
    End Sub

    <Fact>
    Public Sub SaveFailsForUnknownModelAndWithoutFreeNumber()
        Dim log As LogDataClass = NewLog(1, 10)
        log.Model = "XX-1"
        ' The save gives -133 for a model the store does not know. With the next number at 100000
        ' no number is free, and the save gives -131.
        Assert.Equal(-133, ErrorCode(Sub() m_data.SaveLogData(log)))
        m_data.NextDiveNo = 100000UI
        Assert.Equal(-131, ErrorCode(Sub() m_data.SaveLogData(NewLog(1, 10))))
    End Sub

    <Fact>
    Public Sub NeighboursAndSurfaceIntervalFollowStartTimes()
        ' The logs are saved out of time order, so the searches must go by start time, not by
        ' index; the 11:00 log is mode 4.
        Dim late As Integer = m_data.SaveLogData(NewLog(1, 12))
        Dim early As Integer = m_data.SaveLogData(NewLog(1, 10))
        Dim free As Integer = m_data.SaveLogData(NewLog(1, 11, 4))
        Assert.Equal(early, m_data.FindPrevDiveIndex(late, True))
        ' True skips the mode 4 log at 11:00; False counts it as the one before 12:00.
        Assert.Equal(free, m_data.FindPrevDiveIndex(late, False))
        Assert.Equal(late, m_data.FindNextDiveIndex(early, True))
        Assert.Equal(-1, m_data.FindNextDiveIndex(late, False))

        ' 10:00 + 40 min to 12:00 is 1:20; it counts as 0:00 once the desaturation time is over.
        Dim pre As Integer = -1, h As Integer, m As Integer
        m_data.GetSurfTime(late, pre, 300, h, m)
        Assert.Equal({early, 1, 20}, {pre, h, m})
        ' 80 minutes is past a limit of 60 but not 300, hence 0:00 here.
        m_data.GetSurfTime(late, pre, 60, h, m)
        Assert.Equal({0, 0}, {h, m})
    End Sub

    <Fact>
    Public Sub AirConsumptionFromPressuresTankTimeAndDepth()
        Dim log As LogDataClass = NewLog(1, 10)
        log.TankSize(0) = 10 : log.StartP(0) = 200 : log.EndP(0) = 50
        log.DiveTime = 50 : log.AveDepth = 10
        Dim used As Integer, surface As Double
        m_data.GetAirConsumption(0, used, surface, log)
        ' 1500 is 10 × (200 − 50); 15.0 fits 1500 / 50 min / (1 + 10 m / 10), compared to six
        ' decimals.
        Assert.Equal(1500, used)
        Assert.Equal(15.0, surface, 6)
    End Sub

    <Fact>
    Public Sub ImportReadsLgbAndSkipsLogsAlreadyStored()
        m_data.SaveLogData(NewLog(1, 10))
        ' This log has a start the store lacks and no model, and sits beside a copy of the stored
        ' day 1 10:00 log.
        Dim noModel As New LogDataClass With {.Year = 2024, .Month = 6, .Day = 1, .EntryTimeHour = 9}
        Dim file As String = Path.Combine(m_folder, "import.lgb")
        Using stream As FileStream = System.IO.File.Create(file)
            Dim serializer As New DataContractSerializer(GetType(LogDataClass()))
            serializer.WriteObject(stream, New LogDataClass() {noModel, NewLog(1, 10)})
        End Using

        Dim indexes As Object = Nothing
        m_data.ImportDataFile(file, indexes)
        ' The import gives one index per log, in file order. The new log lands at 1, the stored
        ' copy gives -1, and the missing model reads back as "".
        Assert.Equal(New Integer() {1, -1}, DirectCast(indexes, Integer()))
        Assert.Equal("", DirectCast(m_data.GetDataFileObjectAt(1), ILogData).Model)

        System.IO.File.WriteAllText(file, "not a log book")
        Assert.Throws(Of COMException)(Sub() m_data.ImportDataFile(file, indexes))
    End Sub

    <Fact>
    Public Sub NewDataFolderAndSettingsTakeEffectAfterRestart()
        Dim product As IProduct = m_data.GetProduct()
        Assert.Equal("ERR", product.CurrentProduct)
        ' Product 1 reads back as EM-300 and the unit as 1 only after Terminate and a new Initial,
        ' so both are written out.
        m_data.SetCurrentProduct(1)
        DirectCast(m_data.GetEnvData(), IEnvData).UnitLength = 1
        m_data.SaveLogData(NewLog(1, 10))
        m_data.Terminate()

        m_data = New dataClass
        m_data.Initial("EM-100")
        Assert.Equal(m_folder & Path.DirectorySeparatorChar, m_data.DataFolder)
        Assert.Equal("EM-300", DirectCast(m_data.GetProduct(), IProduct).CurrentProduct)
        Assert.Equal(1, DirectCast(m_data.GetEnvData(), IEnvData).UnitLength)
        Assert.Equal(1UI, m_data.DataFileCount)

        ' The next instance uses the folder set before Terminate and finds no logs there.
        m_data.DataFolder = Path.Combine(m_folder, "other")
        m_data.Terminate()
        m_data = New dataClass
        m_data.Initial("EM-100")
        Assert.Equal(0UI, m_data.DataFileCount)
        Assert.Equal(Path.Combine(m_folder, "other") & Path.DirectorySeparatorChar, m_data.DataFolder)
    End Sub

    <Fact>
    Public Sub PrintFormFillsTemplateAndReferencesGraph()
        Dim log As LogDataClass = NewLog(1, 10)
        log.Place = "Reef & Bay"
        Dim templates As IPrintTemplate = m_data.GetPrintTemplate("en-US")
        Dim html As String = Path.Combine(m_folder, "DC_printform.htm")
        ' 7 appears as "Dive 7", the ampersand is escaped, and the graph is linked by its relative
        ' file name.
        m_data.MakePrintForm(templates.TemplateFile(0), html, 7, False, log)
        Dim text As String = System.IO.File.ReadAllText(html)
        Assert.Contains("Dive 7", text)
        Assert.Contains("Reef &amp; Bay", text)
        Assert.Contains("2024/05/01 10:00", text)
        Assert.Contains("src=""DC_graph.png""", text)
    End Sub
End Class
