Imports DC_calcLib
Imports DC_typesLib

''' <summary>The dive calculator as CDCData and DC_graph drive it (EM-300: 12 compartments).</summary>
Public Class CalcTests
    ''' <summary>
    ''' Every log, calculator and CalcPGT call in these tests is sized by N, so index 0 is the
    ''' fastest compartment the asserts read and N - 1 the slowest.
    ''' </summary>
    Const N As Integer = 12

    ' A log sampled once a minute: sample 0 at the surface, then the given depths.
    Private Shared Function NewLog(ByVal fo2 As Integer, ByVal ParamArray depths() As Double) As LogDataClass
        Dim log As New LogDataClass
        log.Sampling = 60
        log.FO2(0) = fo2
        log.CalcParamSize = N
        log.AddProfileData(New ProfileDataClass)
        For Each d As Double In depths
            log.AddProfileData(New ProfileDataClass With {.Depth = d})
        Next
        Return log
    End Function

    Private Shared Function Square(ByVal depth As Double, ByVal minutes As Integer) As LogDataClass
        ' The array has minutes + 1 elements and the loop fills all but the last, which stays 0.
        ' Square(30, 20) therefore yields the surface sample, twenty samples at 30 m and a final
        ' one back at 0 m.
        Dim depths(minutes) As Double
        For i As Integer = 0 To minutes - 1
            depths(i) = depth
        Next
        Return NewLog(21, depths)
    End Function

    ''' <summary>
    ''' Every compartment starts at the same seed: 0 for a clean start, or a value such as 30.0 to
    ''' stand for residual loading before a repetitive dive.
    ''' </summary>
    Private Shared Function NewCalc(ByVal log As LogData, Optional ByVal seed As Double = 0.0) As ICalc
        Dim init As New CalcInitializeDataClass
        init.Initialize(N)
        init.LogData = log
        For i As Integer = 0 To N - 1
            init.pdPGT(i) = seed
        Next
        Dim calc As ICalc = New CalcClass
        calc.Initialize("EM-300", init)
        Return calc
    End Function

    ''' <summary>
    ''' Makes one GetOLI call per minute at a fixed depth, with the gas given as percentages (the
    ''' inert part is 100 - fo2). Only the last call's result is returned, and it is Nothing when
    ''' minutes is 0.
    ''' </summary>
    Private Shared Function Dive(ByVal calc As ICalc, ByVal depth As Double, ByVal minutes As Integer, Optional ByVal fo2 As Integer = 21, Optional ByVal alt As Integer = 0) As CalcGetOLIParam
        Dim param As CalcGetOLIParam = Nothing
        For i As Integer = 1 To minutes
            param = calc.GetOLI(alt, False, depth, 100 - fo2, fo2)
        Next
        Return param
    End Function

    <Fact>
    Public Sub SquareDiveLoadsFastCompartmentsMoreThanSlow()
        Dim log As LogDataClass = Square(30, 20)
        ' With no previous log, the first sample must start from the zero seed.
        NewCalc(log).CalcPGT(Nothing, log, N)
        Assert.Equal(0.0, log.PGTStart(0))
        Assert.True(log.PGTEnd(0) > log.PGTEnd(5) AndAlso log.PGTEnd(5) > log.PGTEnd(N - 1) AndAlso log.PGTEnd(N - 1) > 0)
        Assert.True(log.OLIEnd > 0)
        Assert.InRange(log.PGT, 1, 8)
        ' A repetitive dive seeded with residual loading ends more loaded and starts from the seed.
        Dim again As LogDataClass = Square(30, 20)
        Dim calc As ICalc = NewCalc(again, 30.0)
        ' The seed appears, as a whole number, in the slowest compartment at sample 0.
        Assert.Equal(30, calc.GetTissueAtForLogData(again, 0).Data(N - 1))
        ' The first dive is passed as the previous log, and the seeded dive must still start
        ' exactly at the seed.
        calc.CalcPGT(log, again, N)
        Assert.Equal(30.0, again.PGTStart(N - 1), 6)
        Assert.True(again.PGTEnd(N - 1) > log.PGTEnd(N - 1))
    End Sub

    <Fact>
    Public Sub NdlFallsWithDepthAndAltitude()
        Dim log As LogDataClass = NewLog(21)
        Dim ndl18 As Integer = Dive(NewCalc(log), 18, 1).iNDLSend
        Dim ndl30 As Integer = Dive(NewCalc(log), 30, 1).iNDLSend
        ' Each NDL is read after one minute on a fresh calculator, so only depth and altitude
        ' differ between the three.
        Dim ndl30High As Integer = Dive(NewCalc(log), 30, 1, alt:=3).iNDLSend
        Assert.True(ndl18 > ndl30 AndAlso ndl30 > ndl30High AndAlso ndl30High > 0, $"{ndl18} {ndl30} {ndl30High}")
        Dim p As CalcGetOLIParam = Dive(NewCalc(log), 30, 5)
        Assert.Equal(0, p.bDecoFlag)
        ' After five minutes the NDL must fall roughly by the time spent. If ndl30 were 20, the
        ' value must lie between 15 and 17.
        Assert.InRange(p.iNDLSend, ndl30 - 5, ndl30 - 3)
    End Sub

    <Fact>
    Public Sub LongDeepDiveNeedsStop()
        Dim p As CalcGetOLIParam = Dive(NewCalc(NewLog(21)), 40, 40)
        Assert.Equal(1, p.bDecoFlag)
        Assert.Equal(9, p.iPGTGraphSend)
        Assert.Equal(0, p.iNDLSend)
        ' Stops are expected only at depths that are whole multiples of 3 m.
        Assert.True(p.iDecoStopDepthSend > 0 AndAlso p.iDecoStopDepthSend Mod 3 = 0)
        Assert.True(p.iDecoStopTime > 0)
        Assert.True(p.iTotalAscentTimeSend >= 4 + p.iDecoStopTime)
        Assert.Equal(40.0, p.dMaxDepthSend)
    End Sub

    <Fact>
    Public Sub OliGrowsWithPo2AndTime()
        Dim log As LogDataClass = NewLog(21)
        Dim air As CalcGetOLIParam = Dive(NewCalc(log), 30, 10)
        Dim nitrox As CalcGetOLIParam = Dive(NewCalc(log), 30, 10, 32)
        ' At 30 m the absolute pressure is 4 bar, and 4 x 0.32 gives a PO2 of 1.28.
        Assert.Equal(1.28, nitrox.dPo2Send, 6)
        Assert.True(nitrox.dOLISend > air.dOLISend AndAlso air.dOLISend > Dive(NewCalc(log), 30, 5).dOLISend)
        ' No loading below PO2 0.6; the warning level 8 once the NOAA limit (45 min at 1.6) is used up.
        Assert.Equal(0.0, Dive(NewCalc(log), 10, 10).dOLISend)
        ' At 22 m on 50 % the PO2 is 3.2 x 0.50 = 1.6, so 46 minutes passes the limit and 43
        ' minutes does not.
        Assert.Equal(8, Dive(NewCalc(log), 22, 46, 50).iOLIGraphSend)
        Assert.Equal(7, Dive(NewCalc(log), 22, 43, 50).iOLIGraphSend)
    End Sub

    <Fact>
    Public Sub SurfaceMinutesUnloadTissuesUntilDesaturated()
        Dim log As LogDataClass = Square(30, 20)
        Dim calc As ICalc = NewCalc(log)
        calc.CalcPGT(Nothing, log, N)
        Dim h, m As Integer
        calc.GetDesat(h, m)
        ' GetDesat returns hours and minutes through its arguments, and they are joined here into
        ' minutes.
        Dim desat As Integer = h * 60 + m
        Assert.True(desat > 60)
        Dim prev As Double = log.PGTEnd(0)
        Dim s As CalcGetOLISurfaceParam = Nothing
        ' Each GetOLISurface call is one surface step, and the fastest compartment must never rise
        ' between steps.
        For i As Integer = 1 To desat
            s = calc.GetOLISurface(0, 1)
            Assert.True(s.pdPGTSend(0) <= prev)
            prev = s.pdPGTSend(0)
        Next
        Assert.True(s.dOLISend < log.OLIEnd)
        ' The PGT graph level and the remaining desaturation hours and minutes must sum to 0.
        Assert.Equal(0, s.iPGTGraphSend + s.iDstHour + s.iDstMin)
        calc.GetDesat(h, m)
        Assert.Equal(0, h * 60 + m)
    End Sub

    <Fact>
    Public Sub PlansChainThroughTheSurfaceInterval()
        Dim setup As New SimulationInitialDataClass
        setup.Initial(1)
        setup.Sampling = 60
        setup.FO2(0) = 21
        Dim list As New SimulationListClass
        For j As Integer = 0 To 1
            list.Append(setup, 60)
            ' Each dive descends to 30 m at 60 s, stays there until 1200 s and surfaces at 1260 s.
            list.SimulationData(j).NewPlot(60, 30, 0)
            list.SimulationData(j).NewPlot(1200, 30, 0)
            list.SimulationData(j).NewPlot(1260, 0, 0)
        Next
        Dim first As SimulationData = list.SimulationData(0), second As SimulationData = list.SimulationData(1)
        Dim init As New CalcInitializeDataForSimulateClass
        init.Initialize(N)
        init.SimulationData = first
        ' Compartment 0 is seeded with 50, yet mode 1 must start the first dive from 0, as the
        ' next asserts check.
        init.pdPGT(0) = 50.0
        Dim calc As ICalc = New CalcClass
        calc.InitializeForSimulate("EM-300", init, 1)
        calc.CalcPGTSim(list, 0, N)
        Assert.Equal(0.0, first.PGTStart(0))
        ' Across the surface interval, the slowest compartment keeps loading into the second dive
        ' while the fastest unloads below its end value.
        Assert.True(second.PGTStart(N - 1) > 0 AndAlso second.PGTStart(0) < first.PGTEnd(0))
        Assert.True(second.PGTEnd(N - 1) > first.PGTEnd(N - 1))
        Dim h, m, h2, m2 As Integer
        calc.GetDesat(h, m)
        ' Mode 2 takes the seeded end state (next dive); mode 0 the seeded start, as tissue 0.
        init.SimulationData = second
        For i As Integer = 0 To N - 1
            init.pdPGT(i) = second.PGTEnd(i)
        Next
        calc = New CalcClass
        calc.InitializeForSimulate("EM-300", init, 2)
        calc.GetDesat(h2, m2)
        ' Starting from the second dive's end state, mode 2 must report the same desaturation time
        ' as the chained run.
        Assert.Equal(h * 60 + m, h2 * 60 + m2)
        For i As Integer = 0 To N - 1
            init.pdPGT(i) = second.PGTStart(i)
        Next
        calc.InitializeForSimulate("EM-300", init, 0)
        ' CInt rounds the stored start value to the whole number that GetTissueAt reports.
        Assert.Equal(CInt(second.PGTStart(N - 1)), calc.GetTissueAt(second, 0).Data(N - 1))
    End Sub
End Class
