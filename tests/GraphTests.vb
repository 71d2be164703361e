Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports DiveLogBookLib
Imports DC_typesLib

''' <summary>
''' The profile graph as the log page drives it: UpdateLogInfo, the page changes, a click on the
''' picture and OutputGraphImage. Each test runs on its own temporary data folder. Points are
''' found from the plot margins (50, 70, 30, 80 px) and the page of 60 min by 40 m.
''' </summary>
Public Class GraphTests
    Implements IDisposable

    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "dlb-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_saved As String
    Private ReadOnly m_data As New CDCData(False)
    Private ReadOnly m_graph As New DC_graph
    Private m_sel As GraphEventArgs
    Private m_simSel As SimulationEventArgs
    Private m_tissue() As Integer

    Public Sub New()
        m_saved = m_data.DataFolder
        m_data.DataFolder = m_folder
        m_data.Initial("EM-100")
        m_graph.Size = New Size(760, 330)
        m_graph.InitializeDC(m_data, Nothing, m_data.GetSimulate())
        AddHandler m_graph.SelChangeProfile, Sub(s, e) m_sel = e
        AddHandler m_graph.SelChangeSimProfile, Sub(s, e) m_simSel = e
        AddHandler m_graph.UpdatePGTGraph, Sub(s, e) If Not e.PrevFlag Then m_tissue = e.Tissue
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_graph.Dispose()
        m_data.Terminate()
        m_data.DataFolder = m_saved
        Directory.Delete(m_folder, True)
    End Sub

    ' Samples every 30 s: down to depth in 2 min, level, and up in the last 2 min.
    Private Function NewLog(ByVal minutes As Integer, ByVal depth As Double, Optional ByVal mode As Integer = 1) As CLogData
        Dim log As CLogData = m_data.MakeNewDataFileObject("EM-100", mode)
        Dim obj As LogDataClass = CType(log.IObj, LogDataClass)
        obj.Sampling = 30
        For i As Integer = 0 To minutes * 2
            Dim p As New ProfileDataClass
            p.Depth = Math.Min(depth, Math.Min(i, minutes * 2 - i) * depth / 4)
            obj.AddProfileData(p)
        Next
        Return log
    End Function

    Private ReadOnly Property Shown() As Bitmap
        Get
            Return CType(CType(m_graph.Controls("pbGraphArea"), PictureBox).Image, Bitmap)
        End Get
    End Property

    Private Shared Function At(ByVal img As Image, ByVal minutes As Double, ByVal depth As Double) As Point
        Return New Point(50 + CInt((img.Width - 120) * minutes / 60), 30 + CInt((img.Height - 110) * depth / 40))
    End Function

    Private Sub Click(ByVal pt As Point)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m_graph.Controls("pbGraphArea"), New Object() {New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0)})
    End Sub

    <Fact>
    Public Sub SavedImageShowsTheProfile()
        m_graph.UpdateLogInfo(0, NewLog(30, 20))
        Dim file As String = Path.Combine(m_folder, "DC_graph.png")
        m_graph.OutputGraphImage(file)

        Using img As New Bitmap(file)
            Assert.Equal(Imaging.ImageFormat.Png, img.RawFormat)
            Assert.Equal(Color.White.ToArgb(), img.GetPixel(2, 2).ToArgb())
            ' The water above the profile is filled; at the same height after the dive it is not.
            Assert.NotEqual(img.GetPixel(At(img, 45, 10).X, At(img, 45, 10).Y), img.GetPixel(At(img, 15, 10).X, At(img, 15, 10).Y))
            Assert.Equal(Color.WhiteSmoke.ToArgb(), img.GetPixel(At(img, 15, 20).X, At(img, 15, 20).Y).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ClickOnSampleReportsItsDepthAndTheCalculation()
        Dim log As CLogData = NewLog(40, 18)
        m_graph.UpdateLogInfo(0, log)
        Dim pt As Point = At(Shown, 20, 5)
        Click(pt)

        Assert.Equal(1200UI, m_sel.second)
        Assert.Equal(18.0, m_sel.depth)
        Assert.Equal(GraphEventArgs.LOG_MODE.Dive, m_sel.mode)
        ' The calculator replayed up to sample 40 gives the same NDL and PGT.
        Dim calc As New CDCCalc(False)
        m_graph.ExecCalc(calc, 39)
        Dim param As CDCCalcGetOLIParam = calc.GetOLI(0, False, 18.0, 100 - log.FO2(0), log.FO2(0), False)
        Assert.Equal(param.NDLSend, m_sel.NDL)
        Assert.Equal(param.PGTGraphsend, m_sel.PGT)
        Assert.Equal(m_graph.Compartment, m_tissue.Length)
        Assert.Contains(m_tissue, Function(t) t > 0)
        ' The crosshair runs through the sample.
        Assert.Equal(Color.Red.ToArgb(), Shown.GetPixel(pt.X, 40).ToArgb())
    End Sub

    <Fact>
    Public Sub PagesMoveThroughTimeAndDepthAndStopAtTheLast()
        ' Free dives have two pages of 5 min.
        m_graph.UpdateLogInfo(0, NewLog(15, 50, 4))
        For i As Integer = 1 To 3
            m_graph.PageChange(DC_graph.PAGE_CHG.NextTimePage)
        Next
        m_graph.PageChange(DC_graph.PAGE_CHG.NextDepthPage)
        Click(New Point(51, 40))

        Assert.Equal(300UI, m_sel.second)
        ' On the second depth page (40 to 80 m) 50 m lies a quarter down.
        Assert.Equal(Color.Red.ToArgb(), Shown.GetPixel(400, At(Shown, 0, 10).Y).ToArgb())
        For i As Integer = 1 To 3
            m_graph.PageChange(DC_graph.PAGE_CHG.PrevTimePage)
        Next
        Click(New Point(51, 40))
        Assert.Equal(0UI, m_sel.second)
    End Sub

    <Fact>
    Public Sub NoScrollModeFitsTheWholeDive()
        m_graph.UpdateLogInfo(0, NewLog(90, 45))
        m_graph.ShowModeChange(False)
        ' 90 min by 50 m: the middle of the plot is 45 min, and 45 m is nine tenths down.
        Click(At(Shown, 30, 5))

        Assert.Equal(2700UI, m_sel.second)
        Assert.Equal(Color.Red.ToArgb(), Shown.GetPixel(100, 30 + CInt((Shown.Height - 110) * 0.9)).ToArgb())
    End Sub

    <Fact>
    Public Sub UnitChangeShowsTheSelectionAgainInFeet()
        Dim log As CLogData = NewLog(40, 20)
        m_graph.UpdateLogInfo(0, log)
        Click(At(Shown, 20, 5))
        m_data.GetEnvData().UnitLength = 1
        m_graph.UpdateLogInfo(0, log, True)

        Assert.Equal(65.62, m_sel.depth)
        Assert.Equal(65.62, m_sel.maxDepth)
        m_graph.UpdateLogInfo(0, log, False)
        Assert.Equal(0.0, m_sel.depth)
    End Sub

    <Fact>
    Public Sub SimulationPlotsTheClickedPoint()
        Dim sim As CSimulate = m_data.GetSimulate()
        Dim list As CSimulationList = sim.NewData("plan", "EM-100")
        Dim init As New CSimulationInitialData(CType(sim.IObj.GetInitialData(), SimulationInitialData))
        init.ModelName = "EM-100"
        init.Sampling = 30
        list.Append(init)
        m_graph.InitializeSimDC(0, list)
        m_graph.UpdateSimulationInfo(0, list(0), 1)
        m_graph.SetSimulationMode(DC_graph.SIMULATION_MODE.Plot)
        Click(At(Shown, 10, 20))

        Assert.Equal(21, list(0).ProfileCount)
        Assert.Equal(600UI, m_simSel.second)
        Assert.Equal(20.0, m_simSel.depth, 1)
        Assert.Equal(DC_graph.DIVE_STATUS.Non, m_graph.GetDiveStatus())
    End Sub

    <Fact>
    Public Sub DepthBetweenTheTwoPO2LimitsIsMarkedAt14Only()
        Dim log As CLogData = NewLog(30, 27)
        CType(log.IObj, LogDataClass).FO2(0) = 40
        m_graph.UpdateLogInfo(0, log)
        ' With 40 % O2 at sea level the 1.4 limit lies at 25 m and the 1.6 limit at 30 m.
        Dim check As MethodInfo = GetType(DC_graph).GetMethod("CheckWarning", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim warn As Integer = CInt(check.Invoke(m_graph, New Object() {20.0, 27.0, 0, 0, 0, 0, 0}))
        Assert.Equal(CInt(DC_graph.DIVE_WARNING.PO2_14), warn And CInt(DC_graph.DIVE_WARNING.PO2_14 Or DC_graph.DIVE_WARNING.PO2_16))
    End Sub

    <Fact>
    Public Sub TissueBarsStandOnTheScale()
        Dim pgt As New DC_graphpgt
        pgt.InitializeDC(Nothing)
        pgt.UpdateTissue(New Integer() {200, 0})
        Dim img As Bitmap = CType(CType(pgt.Controls("pbPGT"), PictureBox).Image, Bitmap)

        ' A full bar reaches the top of the scale, 10 px down; an empty one draws nothing.
        Assert.Equal(255, img.GetPixel(60, 11).A)
        Assert.Equal(0, img.GetPixel(60, 8).A)
        Assert.Equal(0, img.GetPixel(170, 11).A)
        pgt.Dispose()
    End Sub
End Class
