Imports System.Runtime.InteropServices
Imports DC_typesLib

''' <summary>
''' Exercises the plan and catalogue types of DC_typesLib on their own, with no window or data
''' folder. Each plan test builds a dive with NewDive, adds points with NewPlot and reads the
''' samples back through Depths or GetProfileValue. Between points the depth runs in straight lines,
''' sampled every 30 s. Refused input comes back as a COMException whose ErrorCode the tests check.
''' </summary>
Public Class TypesTests
    ' A dive plan set up with two tanks (21 % and 50 % O2) at 30 s sampling.
    Private Shared Function NewDive() As SimulationData
        Dim init As New SimulationInitialData
        init.Initial(2)
        init.Sampling = 30
        init.FO2(0) = 21
        init.FO2(1) = 50
        init.TankSize(1) = 1200
        Dim list As New SimulationList
        list.Append(init, 0)
        Return list.SimulationData(0)
    End Function

    Private Shared Function Depths(ByVal sim As SimulationData) As Double()
        ' An empty profile gives Dim d(-1), a zero-length array, so Depths also works after
        ' ResetProfile.
        Dim d(sim.ProfileCount - 1) As Double
        For i As Integer = 0 To sim.ProfileCount - 1
            d(i) = sim.Profile(i).dDepth
        Next
        Return d
    End Function

    <Fact>
    Public Sub NewPlotDrawsStraightLinesAtTheSamplingFromTheSurface()
        Dim sim As SimulationData = NewDive()
        ' Going from the surface to 20 m over 120 s gives samples at 0, 30, 60, 90 and 120 s: 0,
        ' 5, 10, 15 and 20 m. The next point adds 15 and 10 m, on tank 1.
        sim.NewPlot(120, 20.0, 0)
        sim.NewPlot(180, 10.0, 1)
        sim.NewPlot(150, 5.0, 0)    ' not after the end: ignored
        Assert.Equal(New Double() {0, 5, 10, 15, 20, 15, 10}, Depths(sim))
        Assert.Equal(2, sim.PlotCount)
        Assert.Equal(50, sim.Profile(6).FO2)
        Assert.Equal(1200, sim.Profile(6).TankSize)

        Dim depth As Double, tank, maxDepth, oli, pgt As Integer, ndl As Double
        ' maxDepth is the deepest depth so far, 20 m, though sample 6 is at 10 m.
        sim.GetProfileValue(6, depth, tank, maxDepth, oli, ndl, pgt)
        Assert.Equal(10.0, depth)
        Assert.Equal(1, tank)
        Assert.Equal(20, maxDepth)
    End Sub

    <Fact>
    Public Sub EditingPointsRedrawsTheProfile()
        Dim sim As SimulationData = NewDive()
        sim.NewPlot(60, 10.0, 0)
        sim.NewPlot(120, 30.0, 0)
        sim.NewPlot(180, 0.0, 0)

        ' Moving the 120 s point to 20 m redraws both of its segments, so the ascent now runs 20,
        ' 10, 0.
        sim.RemakePlot(120, 20.0)
        Assert.Equal(New Double() {0, 5, 10, 15, 20, 10, 0}, Depths(sim))

        sim.UndoPlot()
        Assert.Equal(New Double() {0, 5, 10, 15, 20}, Depths(sim))

        ' Only the last sample goes. The next NewPlot starts from 90 s at 15 m, so 150 s at 5 m
        ' adds 10 and 5.
        sim.DeleteEndProfile()
        Assert.Equal(New Double() {0, 5, 10, 15}, Depths(sim))
        sim.NewPlot(150, 5.0, 0)
        Assert.Equal(New Double() {0, 5, 10, 15, 10, 5}, Depths(sim))

        sim.ResetProfile()
        Assert.Equal(0, sim.ProfileCount)
        Assert.Equal(0, sim.PlotCount)
    End Sub

    <Fact>
    Public Sub ChangeTankNoSwitchesUpToTheNextTankChange()
        Dim sim As SimulationData = NewDive()
        sim.NewPlot(60, 30.0, 0)
        sim.NewPlot(120, 30.0, 1)
        sim.NewPlot(180, 30.0, 0)
        ' The tanks start as 0, 0, 0, 1, 1, 0, 0. From sample 1 the tank becomes 1 up to the next
        ' change, and the later return to tank 0 stays.
        sim.ChangeTankNo(1, 1)
        Dim tanks(sim.ProfileCount - 1) As Integer
        For i As Integer = 0 To sim.ProfileCount - 1
            Dim depth As Double, unused As Integer, ndl As Double
            sim.GetProfileValue(i, depth, tanks(i), unused, unused, ndl, unused)
        Next
        Assert.Equal(New Integer() {0, 1, 1, 1, 1, 0, 0}, tanks)
        Assert.Equal(50, sim.Profile(1).FO2)
        ' Only tanks 0 and 1 exist, so tank 2 gives -1013.
        Assert.Equal(-1013, Assert.Throws(Of COMException)(Sub() sim.NewPlot(240, 30.0, 2)).ErrorCode)
    End Sub

    <Fact>
    Public Sub AppendLogTakesEveryKthSampleAndRejectsWhatItCannotTake()
        Dim init As New SimulationInitialData
        init.Initial(1)
        init.Sampling = 30
        Dim log As New LogDataClass With {.Sampling = 15}
        Dim list As New SimulationList
        Assert.Equal(-1013, Assert.Throws(Of COMException)(Sub() list.AppendLog(init, log, 0)).ErrorCode)
        For Each d As Double In {0.0, 3.0, 6.0, 9.0, 12.0}
            log.AddProfileData(New ProfileDataClass With {.Depth = d})
        Next
        ' Log sampling of 15 s into a 30 s plan keeps every second sample, so 0, 3, 6, 9, 12
        ' becomes 0, 6, 12.
        list.AppendLog(init, log, 60)
        Assert.Equal(New Double() {0, 6, 12}, Depths(list.SimulationData(0)))

        log.Sampling = 20
        ' 20 s does not divide 30 s, and a zero plan sampling is refused the same way; neither
        ' failure adds a dive.
        Assert.Equal(-130, Assert.Throws(Of COMException)(Sub() list.AppendLog(init, log, 0)).ErrorCode)
        init.Sampling = 0
        Assert.Equal(-130, Assert.Throws(Of COMException)(Sub() list.Append(init, 0)).ErrorCode)
        Assert.Equal(1, list.SimulationCount)
    End Sub

    <Fact>
    Public Sub GetProductInfoFindsTheModelByNameOrThrows()
        Dim catalogue As New ProductClass
        catalogue.AddProductInfo(New ProductInfoClass With {.Name = "EM-100", .Compartment = 8})
        catalogue.AddProductInfo(New ProductInfoClass With {.Name = "EM-300", .Compartment = 12})
        Assert.Equal(12, catalogue.GetProductInfo("EM-300").Compartment)
        Assert.Throws(Of COMException)(Function() catalogue.GetProductInfo("EM-200"))
    End Sub
End Class
