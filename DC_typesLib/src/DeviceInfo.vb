''' <summary>The settings and totals held in a dive computer.</summary>
Public Interface IDeviceInfo
    Property ModelName As String
    ''' <summary>
    ''' OEMCode, DataVersion and AlgorismVer are read-only through the interface, but the class lets
    ''' code holding it set them.
    ''' </summary>
    ReadOnly Property OEMCode As Byte
    Property SerialNumber As String
    Property Version As Byte
    ReadOnly Property DataVersion As Byte
    ReadOnly Property AlgorismVer As String
    Property TotalDiveNumber As Integer
    ''' <summary>Minutes.</summary>
    Property TotalDiveTime As UInteger
    Property MaxDepth As Double
    ''' <summary>
    ''' The gauge-mode counterparts of TotalDiveNumber, TotalDiveTime and MaxDepth, kept as separate
    ''' totals.
    ''' </summary>
    Property TotalDiveNumberForGuage As Integer
    Property TotalDiveTimeForGuage As UInteger
    Property MaxDepthForGuage As Double
    Property Name As String
    Property LicenceID As String
    Property UserDefine As String
    ''' <summary>
    ''' There are three world-time slots. Each pairs a name with two Short fields, a difference and
    ''' a MIN difference.
    ''' </summary>
    Property WName1 As String
    Property WTimeDifference1 As Short
    Property WTimeDifference1MIN As Short
    Property WName2 As String
    Property WTimeDifference2 As Short
    Property WTimeDifference2MIN As Short
    Property WName3 As String
    Property WTimeDifference3 As Short
    Property WTimeDifference3MIN As Short
End Interface

''' <summary>
''' CoClass makes New DeviceInfo() create a DeviceInfoClass. The Guid is its COM identity.
''' </summary>
<ComImport, Guid("2933E450-ECD6-477E-B7E8-AF2C331CF5FE"), CoClass(GetType(DeviceInfoClass))>
Public Interface DeviceInfo
    Inherits IDeviceInfo
End Interface

<Serializable>
Public Class DeviceInfoClass
    Implements DeviceInfo

    ''' <summary>
    ''' Every string property of this class starts as "", so an unfilled device reads as empty text
    ''' rather than Nothing.
    ''' </summary>
    Public Property ModelName As String = "" Implements IDeviceInfo.ModelName
    Public Property OEMCode As Byte Implements IDeviceInfo.OEMCode
    Public Property SerialNumber As String = "" Implements IDeviceInfo.SerialNumber
    ''' <summary>
    ''' Byte, so values are limited to 0..255.
    ''' </summary>
    Public Property Version As Byte Implements IDeviceInfo.Version
    Public Property DataVersion As Byte Implements IDeviceInfo.DataVersion
    Public Property AlgorismVer As String = "" Implements IDeviceInfo.AlgorismVer
    Public Property TotalDiveNumber As Integer Implements IDeviceInfo.TotalDiveNumber
    Public Property TotalDiveTime As UInteger Implements IDeviceInfo.TotalDiveTime
    Public Property MaxDepth As Double Implements IDeviceInfo.MaxDepth
    Public Property TotalDiveNumberForGuage As Integer Implements IDeviceInfo.TotalDiveNumberForGuage
    Public Property TotalDiveTimeForGuage As UInteger Implements IDeviceInfo.TotalDiveTimeForGuage
    Public Property MaxDepthForGuage As Double Implements IDeviceInfo.MaxDepthForGuage
    Public Property Name As String = "" Implements IDeviceInfo.Name
    Public Property LicenceID As String = "" Implements IDeviceInfo.LicenceID
    Public Property UserDefine As String = "" Implements IDeviceInfo.UserDefine
    Public Property WName1 As String = "" Implements IDeviceInfo.WName1
    Public Property WTimeDifference1 As Short Implements IDeviceInfo.WTimeDifference1
    Public Property WTimeDifference1MIN As Short Implements IDeviceInfo.WTimeDifference1MIN
    Public Property WName2 As String = "" Implements IDeviceInfo.WName2
    Public Property WTimeDifference2 As Short Implements IDeviceInfo.WTimeDifference2
    Public Property WTimeDifference2MIN As Short Implements IDeviceInfo.WTimeDifference2MIN
    Public Property WName3 As String = "" Implements IDeviceInfo.WName3
    Public Property WTimeDifference3 As Short Implements IDeviceInfo.WTimeDifference3
    Public Property WTimeDifference3MIN As Short Implements IDeviceInfo.WTimeDifference3MIN
End Class
