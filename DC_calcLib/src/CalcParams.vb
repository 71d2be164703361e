''' <summary>Results of one sampling interval (ICalc.GetOLI).</summary>
Public Interface ICalcGetOLIParam
    ''' <summary>
    ''' Sizes the per-compartment array behind pdPGTSend. Call it before pdPGTSend is read or
    ''' written, because that array starts empty and any index would throw.
    ''' </summary>
    Sub Initialize(ByVal iCompartment As Integer)
    Property bDecoFlag As Integer
    Property dMaxDepthSend As Double
    Property dOLISend As Double
    Property dPo2Send As Double
    Property iDecoStopDepthSend As Integer
    Property iDecoStopTime As Integer
    Property iNDLSend As Integer
    Property iOLIGraphSend As Integer
    Property iPGTGraphSend As Integer
    Property iTotalAscentTimeSend As Integer
    ''' <summary>
    ''' Valid indexes run from 0 to one less than the count last passed to Initialize.
    ''' </summary>
    Property pdPGTSend(ByVal i As UInteger) As Double
End Interface

''' <summary>
''' The CoClass attribute lets callers write New CalcGetOLIParam() and get a CalcGetOLIParamClass.
''' The Guid is this interface's COM identity, so changing it breaks COM clients built against it.
''' </summary>
<ComImport, Guid("A8886CF9-FC90-4C2E-A68C-60DC26E546E1"), CoClass(GetType(CalcGetOLIParamClass))>
Public Interface CalcGetOLIParam
    Inherits ICalcGetOLIParam
End Interface

Public Class CalcGetOLIParamClass
    Implements CalcGetOLIParam

    ''' <summary>
    ''' Starts with no elements (upper bound -1) and only gets its size from Initialize.
    ''' </summary>
    Private m_PGT(-1) As Double

    Public Sub Initialize(ByVal iCompartment As Integer) Implements ICalcGetOLIParam.Initialize
        ' ReDim without Preserve builds a new zero-filled array, so calling Initialize again drops
        ' any values already written. For 16 compartments the bounds become 0..15, and 0 leaves
        ' the array empty.
        ReDim m_PGT(iCompartment - 1)
    End Sub

    Public Property bDecoFlag As Integer Implements ICalcGetOLIParam.bDecoFlag
    Public Property dMaxDepthSend As Double Implements ICalcGetOLIParam.dMaxDepthSend
    Public Property dOLISend As Double Implements ICalcGetOLIParam.dOLISend
    Public Property dPo2Send As Double Implements ICalcGetOLIParam.dPo2Send
    Public Property iDecoStopDepthSend As Integer Implements ICalcGetOLIParam.iDecoStopDepthSend
    Public Property iDecoStopTime As Integer Implements ICalcGetOLIParam.iDecoStopTime
    Public Property iNDLSend As Integer Implements ICalcGetOLIParam.iNDLSend
    Public Property iOLIGraphSend As Integer Implements ICalcGetOLIParam.iOLIGraphSend
    Public Property iPGTGraphSend As Integer Implements ICalcGetOLIParam.iPGTGraphSend
    Public Property iTotalAscentTimeSend As Integer Implements ICalcGetOLIParam.iTotalAscentTimeSend

    ''' <summary>
    ''' CInt turns the unsigned index into an array index. An index above Integer.MaxValue raises
    ''' OverflowException, and one at or past the Initialize count raises IndexOutOfRangeException.
    ''' </summary>
    Public Property pdPGTSend(ByVal i As UInteger) As Double Implements ICalcGetOLIParam.pdPGTSend
        Get
            Return m_PGT(CInt(i))
        End Get
        Set(ByVal Value As Double)
            m_PGT(CInt(i)) = Value
        End Set
    End Property
End Class

''' <summary>Results of one surface minute (ICalc.GetOLISurface).</summary>
Public Interface ICalcGetOLISurfaceParam
    ''' <summary>
    ''' Same contract as ICalcGetOLIParam.Initialize: it must run before pdPGTSend is used.
    ''' </summary>
    Sub Initialize(ByVal iCompartment As Integer)
    Property dOLISend As Double
    Property iDstHour As Integer
    Property iDstMin As Integer
    Property iOLIGraphSend As Integer
    Property iPGTGraphSend As Integer
    ''' <summary>
    ''' Index from 0 to one less than the Initialize count.
    ''' </summary>
    Property pdPGTSend(ByVal i As UInteger) As Double
End Interface

''' <summary>
''' CoClass makes New CalcGetOLISurfaceParam() create a CalcGetOLISurfaceParamClass. The Guid must
''' stay fixed for COM clients.
''' </summary>
<ComImport, Guid("4C80ED6A-4FCC-48F8-A7D2-3F22C758134F"), CoClass(GetType(CalcGetOLISurfaceParamClass))>
Public Interface CalcGetOLISurfaceParam
    Inherits ICalcGetOLISurfaceParam
End Interface

