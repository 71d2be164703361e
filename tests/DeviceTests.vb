Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' The device flows of the screens, run against a copy of the sample unit in a temp folder.
''' </summary>
Public Class DeviceTests
    Implements IDisposable

    ''' <summary>
    ''' GetRandomFileName gives each test instance its own folder.
    ''' </summary>
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly m_unit As String = Path.Combine(m_folder, "EM-300-00417.mem")

    ''' <summary>
    ''' The sample comes from the DiveComputer folder beside the test binaries. The environment
    ''' variable is process-wide and names the temporary folder.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(m_folder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DiveComputer", "EM-300-00417.mem"), m_unit)
        Environment.SetEnvironmentVariable("DIVECOMPUTER_DIR", m_folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting Nothing removes the variable, so later tests in the process do not see this
        ' folder.
        Environment.SetEnvironmentVariable("DIVECOMPUTER_DIR", Nothing)
        Directory.Delete(m_folder, True)
    End Sub

    ''' <summary>PlugInFolder, EnumSupportedModel, match by name, EnumConnectedDev, Open(dev(0)).</summary>
    Private Function OpenDevice() As DC_commLib.IDevice
        ' models and units are plain Object arrays, so Length, GetValue and units(0) bind late at
        ' run time.
        Dim dev As DC_commLib.IDevice = New DC_commLib.DeviceClass
        Dim models As Object = Nothing, units As Object = Nothing
        dev.EnumSupportedModel(New DC_dataLib.dataClass().PlugInFolder, models)
        Assert.Equal(2, models.Length)
        Dim model As DC_typesLib.ModelInfo = models.GetValue(1)
        Assert.Equal("EM-300", models.GetValue(1).Name)
        dev.EnumConnectedDev(model, units)
        dev.Open(New DC_typesLib.ProductInfoClass With {.Name = "EM-300", .Compartment = 12}, model, units(0))
        Assert.True(dev.IsOpened)
        Return dev
    End Function

    Private Function Download(dev As DC_commLib.IDevice) As Integer
        dev.RequestDownload()
        Assert.NotEqual(0, dev.CacheStatus)
        ' CacheStatus is polled every 50 ms while it reads 1, for up to 20 s. The status at that
        ' point is returned as it is: 2 in the transfer test and 3 for a broken record.
        Dim limit As Date = Date.Now.AddSeconds(20)
        Do While dev.CacheStatus = 1 AndAlso Date.Now < limit
            Threading.Thread.Sleep(50)
        Loop
        Return dev.CacheStatus
    End Function

    Private Sub AssertCode(code As Integer, action As Action)
        Assert.Equal(code, Assert.Throws(Of COMException)(action).ErrorCode)
    End Sub

    <Fact>
    Public Sub TransferDownloadsTheDivesWithProfiles()
        Dim dev = OpenDevice()
        Assert.Equal(2, Download(dev))
        Dim list As DC_typesLib.LogDataList = dev.GetLogDataList()
        Assert.Equal(4UI, list.Count)
        Dim log As DC_typesLib.LogData = list.Item(2)
        Assert.Equal(New Date(2026, 5, 2, 10, 15, 0), New Date(log.Year, log.Month, log.Day, log.EntryTimeHour, log.EntryTimeMin, 0))
        Assert.Equal({"EM-300", "Example Marine"}, {log.Model, log.Maker})
        Assert.Equal({1, 30, 58, 2, 32, 50, 7, 12}, {log.mode, log.Sampling, log.DiveTime, log.MIXMode, log.FO2(0), log.FO2(1), log.TankSize(1), log.CalcParamSize})
        Assert.Equal(29.8, log.MaxDepth)
        ' The numbers agree: 117 samples at 30 s span 116 × 30 = 3480 s, the 58 minutes of
        ' DiveTime.
        Assert.Equal(117, log.ProfileDataCount)
        ' Samples 51 and 52 straddle the switch from tank 0 to tank 1.
        Assert.Equal({0, 1}, {log.ProfileData(51).TankNo, log.ProfileData(52).TankNo})
        ' The diver's bookmark at the gas switch, and the next dive's ascent warning.
        Assert.Equal({False, True}, {log.ProfileData(51).BookMark, log.ProfileData(52).BookMark})
        Assert.Equal({0, 1}, {log.WarningAscent, list.Item(3).WarningAscent})
        dev.Close()
        Assert.False(dev.IsOpened)
    End Sub

    <Fact>
    Public Sub SetInformationWritesTheUnitAndRefusesCharactersItCannotShow()
        Dim dev = OpenDevice()
        Dim info As DC_typesLib.DeviceInfo = dev.GetDeviceInfo()
        Assert.Equal({"EM-300", "ALEX MORGAN", "AOW-2019-55210"}, {info.ModelName, info.Name, info.LicenceID})
        Assert.Equal({27, 1186}, {info.TotalDiveNumber, CInt(info.TotalDiveTime)})
        ' The trailing spaces are part of the value and come back unchanged after the round trip.
        info.Name = "SAM LEE         "
        info.TotalDiveNumber = 31
        info.MaxDepth = 32.5
        dev.SetDeviceInfo(info)
        dev.Close()
        ' Close and a new Open make the read come from the unit again.
        dev = OpenDevice()
        info = dev.GetDeviceInfo()
        Assert.Equal({"SAM LEE         ", "31", "32.5"}, {info.Name, info.TotalDiveNumber.ToString, info.MaxDepth.ToString})

        ' Per the test name, this text has characters the unit cannot show, so the write is
        ' refused with -2300.
        info.UserDefine = "Harbor club"
        AssertCode(-2300, Sub() dev.SetDeviceInfo(info))
    End Sub

    <Fact>
    Public Sub SetTimeMovesTheUnitClock()
        Dim dev = OpenDevice()
        ' Escaped slashes keep "/" as the separator in any culture; HH is the 24 hour clock.
        dev.SetDateTimeInfo(Date.Now.AddHours(2).ToString("yyyy\/MM\/dd HH:mm:ss"), False)
        ' Substring(12) skips the 12 characters of "ClockOffset=".
        Dim offset As Long = CLng(File.ReadAllLines(m_unit).First(Function(l) l.StartsWith("ClockOffset=")).Substring(12))
        ' Two hours is 7200 s; the range leaves 10 s for the time between Date.Now and the write.
        Assert.InRange(offset, 7190, 7200)
        ' An empty string with True sets the offset back to 0.
        dev.SetDateTimeInfo("", True)
        Assert.Contains("ClockOffset=0", File.ReadAllLines(m_unit))
        AssertCode(-2004, Sub() dev.SetDateTimeInfo("2026/02/30 10:00:00", False))
    End Sub

    <Fact>
    Public Sub WorldTimeListsTheCitiesAndWritesTheZones()
        Dim dev = OpenDevice()
        Dim cities As DC_typesLib.WorldTimes = dev.GetWorldTimes()
        Dim name As String = "", diff As Integer
        cities.GetAt(23, name, diff)
        Assert.Equal({24, 12}, {cities.Count, diff})
        Assert.Equal("Auckland", name)
        Dim info As DC_typesLib.DeviceInfo = dev.GetDeviceInfo()
        info.WName3 = "Delhi"
        ' Hours and minutes are separate fields; 5 and 30 give a half-hour zone.
        info.WTimeDifference3 = 5
        info.WTimeDifference3MIN = 30
        dev.SetDeviceInfo(info)
        info = dev.GetDeviceInfo()
        Assert.Equal({"Delhi", "5", "30"}, {info.WName3, info.WTimeDifference3.ToString, info.WTimeDifference3MIN.ToString})
    End Sub

    <Fact>
    Public Sub OpenAndCloseReportMissingUnitsAndState()
        Dim dev = OpenDevice()
        Dim units As Object = Nothing
        ' A second Open on a device already open, with empty info objects, gives -2002.
        AssertCode(-2002, Sub() dev.Open(New DC_typesLib.ProductInfoClass, New DC_typesLib.ModelInfoClass, New DC_typesLib.ConnectedDevInfoClass))
        dev.Close()
        ' Closing twice, and any call on a closed device, give -2003.
        AssertCode(-2003, Sub() dev.Close())
        AssertCode(-2003, Sub() dev.GetDeviceInfo())
        AssertCode(-2003, Sub() dev.RequestDownload())

        ' The temporary folder holds only an EM-300 unit, so no EM-100 unit is found.
        dev.EnumConnectedDev(New DC_typesLib.ModelInfoClass With {.Name = "EM-100"}, units)
        Assert.Empty(units)
        ' A unit name not present in the folder gives -2001 and leaves the device closed.
        AssertCode(-2001, Sub() dev.Open(New DC_typesLib.ProductInfoClass, New DC_typesLib.ModelInfoClass With {.Name = "EM-300"}, New DC_typesLib.ConnectedDevInfoClass With {.Name = "EM-300-00999"}))
        Assert.False(dev.IsOpened)
    End Sub

    <Fact>
    Public Sub DownloadOfABrokenRecordFails()
        ' This appends a Dive section with a start and nothing else; the download then ends with
        ' status 3 and reason -2004.
        File.AppendAllText(m_unit, "[Dive]" & vbLf & "Start=2026/05/04" & vbLf)
        Dim dev = OpenDevice()
        Assert.Equal(3, Download(dev))
        Assert.Equal(-2004, dev.CacheErrorReason)
    End Sub
End Class
