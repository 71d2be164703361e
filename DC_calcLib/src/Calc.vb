''' <summary>
''' The dive calculator: tissue loading (PGT), oxygen loading (OLI), NDL and decompression of a
''' log or a planned dive. PGT values handed in and out are loadings in percent (see DecoModel).
''' </summary>
Public Interface ICalc
    Sub Initialize(ByVal model As String, ByVal data As ICalcInitializeData)
    Sub InitializeForSimulate(ByVal model As String, ByVal data As ICalcInitializeDataForSimulate, ByVal nInitMode As Integer)
    Function GetOLI(ByVal lAlt As Integer, ByVal bFreshWater As Boolean, ByVal dDepth As Double, ByVal iFN2 As Integer, ByVal iFO2 As Integer) As CalcGetOLIParam
    Function GetOLISurface(ByVal iAlt As Integer, ByVal bIs2MixMode As Integer) As CalcGetOLISurfaceParam
    Sub CalcPGT(ByVal pre As DC_typesLib.ILogData, ByVal cur As DC_typesLib.ILogData, ByVal compartment As Integer)
    Sub CalcPGTSim(ByVal list As DC_typesLib.ISimulationList, ByVal index As Integer, ByVal compartment As Integer)
    Sub UpdatePGT(ByVal sim As DC_typesLib.ISimulationData)
    Function GetTissueAt(ByVal sim As DC_typesLib.ISimulationData, ByVal index As Integer) As DC_typesLib.Tissue
    Function GetTissueAtForLogData(ByVal log As DC_typesLib.ILogData, ByVal index As Integer) As DC_typesLib.Tissue
    Function GetTissueLast(ByVal sim As DC_typesLib.ISimulationData) As DC_typesLib.Tissue
    ReadOnly Property DCVersion As Integer
    ReadOnly Property LogData As DC_typesLib.LogData
    Function GetTissueData() As DC_typesLib.Tissue
    Sub GetDesat(ByRef hour As Integer, ByRef min As Integer)
End Interface

