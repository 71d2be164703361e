''' <summary>One planned dive: the plotted points, the profile made from them and the PGT/OLI results.</summary>
Public Interface ISimulationData
    ReadOnly Property ProfileCount As Integer
    Property Profile(ByVal Index As Integer) As SimulationProfile
    ReadOnly Property PlotCount As Integer
    Property PlotDepth(ByVal Index As Integer) As Double
    ReadOnly Property AltitudeRank As Integer
    ''' <summary>Seconds between two profile samples.</summary>
    ReadOnly Property Sampling As Integer
    Property SF As Integer
    Property SurfTime As Integer
    Property WarningDeco As Integer
    Property WarningDecoStop As Integer
    Property WarningAscent As Integer
    Property WarningOLI As Integer
    Property WarningPO2 As Integer
    Property WarningOver As Integer
    ReadOnly Property SimulationInitialData As SimulationInitialData
    Sub NewPlot(ByVal DiveTime As Integer, ByVal Depth As Double, ByVal TankNo As Integer)
    Sub UndoPlot()
    Sub DeleteEndProfile()
    Sub SetWarning(ByVal WarningDeco As Boolean, ByVal WarningDecoStop As Boolean, ByVal WarningAscent As Boolean)
    Sub ResetProfile()
    Sub RemakePlot(ByVal DiveTime As Integer, ByVal NewDepth As Double)
    Sub ChangeTankNo(ByVal StartDiveNo As Integer, ByVal NewTankNo As Integer)
    Property PGT As Integer
    Property OLI As Integer
    ReadOnly Property PGTStart(ByVal Index As Integer) As Double
    ReadOnly Property PGTEnd(ByVal Index As Integer) As Double
    ReadOnly Property CalcParamSize As Integer
    ReadOnly Property OLIStart As Double
    ReadOnly Property OLIEnd As Double
    ReadOnly Property MixMode As Integer
    Sub GetProfileValue(ByVal Index As Integer, ByRef Depth As Double, ByRef TankNo As Integer, ByRef MaxDepth As Integer, ByRef OLI As Integer, ByRef NDL As Double, ByRef PGT As Integer)
End Interface

<ComImport, Guid("01785191-512B-4079-ACC6-E21D28C415CB"), CoClass(GetType(SimulationDataClass))>
Public Interface SimulationData
    Inherits ISimulationData
End Interface

