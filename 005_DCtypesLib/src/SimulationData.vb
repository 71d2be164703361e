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
    Sub GetProfiletValue(ByVal Index As Integer, ByRef Depth As Double, ByRef TankNo As Integer, ByRef MaxDepth As Integer, ByRef OLI As Integer, ByRef NDL As Double, ByRef PGT As Integer)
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
    Private m_PlotTime As New List(Of Integer)
    Private m_PlotDepth As New List(Of Double)
    Private m_PlotTank As New List(Of Integer)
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

    Public Property PlotDepth(ByVal Index As Integer) As Double Implements ISimulationData.PlotDepth
        Get
            Return m_PlotDepth(Index)
        End Get
        Set(ByVal Value As Double)
            m_PlotDepth(Index) = Value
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

    Public Sub NewPlot(ByVal DiveTime As Integer, ByVal Depth As Double, ByVal TankNo As Integer) Implements ISimulationData.NewPlot
    End Sub

    Public Sub UndoPlot() Implements ISimulationData.UndoPlot
    End Sub

    Public Sub DeleteEndProfile() Implements ISimulationData.DeleteEndProfile
    End Sub

    Public Sub SetWarning(ByVal WarningDeco As Boolean, ByVal WarningDecoStop As Boolean, ByVal WarningAscent As Boolean) Implements ISimulationData.SetWarning
    End Sub

    Public Sub ResetProfile() Implements ISimulationData.ResetProfile
    End Sub

    Public Sub RemakePlot(ByVal DiveTime As Integer, ByVal NewDepth As Double) Implements ISimulationData.RemakePlot
    End Sub

    Public Sub ChangeTankNo(ByVal StartDiveNo As Integer, ByVal NewTankNo As Integer) Implements ISimulationData.ChangeTankNo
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

    Public Sub GetProfiletValue(ByVal Index As Integer, ByRef Depth As Double, ByRef TankNo As Integer, ByRef MaxDepth As Integer, ByRef OLI As Integer, ByRef NDL As Double, ByRef PGT As Integer) Implements ISimulationData.GetProfiletValue
        Depth = m_Profile(Index).dDepth
    End Sub
End Class