Public Class CalcClass
    Implements ICalc

    Private m_DCVersion As Integer
    Private m_LogData As DC_typesLib.LogData
    Private m_Sampling As Integer           ' seconds per sample of the initialized log or plan
    Private m_Alt As Integer                ' altitude rank of the current state
    Private m_StartPGT(-1) As Double        ' starting loading (%), as seeded
    Private m_StartOLI As Double
    Private m_P(-1) As Double               ' current tissue nitrogen (bar)
    Private m_OLI As Double                 ' current CNS (%)
    Private m_MaxDepth As Double

    ''' <summary>Seeds the starting state from the init data; zeros are a diver at rest.</summary>
    Public Sub Initialize(ByVal model As String, ByVal data As ICalcInitializeData) Implements ICalc.Initialize
        m_DCVersion = data.iDCVersion
        m_LogData = data.LogData
        m_Sampling = m_LogData.Sampling
        ReDim m_StartPGT(data.iCompartment - 1)
        For i As Integer = 0 To m_StartPGT.Length - 1
            m_StartPGT(i) = data.pdPGT(i)
        Next
        m_StartOLI = data.dOLI
        Reset(m_LogData.AltitudeRank)
    End Sub

    ''' <summary>Mode 1 starts at rest; modes 0 (plan start) and 2 (plan end) take the seeded state.</summary>
    Public Sub InitializeForSimulate(ByVal model As String, ByVal data As ICalcInitializeDataForSimulate, ByVal nInitMode As Integer) Implements ICalc.InitializeForSimulate
        m_DCVersion = data.iDCVersion
        m_Sampling = data.SimulationData.Sampling
        ReDim m_StartPGT(data.iCompartment - 1)
        m_StartOLI = 0.0
        If nInitMode <> 1 Then
            For i As Integer = 0 To m_StartPGT.Length - 1
                m_StartPGT(i) = data.pdPGT(i)
            Next
            m_StartOLI = data.dOLI
        End If
        Reset(data.SimulationData.AltitudeRank)
    End Sub

    Private Sub Reset(ByVal alt As Integer)
        m_Alt = alt
        ReDim m_P(m_StartPGT.Length - 1)
        For i As Integer = 0 To m_P.Length - 1
            m_P(i) = FromPercent(i, m_StartPGT(i), alt)
        Next
        m_OLI = m_StartOLI
        m_MaxDepth = 0.0
    End Sub

    ''' <summary>Spends the given minutes at depth breathing iFN2 % nitrogen and iFO2 % oxygen; returns the PO2.</summary>
    Private Function StepAt(ByVal alt As Integer, ByVal fresh As Boolean, ByVal depth As Double, ByVal iFN2 As Integer, ByVal iFO2 As Integer, ByVal minutes As Double) As Double
        Dim pAmb As Double = AmbientPressure(alt, fresh, depth)
        Dim po2 As Double = pAmb * iFO2 / 100.0
        Load(m_P, pAmb, iFN2 / 100.0, minutes)
        m_OLI += CnsPerMinute(po2) * minutes
        m_MaxDepth = Math.Max(m_MaxDepth, depth)
        m_Alt = alt
        Return po2
    End Function

    Public Function GetOLI(ByVal lAlt As Integer, ByVal bFreshWater As Boolean, ByVal dDepth As Double, ByVal iFN2 As Integer, ByVal iFO2 As Integer) As CalcGetOLIParam Implements ICalc.GetOLI
        Dim param As New CalcGetOLIParamClass
        param.dPo2Send = StepAt(lAlt, bFreshWater, dDepth, iFN2, iFO2, m_Sampling / 60.0)
        Dim stopDepth, stopTime As Integer
        param.iTotalAscentTimeSend = AscentTime(m_P, lAlt, bFreshWater, dDepth, iFN2 / 100.0, stopDepth, stopTime)
        param.iDecoStopDepthSend = stopDepth
        param.iDecoStopTime = stopTime
        param.bDecoFlag = If(stopDepth > 0, 1, 0)
        param.iNDLSend = NoDecoLimit(m_P, lAlt, AmbientPressure(lAlt, bFreshWater, dDepth), iFN2 / 100.0)
        param.iPGTGraphSend = PGTLevel(m_P, lAlt, stopDepth > 0)
        param.dOLISend = m_OLI
        param.iOLIGraphSend = OLILevel(m_OLI)
        param.dMaxDepthSend = m_MaxDepth
        param.Initialize(m_P.Length)
        For i As Integer = 0 To m_P.Length - 1
            param.pdPGTSend(CUInt(i)) = ToPercent(i, m_P(i), lAlt)
        Next
        Return param
    End Function

    ''' <summary>One minute on air at the surface, whatever the mix mode.</summary>
    Public Function GetOLISurface(ByVal iAlt As Integer, ByVal bIs2MixMode As Integer) As CalcGetOLISurfaceParam Implements ICalc.GetOLISurface
        SurfaceMinute(m_P, iAlt, m_OLI)
        m_Alt = iAlt
        Dim param As New CalcGetOLISurfaceParamClass
        Dim desat As Integer = DesatMinutes(m_P, iAlt)
        param.iDstHour = desat \ 60
        param.iDstMin = desat Mod 60
        param.iPGTGraphSend = PGTLevel(m_P, iAlt, FirstStop(m_P, iAlt, False) > 0)
        param.dOLISend = m_OLI
        param.iOLIGraphSend = OLILevel(m_OLI)
        param.Initialize(m_P.Length)
        For i As Integer = 0 To m_P.Length - 1
            param.pdPGTSend(CUInt(i)) = ToPercent(i, m_P(i), iAlt)
        Next
        Return param
    End Function

    ''' <summary>Samples 1..count of a log, one sampling interval each.</summary>
    Private Sub ReplayLog(ByVal log As DC_typesLib.ILogData, ByVal count As Integer)
        For n As Integer = 1 To count
            Dim sample As DC_typesLib.ProfileData = log.ProfileData(n)
            Dim fO2 As Integer = log.FO2(sample.TankNo)
            StepAt(log.AltitudeRank, log.FreshWater, sample.Depth, 100 - fO2, fO2, log.Sampling / 60.0)
        Next
    End Sub

    ''' <summary>Samples 1..count of a plan (salt water), one sampling interval each.</summary>
    Private Sub ReplaySim(ByVal sim As DC_typesLib.ISimulationData, ByVal count As Integer)
        Dim init As DC_typesLib.SimulationInitialData = sim.SimulationInitialData
        For n As Integer = 1 To count
            Dim depth, ndl As Double
            Dim tank, maxDepth, oli, pgt As Integer
            sim.GetProfileValue(n, depth, tank, maxDepth, oli, ndl, pgt)
            Dim fO2 As Integer = init.FO2(tank)
            StepAt(sim.AltitudeRank, False, depth, 100 - fO2, fO2, sim.Sampling / 60.0)
        Next
    End Sub

    Private Function GetTissue() As DC_typesLib.Tissue
        Dim tissue As New DC_typesLib.TissueClass
        For i As Integer = 0 To m_P.Length - 1
            tissue.Add(CInt(ToPercent(i, m_P(i), m_Alt)))
        Next
        Return tissue
    End Function

    ''' <summary>
    ''' Runs cur's profile from the initialized state and writes its start and end loading (compartment
    ''' values each) and its PGT and OLI levels at the end. The state is left at the end of the dive.
    ''' pre is not read: the start comes from the init data, seeded by the caller.
    ''' </summary>
    Public Sub CalcPGT(ByVal pre As DC_typesLib.ILogData, ByVal cur As DC_typesLib.ILogData, ByVal compartment As Integer) Implements ICalc.CalcPGT
        Dim log As DC_typesLib.LogDataClass = DirectCast(cur, DC_typesLib.LogDataClass)
        Reset(cur.AltitudeRank)
        log.CalcParamSize = compartment
        For i As Integer = 0 To compartment - 1
            log.PGTStart(i) = m_StartPGT(i)
        Next
        log.OLIStart = m_OLI
        ReplayLog(cur, cur.ProfileDataCount - 1)
        For i As Integer = 0 To compartment - 1
            log.PGTEnd(i) = ToPercent(i, m_P(i), m_Alt)
        Next
        log.OLIEnd = m_OLI
        log.PGT = PGTLevel(m_P, m_Alt, FirstStop(m_P, m_Alt, cur.FreshWater) > 0)
        log.OLI = OLILevel(m_OLI)
    End Sub

    ''' <summary>Writes a plan's start, end and levels from the current state onwards.</summary>
    Private Sub RunSim(ByVal sim As DC_typesLib.ISimulationData, ByVal compartment As Integer)
        Dim data As DC_typesLib.SimulationDataClass = DirectCast(sim, DC_typesLib.SimulationDataClass)
        m_Alt = sim.AltitudeRank
        data.CalcParamSize = compartment
        For i As Integer = 0 To compartment - 1
            data.PGTStart(i) = ToPercent(i, m_P(i), m_Alt)
        Next
        data.OLIStart = m_OLI
        ReplaySim(sim, sim.ProfileCount - 1)
        For i As Integer = 0 To compartment - 1
            data.PGTEnd(i) = ToPercent(i, m_P(i), m_Alt)
        Next
        data.OLIEnd = m_OLI
        data.PGT = PGTLevel(m_P, m_Alt, FirstStop(m_P, m_Alt, False) > 0)
        data.OLI = OLILevel(m_OLI)
    End Sub

    ''' <summary>
    ''' Recomputes the plans from index on: the first from the initialized state, each later one
    ''' after its surface interval (SurfTime, minutes) from the end of the one before.
    ''' </summary>
    Public Sub CalcPGTSim(ByVal list As DC_typesLib.ISimulationList, ByVal index As Integer, ByVal compartment As Integer) Implements ICalc.CalcPGTSim
        Reset(list.SimulationData(index).AltitudeRank)
        For j As Integer = index To list.SimulationCount - 1
            Dim sim As DC_typesLib.SimulationData = list.SimulationData(j)
            If j > index Then
                For m As Integer = 1 To sim.SurfTime
                    SurfaceMinute(m_P, sim.AltitudeRank, m_OLI)
                Next
            End If
            RunSim(sim, compartment)
        Next
    End Sub

    Public Sub UpdatePGT(ByVal sim As DC_typesLib.ISimulationData) Implements ICalc.UpdatePGT
        Reset(sim.AltitudeRank)
        RunSim(sim, m_P.Length)
    End Sub

    ''' <summary>Tissue after sample index of a plan; index 0 is the starting tissue.</summary>
    Public Function GetTissueAt(ByVal sim As DC_typesLib.ISimulationData, ByVal index As Integer) As DC_typesLib.Tissue Implements ICalc.GetTissueAt
        Reset(sim.AltitudeRank)
        ReplaySim(sim, index)
        Return GetTissue()
    End Function

    ''' <summary>Tissue after sample index of a log; index 0 is the starting tissue.</summary>
    Public Function GetTissueAtForLogData(ByVal log As DC_typesLib.ILogData, ByVal index As Integer) As DC_typesLib.Tissue Implements ICalc.GetTissueAtForLogData
        Reset(log.AltitudeRank)
        ReplayLog(log, index)
        Return GetTissue()
    End Function

    Public Function GetTissueLast(ByVal sim As DC_typesLib.ISimulationData) As DC_typesLib.Tissue Implements ICalc.GetTissueLast
        Return GetTissueAt(sim, sim.ProfileCount - 1)
    End Function

    Public ReadOnly Property DCVersion As Integer Implements ICalc.DCVersion
        Get
            Return m_DCVersion
        End Get
    End Property

    Public ReadOnly Property LogData As DC_typesLib.LogData Implements ICalc.LogData
        Get
            Return m_LogData
        End Get
    End Property

    ''' <summary>Tissue of the current state.</summary>
    Public Function GetTissueData() As DC_typesLib.Tissue Implements ICalc.GetTissueData
        Return GetTissue()
    End Function

    ''' <summary>Time at the surface until every compartment is clear, from the current state.</summary>
    Public Sub GetDesat(ByRef hour As Integer, ByRef min As Integer) Implements ICalc.GetDesat
        Dim desat As Integer = DesatMinutes(m_P, m_Alt)
        hour = desat \ 60
        min = desat Mod 60
    End Sub

End Class
