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

    ' Codes of the failures the list reports (the caller's DC_E_INV_LGB_SAMPLING and DC_E_DATA_BROKEN).
    Friend Const DC_E_INV_LGB_SAMPLING As Integer = -130
    Friend Const DC_E_DATA_BROKEN As Integer = -1013

    Private m_Items As New List(Of SimulationDataClass)

    ''' <summary>Appends a new, empty dive with its own copy of the set-up, after nSurfTime minutes at the surface.</summary>
    Public Sub Append(ByVal SimulationInitialData As ISimulationInitialData, ByVal nSurfTime As Integer) Implements ISimulationList.Append
        m_Items.Add(NewDive(SimulationInitialData, nSurfTime))
    End Sub

    ''' <summary>
    ''' Appends a logged dive as a simulated one: every k-th logged sample, where the set-up's
    ''' sampling is k times the log's. Another sampling fails with -130; a log with no samples or a
    ''' sample on a tank the set-up lacks fails with -1013.
    ''' </summary>
    Public Sub AppendLog(ByVal SimulationInitialData As ISimulationInitialData, ByVal LogData As ILogData, ByVal nSurfTime As Integer) Implements ISimulationList.AppendLog
        Dim sim As SimulationDataClass = NewDive(SimulationInitialData, nSurfTime)
        If LogData.Sampling <= 0 OrElse sim.Sampling Mod LogData.Sampling <> 0 Then
            Throw New COMException("The log's sampling cannot be simulated.", DC_E_INV_LGB_SAMPLING)
        End If
        If LogData.ProfileDataCount = 0 Then
            Throw New COMException("The log has no profile.", DC_E_DATA_BROKEN)
        End If
        For i As Integer = 0 To LogData.ProfileDataCount - 1 Step sim.Sampling \ LogData.Sampling
            Dim logged As ProfileData = LogData.ProfileData(i)
            Dim sample As New SimulationProfileClass With {.dDepth = logged.Depth}
            sim.SetTank(sample, logged.TankNo)
            sim.AddProfile(sample)
        Next
        m_Items.Add(sim)
    End Sub

    ''' <summary>
    ''' Appends a copy of a simulated dive (its points and samples) with the set-up given. It fails
    ''' with -130 when the two samplings differ and with -1013 when a sample is on a tank the set-up lacks.
    ''' </summary>
    Public Sub AppendSim(ByVal SimulationInitialData As ISimulationInitialData, ByVal SimulationData As ISimulationData, ByVal nSurfTime As Integer) Implements ISimulationList.AppendSim
        Dim sim As SimulationDataClass = NewDive(SimulationInitialData, nSurfTime)
        If SimulationData.Sampling <> sim.Sampling Then
            Throw New COMException("The dive's sampling differs from the set-up's.", DC_E_INV_LGB_SAMPLING)
        End If
        sim.CopyProfileFrom(CType(SimulationData, SimulationDataClass))
        m_Items.Add(sim)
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

    ' A dive with its own copy of the set-up; a sampling that is not positive fails with -130.
    Private Function NewDive(ByVal SimulationInitialData As ISimulationInitialData, ByVal nSurfTime As Integer) As SimulationDataClass
        If SimulationInitialData.Sampling <= 0 Then
            Throw New COMException("The sampling must be positive.", DC_E_INV_LGB_SAMPLING)
        End If
        Dim sim As New SimulationDataClass With {.SurfTime = nSurfTime, .SF = SimulationInitialData.SF}
        sim.SimulationInitialData = SimulationInitialDataClass.CopyOf(SimulationInitialData)
        Return sim
    End Function
End Class
