''' <summary>Display units (0 = m, °C, bar, L, kg; otherwise ft, °F, psi, cuft, lb) and dive number/time offsets.</summary>
Public Interface IEnvData
    ''' <summary>
    ''' Each unit field follows the code in the interface summary: 0 selects the metric unit, and
    ''' any other value selects the imperial one.
    ''' </summary>
    Property UnitLength As Integer
    Property UnitTemp As Integer
    Property UnitPressure As Integer
    Property UnitVolume As Integer
    Property UnitWeight As Integer
    ''' <summary>
    ''' The dive-number offset is unsigned, while the TH and TM offsets are signed Integers.
    ''' </summary>
    Property OffsetDiveNO As UInteger
    Property OffsetDiveTH As Integer
    Property OffsetDiveTM As Integer
    Property MaxDepth As Integer
End Interface

''' <summary>
''' CoClass makes New EnvData() create an EnvDataClass.
''' </summary>
<ComImport, Guid("82416391-5742-49F8-B645-0A523780F533"), CoClass(GetType(EnvDataClass))>
Public Interface EnvData
    Inherits IEnvData
End Interface

<Serializable>
Public Class EnvDataClass
    Implements EnvData

    Public Property UnitLength As Integer Implements IEnvData.UnitLength
    Public Property UnitTemp As Integer Implements IEnvData.UnitTemp
    Public Property UnitPressure As Integer Implements IEnvData.UnitPressure
    Public Property UnitVolume As Integer Implements IEnvData.UnitVolume
    Public Property UnitWeight As Integer Implements IEnvData.UnitWeight
    Public Property OffsetDiveNO As UInteger Implements IEnvData.OffsetDiveNO
    Public Property OffsetDiveTH As Integer Implements IEnvData.OffsetDiveTH
    Public Property OffsetDiveTM As Integer Implements IEnvData.OffsetDiveTM
    Public Property MaxDepth As Integer Implements IEnvData.MaxDepth
End Class
