''' <summary>A stored dive plan: a series of simulated dives with their surface intervals.</summary>
Public Interface ISimulationList
    Sub Append(ByVal SimulationInitialData As ISimulationInitialData, ByVal nSurfTime As Integer)
    Sub AppendLog(ByVal SimulationInitialData As ISimulationInitialData, ByVal LogData As ILogData, ByVal nSurfTime As Integer)
    Sub AppendSim(ByVal SimulationInitialData As ISimulationInitialData, ByVal SimulationData As ISimulationData, ByVal nSurfTime As Integer)
    ReadOnly Property Name As String
    ReadOnly Property ModelName As String
    ReadOnly Property SimulationCount As Integer
    ReadOnly Property SimulationData(ByVal Index As Integer) As SimulationData
End Interface

<ComImport, Guid("34F694EA-05DF-49F0-AB6C-F915524E8821"), CoClass(GetType(SimulationListClass))>
Public Interface SimulationList
    Inherits ISimulationList
End Interface

<Serializable>
Public Class SimulationListClass
    Implements SimulationList

    Private m_Items As New List(Of SimulationDataClass)

    Public Sub Append(ByVal SimulationInitialData As ISimulationInitialData, ByVal nSurfTime As Integer) Implements ISimulationList.Append
        Dim sim As New SimulationDataClass
        sim.SimulationInitialData = SimulationInitialData
        sim.SurfTime = nSurfTime
        m_Items.Add(sim)
    End Sub

    Public Sub AppendLog(ByVal SimulationInitialData As ISimulationInitialData, ByVal LogData As ILogData, ByVal nSurfTime As Integer) Implements ISimulationList.AppendLog
        Append(SimulationInitialData, nSurfTime)
    End Sub

    Public Sub AppendSim(ByVal SimulationInitialData As ISimulationInitialData, ByVal SimulationData As ISimulationData, ByVal nSurfTime As Integer) Implements ISimulationList.AppendSim
        Append(SimulationInitialData, nSurfTime)
    End Sub

    Public Property Name As String = "" Implements ISimulationList.Name
    Public Property ModelName As String = "" Implements ISimulationList.ModelName

    Public ReadOnly Property SimulationCount As Integer Implements ISimulationList.SimulationCount
        Get
            Return m_Items.Count
        End Get
    End Property

    Public ReadOnly Property SimulationData(ByVal Index As Integer) As SimulationData Implements ISimulationList.SimulationData
        Get
            Return m_Items(Index)
        End Get
    End Property
End Class
