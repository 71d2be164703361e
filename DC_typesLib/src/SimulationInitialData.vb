''' <summary>The set-up of a simulated dive: model, altitude, sampling and the tanks (index 0..GetTankCount-1).</summary>
Public Interface ISimulationInitialData
    Sub Initial(ByVal Mix As Integer)
    Property ModelName As String
    Property AltitudeRank As Integer
    ''' <summary>Seconds.</summary>
    Property Sampling As Integer
    Function GetTankCount() As Integer
    ''' <summary>Litres × 100.</summary>
    Property TankSize(ByVal Index As Integer) As Integer
    ''' <summary>Rated pressure, bar × 100.</summary>
    Property OP(ByVal Index As Integer) As Integer
    ''' <summary>Bar × 100.</summary>
    Property StartP(ByVal Index As Integer) As Integer
    ''' <summary>Surface air consumption, L/min × 100.</summary>
    Property Surface(ByVal Index As Integer) As Double
    Property FO2(ByVal Index As Integer) As Integer
    Property SF As Integer
End Interface

<ComImport, Guid("78799F73-DDAF-472D-A387-AD77E6548E48"), CoClass(GetType(SimulationInitialDataClass))>
Public Interface SimulationInitialData
    Inherits ISimulationInitialData
End Interface

<Serializable>
Public Class SimulationInitialDataClass
    Implements SimulationInitialData

    ''' <summary>
    ''' Each per-tank value is kept in its own array, and the five arrays run in parallel. They
    ''' start empty (upper bound -1, length 0), so GetTankCount returns 0 and every indexed property
    ''' throws until Initial sizes the arrays.
    ''' </summary>
    Private m_TankSize(-1) As Integer
    Private m_OP(-1) As Integer
    Private m_StartP(-1) As Integer
    Private m_Surface(-1) As Double
    Private m_FO2(-1) As Integer

    ''' <summary>
    ''' Sizes all five arrays to Mix entries. ReDim without Preserve discards any earlier tank
    ''' values, so every tank reads 0 after the call. For example, Mix = 3 gives indices 0 to 2, and
    ''' Mix = 0 leaves the arrays empty. Call this before setting any tank value.
    ''' </summary>
    Public Sub Initial(ByVal Mix As Integer) Implements ISimulationInitialData.Initial
        ReDim m_TankSize(Mix - 1)
        ReDim m_OP(Mix - 1)
        ReDim m_StartP(Mix - 1)
        ReDim m_Surface(Mix - 1)
        ReDim m_FO2(Mix - 1)
    End Sub

    Public Property ModelName As String = "" Implements ISimulationInitialData.ModelName
    Public Property AltitudeRank As Integer Implements ISimulationInitialData.AltitudeRank
    ''' <summary>
    ''' SimulationDataClass divides dive seconds by Sampling to get sample indices, so Sampling must
    ''' be non-zero before any point is plotted.
    ''' </summary>
    Public Property Sampling As Integer Implements ISimulationInitialData.Sampling

    Public Function GetTankCount() As Integer Implements ISimulationInitialData.GetTankCount
        ' The tank count is taken from m_TankSize alone, which is correct because Initial always
        ' resizes all five arrays to the same length.
        Return m_TankSize.Length
    End Function

    Public Property TankSize(ByVal Index As Integer) As Integer Implements ISimulationInitialData.TankSize
        Get
            ' An Index outside 0 to GetTankCount - 1 throws IndexOutOfRangeException. The same
            ' holds for OP, StartP, Surface and FO2.
            Return m_TankSize(Index)
        End Get
        Set(ByVal Value As Integer)
            m_TankSize(Index) = Value
        End Set
    End Property

    Public Property OP(ByVal Index As Integer) As Integer Implements ISimulationInitialData.OP
        Get
            Return m_OP(Index)
        End Get
        Set(ByVal Value As Integer)
            m_OP(Index) = Value
        End Set
    End Property

    Public Property StartP(ByVal Index As Integer) As Integer Implements ISimulationInitialData.StartP
        Get
            Return m_StartP(Index)
        End Get
        Set(ByVal Value As Integer)
            m_StartP(Index) = Value
        End Set
    End Property

    Public Property Surface(ByVal Index As Integer) As Double Implements ISimulationInitialData.Surface
        Get
            ' Surface is the only per-tank value stored as a Double; the other four are Integers.
            Return m_Surface(Index)
        End Get
        Set(ByVal Value As Double)
            m_Surface(Index) = Value
        End Set
    End Property

    Public Property FO2(ByVal Index As Integer) As Integer Implements ISimulationInitialData.FO2
        Get
            Return m_FO2(Index)
        End Get
        Set(ByVal Value As Integer)
            m_FO2(Index) = Value
        End Set
    End Property

    Public Property SF As Integer Implements ISimulationInitialData.SF

    ''' <summary>A set-up of its own with the values of Source.</summary>
    Friend Shared Function CopyOf(ByVal Source As ISimulationInitialData) As SimulationInitialDataClass
        ' The scalar settings are copied first. Initial then sizes the tank arrays to Source's
        ' count before the loop fills them; without that call, the setters below would throw on
        ' the empty arrays.
        Dim init As New SimulationInitialDataClass With {.ModelName = Source.ModelName, .AltitudeRank = Source.AltitudeRank, .Sampling = Source.Sampling, .SF = Source.SF}
        init.Initial(Source.GetTankCount())
        ' Source is read only through the interface, so any implementation can be copied. The copy
        ' gets arrays of its own, so later writes to either set-up do not reach the other.
        For i As Integer = 0 To Source.GetTankCount() - 1
            init.TankSize(i) = Source.TankSize(i)
            init.OP(i) = Source.OP(i)
            init.StartP(i) = Source.StartP(i)
            init.Surface(i) = Source.Surface(i)
            init.FO2(i) = Source.FO2(i)
        Next
        Return init
    End Function
End Class