Public Class CalcGetOLISurfaceParamClass
    Implements CalcGetOLISurfaceParam

    ''' <summary>
    ''' Empty until Initialize sizes it.
    ''' </summary>
    Private m_PGT(-1) As Double

    Public Sub Initialize(ByVal iCompartment As Integer) Implements ICalcGetOLISurfaceParam.Initialize
        ' Replaces the array with a new zero-filled one, so earlier values are lost on a second
        ' call.
        ReDim m_PGT(iCompartment - 1)
    End Sub

    Public Property dOLISend As Double Implements ICalcGetOLISurfaceParam.dOLISend
    Public Property iDstHour As Integer Implements ICalcGetOLISurfaceParam.iDstHour
    Public Property iDstMin As Integer Implements ICalcGetOLISurfaceParam.iDstMin
    Public Property iOLIGraphSend As Integer Implements ICalcGetOLISurfaceParam.iOLIGraphSend
    Public Property iPGTGraphSend As Integer Implements ICalcGetOLISurfaceParam.iPGTGraphSend

    ''' <summary>
    ''' CInt overflows above Integer.MaxValue, and an index at or past the Initialize count throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public Property pdPGTSend(ByVal i As UInteger) As Double Implements ICalcGetOLISurfaceParam.pdPGTSend
        Get
            Return m_PGT(CInt(i))
        End Get
        Set(ByVal Value As Double)
            m_PGT(CInt(i)) = Value
        End Set
    End Property
End Class

''' <summary>Starting state of the calculator for a log: compartments, tissue loading and OLI.</summary>
Public Interface ICalcInitializeData
    ''' <summary>
    ''' Sizes pdPGT, and the size chosen here is what iCompartment reports afterwards.
    ''' </summary>
    Sub Initialize(ByVal iCompartment As Integer)
    ReadOnly Property iCompartment As Integer
    Property iDCVersion As Integer
    Property LogData As DC_typesLib.LogData
    ''' <summary>
    ''' This index is a signed Integer, unlike the UInteger index of the result types.
    ''' </summary>
    Property pdPGT(ByVal i As Integer) As Double
    Property dOLI As Double
End Interface

''' <summary>
''' CoClass makes New CalcInitializeData() create a CalcInitializeDataClass. The Guid is its COM
''' identity.
''' </summary>
<ComImport, Guid("565AEA72-E15B-4928-9004-BDB242341518"), CoClass(GetType(CalcInitializeDataClass))>
Public Interface CalcInitializeData
    Inherits ICalcInitializeData
End Interface

Public Class CalcInitializeDataClass
    Implements CalcInitializeData

    Private m_PGT(-1) As Double

    Public Sub Initialize(ByVal iCompartment As Integer) Implements ICalcInitializeData.Initialize
        ' New zero-filled array of iCompartment slots, indexed 0..iCompartment-1. Values set
        ' before a repeat call are discarded.
        ReDim m_PGT(iCompartment - 1)
    End Sub

    ''' <summary>
    ''' Has no field of its own, so it can never disagree with the number of pdPGT slots.
    ''' </summary>
    Public ReadOnly Property iCompartment As Integer Implements ICalcInitializeData.iCompartment
        Get
            ' This is 0 before Initialize runs, because the array starts empty.
            Return m_PGT.Length
        End Get
    End Property

    Public Property iDCVersion As Integer Implements ICalcInitializeData.iDCVersion
    Public Property LogData As DC_typesLib.LogData Implements ICalcInitializeData.LogData
    Public Property dOLI As Double Implements ICalcInitializeData.dOLI

    ''' <summary>
    ''' A negative index, or one at or past iCompartment, raises IndexOutOfRangeException.
    ''' </summary>
    Public Property pdPGT(ByVal i As Integer) As Double Implements ICalcInitializeData.pdPGT
        Get
            Return m_PGT(i)
        End Get
        Set(ByVal Value As Double)
            m_PGT(i) = Value
        End Set
    End Property
End Class

''' <summary>Starting state of the calculator for a planned dive.</summary>
Public Interface ICalcInitializeDataForSimulate
    ''' <summary>
    ''' Same sizing rule as ICalcInitializeData.Initialize.
    ''' </summary>
    Sub Initialize(ByVal iCompartment As Integer)
    ReadOnly Property iCompartment As Integer
    Property iDCVersion As Integer
    Property SimulationData As DC_typesLib.SimulationData
    Property pdPGT(ByVal i As Integer) As Double
    Property dOLI As Double
End Interface

''' <summary>
''' CoClass makes New CalcInitializeDataForSimulate() create a CalcInitializeDataForSimulateClass.
''' </summary>
<ComImport, Guid("F0A72A1D-EAA2-4EEF-9820-720B19D03C0A"), CoClass(GetType(CalcInitializeDataForSimulateClass))>
Public Interface CalcInitializeDataForSimulate
    Inherits ICalcInitializeDataForSimulate
End Interface

Public Class CalcInitializeDataForSimulateClass
    Implements CalcInitializeDataForSimulate

    Private m_PGT(-1) As Double

    Public Sub Initialize(ByVal iCompartment As Integer) Implements ICalcInitializeDataForSimulate.Initialize
        ' A repeat call resets every slot to zero.
        ReDim m_PGT(iCompartment - 1)
    End Sub

    Public ReadOnly Property iCompartment As Integer Implements ICalcInitializeDataForSimulate.iCompartment
        Get
            ' Derived from the array length, so it is 0 until Initialize runs.
            Return m_PGT.Length
        End Get
    End Property

    Public Property iDCVersion As Integer Implements ICalcInitializeDataForSimulate.iDCVersion
    Public Property SimulationData As DC_typesLib.SimulationData Implements ICalcInitializeDataForSimulate.SimulationData
    Public Property dOLI As Double Implements ICalcInitializeDataForSimulate.dOLI

    ''' <summary>
    ''' Valid indexes are 0..iCompartment-1; any other index throws.
    ''' </summary>
    Public Property pdPGT(ByVal i As Integer) As Double Implements ICalcInitializeDataForSimulate.pdPGT
        Get
            Return m_PGT(i)
        End Get
        Set(ByVal Value As Double)
            m_PGT(i) = Value
        End Set
    End Property
End Class