<Serializable>
Public Class SimulationDataClass
    Implements SimulationData

    Private m_Init As New SimulationInitialDataClass
    Private m_Profile As New List(Of SimulationProfileClass)
    ' The points plotted by the user: their sample index and depth, in time order. The profile
    ' runs from sample 0 to the last point; the first m_BaseCount samples came from a logged dive.
    Private m_PlotIndex As New List(Of Integer)
    Private m_PlotDepth As New List(Of Double)
    Private m_BaseCount As Integer
    Private m_PGTStart(-1) As Double
    Private m_PGTEnd(-1) As Double

    Public ReadOnly Property ProfileCount As Integer Implements ISimulationData.ProfileCount
        Get
            Return m_Profile.Count
        End Get
    End Property

    Public Property Profile(ByVal Index As Integer) As SimulationProfile Implements ISimulationData.Profile
        Get
            Return m_Profile(Index)
        End Get
        Set(ByVal Value As SimulationProfile)
            m_Profile(Index) = CType(Value, SimulationProfileClass)
        End Set
    End Property

    Public ReadOnly Property PlotCount As Integer Implements ISimulationData.PlotCount
        Get
            Return m_PlotDepth.Count
        End Get
    End Property

    ''' <summary>Setting a point's depth redraws the lines on both sides of it.</summary>
    Public Property PlotDepth(ByVal Index As Integer) As Double Implements ISimulationData.PlotDepth
        Get
            Return m_PlotDepth(Index)
        End Get
        Set(ByVal Value As Double)
            m_PlotDepth(Index) = Value
            Interpolate(Index)
            If Index + 1 < m_PlotIndex.Count Then
                Interpolate(Index + 1)
            End If
        End Set
    End Property

    Public ReadOnly Property AltitudeRank As Integer Implements ISimulationData.AltitudeRank
        Get
            Return m_Init.AltitudeRank
        End Get
    End Property

    Public ReadOnly Property Sampling As Integer Implements ISimulationData.Sampling
        Get
            Return m_Init.Sampling
        End Get
    End Property

    Public Property SF As Integer Implements ISimulationData.SF
    Public Property SurfTime As Integer Implements ISimulationData.SurfTime
    Public Property WarningDeco As Integer Implements ISimulationData.WarningDeco
    Public Property WarningDecoStop As Integer Implements ISimulationData.WarningDecoStop
    Public Property WarningAscent As Integer Implements ISimulationData.WarningAscent
    Public Property WarningOLI As Integer Implements ISimulationData.WarningOLI
    Public Property WarningPO2 As Integer Implements ISimulationData.WarningPO2
    Public Property WarningOver As Integer Implements ISimulationData.WarningOver

    ''' <summary>The dive's own set-up; writes to it stay in the dive.</summary>
    Public Property SimulationInitialData As SimulationInitialData Implements ISimulationData.SimulationInitialData
        Get
            Return m_Init
        End Get
        Set(ByVal Value As SimulationInitialData)
            m_Init = CType(Value, SimulationInitialDataClass)
        End Set
    End Property

    ''' <summary>
    ''' Plots the point at DiveTime seconds and Depth metres, after the end of the profile, and
    ''' fills the samples up to it in a straight line from the previous point; a new dive starts at
    ''' the surface at 0 s. The new samples use tank TankNo. A point not after the end is ignored.
    ''' </summary>
    Public Sub NewPlot(ByVal DiveTime As Integer, ByVal Depth As Double, ByVal TankNo As Integer) Implements ISimulationData.NewPlot
        Dim index As Integer = DiveTime \ Sampling
        If index < m_Profile.Count Then
            Exit Sub
        End If
        For i As Integer = m_Profile.Count To index
            Dim sample As New SimulationProfileClass
            SetTank(sample, TankNo)
            m_Profile.Add(sample)
        Next
        m_PlotIndex.Add(index)
        m_PlotDepth.Add(Depth)
        Interpolate(m_PlotIndex.Count - 1)
    End Sub

    ''' <summary>Removes the last point and the samples that lead to it.</summary>
    Public Sub UndoPlot() Implements ISimulationData.UndoPlot
        If m_PlotIndex.Count = 0 Then
            Exit Sub
        End If
        m_PlotIndex.RemoveAt(m_PlotIndex.Count - 1)
        m_PlotDepth.RemoveAt(m_PlotDepth.Count - 1)
        Dim keep As Integer = m_BaseCount
        If m_PlotIndex.Count > 0 Then
            keep = m_PlotIndex(m_PlotIndex.Count - 1) + 1
        End If
        m_Profile.RemoveRange(keep, m_Profile.Count - keep)
    End Sub

    ''' <summary>
    ''' Removes the last sample. The last point moves back onto the new last sample, or goes when
    ''' no sample of its own is left.
    ''' </summary>
    Public Sub DeleteEndProfile() Implements ISimulationData.DeleteEndProfile
        If m_Profile.Count = 0 Then
            Exit Sub
        End If
        m_Profile.RemoveAt(m_Profile.Count - 1)
        Dim last As Integer = m_PlotIndex.Count - 1
        If last >= 0 AndAlso m_PlotIndex(last) >= m_Profile.Count Then
            If m_Profile.Count - 1 > SegmentStart(last) Then
                m_PlotIndex(last) = m_Profile.Count - 1
                m_PlotDepth(last) = m_Profile(m_Profile.Count - 1).dDepth
            Else
                m_PlotIndex.RemoveAt(last)
                m_PlotDepth.RemoveAt(last)
            End If
        End If
        If m_BaseCount > m_Profile.Count Then
            m_BaseCount = m_Profile.Count
        End If
    End Sub

    Public Sub SetWarning(ByVal WarningDeco As Boolean, ByVal WarningDecoStop As Boolean, ByVal WarningAscent As Boolean) Implements ISimulationData.SetWarning
        Me.WarningDeco = If(WarningDeco, 1, 0)
        Me.WarningDecoStop = If(WarningDecoStop, 1, 0)
        Me.WarningAscent = If(WarningAscent, 1, 0)
    End Sub

    ''' <summary>Removes every plotted point and its samples; a logged dive keeps its own samples.</summary>
    Public Sub ResetProfile() Implements ISimulationData.ResetProfile
        m_PlotIndex.Clear()
        m_PlotDepth.Clear()
        m_Profile.RemoveRange(m_BaseCount, m_Profile.Count - m_BaseCount)
    End Sub

    ''' <summary>Moves the point at DiveTime seconds to NewDepth and redraws the lines on both sides of it.</summary>
    Public Sub RemakePlot(ByVal DiveTime As Integer, ByVal NewDepth As Double) Implements ISimulationData.RemakePlot
        Dim j As Integer = m_PlotIndex.IndexOf(DiveTime \ Sampling)
        If j >= 0 Then
            PlotDepth(j) = NewDepth
        End If
    End Sub

    ''' <summary>
    ''' Switches to tank NewTankNo from sample StartDiveNo on, up to the next sample that was
    ''' already on another tank.
    ''' </summary>
    Public Sub ChangeTankNo(ByVal StartDiveNo As Integer, ByVal NewTankNo As Integer) Implements ISimulationData.ChangeTankNo
        Dim oldTank As Integer = m_Profile(StartDiveNo).TankNo
        Dim i As Integer = StartDiveNo
        While i < m_Profile.Count AndAlso m_Profile(i).TankNo = oldTank
            SetTank(m_Profile(i), NewTankNo)
            i += 1
        End While
    End Sub

    Public Property PGT As Integer Implements ISimulationData.PGT
    Public Property OLI As Integer Implements ISimulationData.OLI

    Public Property PGTStart(ByVal Index As Integer) As Double Implements ISimulationData.PGTStart
        Get
            Return m_PGTStart(Index)
        End Get
        Set(ByVal Value As Double)
            m_PGTStart(Index) = Value
        End Set
    End Property

    Public Property PGTEnd(ByVal Index As Integer) As Double Implements ISimulationData.PGTEnd
        Get
            Return m_PGTEnd(Index)
        End Get
        Set(ByVal Value As Double)
            m_PGTEnd(Index) = Value
        End Set
    End Property

    ''' <summary>Number of tissue compartments; setting it sizes PGTStart and PGTEnd.</summary>
    Public Property CalcParamSize As Integer Implements ISimulationData.CalcParamSize
        Get
            Return m_PGTStart.Length
        End Get
        Set(ByVal Value As Integer)
            ReDim Preserve m_PGTStart(Value - 1)
            ReDim Preserve m_PGTEnd(Value - 1)
        End Set
    End Property

    Public Property OLIStart As Double Implements ISimulationData.OLIStart
    Public Property OLIEnd As Double Implements ISimulationData.OLIEnd

    Public ReadOnly Property MixMode As Integer Implements ISimulationData.MixMode
        Get
            Return m_Init.GetTankCount()
        End Get
    End Property

    Public Sub GetProfileValue(ByVal Index As Integer, ByRef Depth As Double, ByRef TankNo As Integer, ByRef MaxDepth As Integer, ByRef OLI As Integer, ByRef NDL As Double, ByRef PGT As Integer) Implements ISimulationData.GetProfileValue
        Dim sample As SimulationProfileClass = m_Profile(Index)
        Depth = sample.dDepth
        TankNo = sample.TankNo
        Dim deepest As Double = 0
        For i As Integer = 0 To Index
            deepest = Math.Max(deepest, m_Profile(i).dDepth)
        Next
        MaxDepth = CInt(deepest)
        OLI = sample.OLI
        NDL = sample.NDL
        PGT = sample.PGT
    End Sub

    ''' <summary>Appends a sample as it stands (a logged dive's profile); plotting goes on after it.</summary>
    Friend Sub AddProfile(ByVal Sample As SimulationProfileClass)
        m_Profile.Add(Sample)
        m_BaseCount = m_Profile.Count
    End Sub

    ''' <summary>Takes over the points and samples of Source, each sample with its tank as this dive sets it up.</summary>
    Friend Sub CopyProfileFrom(ByVal Source As SimulationDataClass)
        For Each s As SimulationProfileClass In Source.m_Profile
            Dim sample As New SimulationProfileClass With {.dDepth = s.dDepth}
            SetTank(sample, s.TankNo)
            m_Profile.Add(sample)
        Next
        m_PlotIndex.AddRange(Source.m_PlotIndex)
        m_PlotDepth.AddRange(Source.m_PlotDepth)
        m_BaseCount = Source.m_BaseCount
    End Sub

    ''' <summary>Puts tank Tank of the set-up, with its data, on a sample; a tank not set up fails with -1013.</summary>
    Friend Sub SetTank(ByVal Sample As SimulationProfileClass, ByVal Tank As Integer)
        If Tank < 0 OrElse Tank >= m_Init.GetTankCount() Then
            Throw New COMException("Tank " & Tank & " is not set up.", SimulationListClass.DC_E_DATA_BROKEN)
        End If
        Sample.TankNo = Tank
        Sample.TankSize = m_Init.TankSize(Tank)
        Sample.OP = m_Init.OP(Tank)
        Sample.StartP = m_Init.StartP(Tank)
        Sample.Surface = m_Init.Surface(Tank)
        Sample.FO2 = m_Init.FO2(Tank)
    End Sub

    ' The sample that the line to point j starts from: the previous point, else the last logged
    ' sample, else sample 0 at the surface.
    Private Function SegmentStart(ByVal j As Integer) As Integer
        If j > 0 Then
            Return m_PlotIndex(j - 1)
        End If
        Return Math.Max(m_BaseCount - 1, 0)
    End Function

    ' Redraws the samples from the start of point j's line up to point j.
    Private Sub Interpolate(ByVal j As Integer)
        Dim iA As Integer = SegmentStart(j)
        Dim dA As Double = 0
        Dim first As Integer = 0
        If j > 0 OrElse m_BaseCount > 0 Then
            dA = m_Profile(iA).dDepth
            first = iA + 1
        End If
        Dim iB As Integer = m_PlotIndex(j)
        Dim dB As Double = m_PlotDepth(j)
        For i As Integer = first To iB
            If iB = iA Then
                m_Profile(i).dDepth = dB
            Else
                m_Profile(i).dDepth = dA + (dB - dA) * (i - iA) / (iB - iA)
            End If
        Next
    End Sub
End Class
