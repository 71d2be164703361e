' Wraps a DC_typesLib DeviceInfo COM object so that callers can read and write dive computer
' device data as .NET properties. This includes the model, serial number, versions, dive totals,
' depths, names and time differences. The COM object is held in the inherited dcObj field, set by
' one of the two constructors, and every property reaches it through IObj. Each accessor follows
' one pattern: with no object, a getter returns a typed default (empty string or zero) and a
' setter does nothing; otherwise the call is forwarded, and a COMException goes to raise with a
' tag naming the property and the direction. Only COMException is caught, so any other exception
' reaches the caller. No property value is validated, converted or cached in this class.
Imports System.Runtime.InteropServices

'-----------------------------------------------------------------------
'CDeviceInfo 
'  The IDeviceInfo interface is used to store the device information.
'      Each Dive Computer will have different information.
'  The device information is composing of following.
'<デバイス情報>
'モデル名                               string          
'シリアル番号                           string(30Byte)  
'ディープコンピュータユーザーID番号     byte            
''ディープコンピュータユーザーID文字列  string(32Byte)  
'ユーザーID1                            byte            
'ユーザーID2                            byte            
'ユーザーID3                            byte            
'ユーザーID4                            byte            
'ユーザーID5                            byte            
'データフォーマットバージョン           byte            
'マッチングアルゴリズムバージョン       byte            
'-----------------------------------------------------------------------
Public Class CDeviceInfo
    Inherits CDC

    '-----------------------------------------------------------------------
    ' Purpose : コンストラクタ
    '-----------------------------------------------------------------------
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Sub New()
        ' The base constructor runs before the COM object is created, so dcObj belongs to the base
        ' part of the object and is only filled in by the line below.
        MyBase.New()
        Try
            ' Creating the COM object fails with a COMException when the class cannot be
            ' instantiated, for example when it is not registered. In that case the assignment
            ' never happens and the exception goes to raise under the tag IDeviceInfo_New. Every
            ' property then behaves as if no object were wrapped, unless dcObj already held one.
            dcObj = New DC_typesLib.DeviceInfo
        Catch ExcepC As COMException
            ' The tag names the constructor rather than a property, which lets callers sort
            ' construction failures apart from later get and put failures, since all of them share
            ' the same raise path.
            raise("IDeviceInfo_New", ExcepC)
        Finally
        End Try
    End Sub
    '*****************************************************************************************************
    Public Sub New(ByVal IDevInfo As DC_typesLib.DeviceInfo, Optional ByVal bDispErr As Boolean = True)
        ' Wraps an object supplied by the caller instead of creating a new one. Only the reference
        ' is stored, so changes made through this wrapper are seen by every other holder of the
        ' same DeviceInfo. Passing Nothing leaves every getter returning its default and every
        ' setter doing nothing.
        MyBase.New()
        Try
            dcObj = IDevInfo
        Catch ExcepC As COMException
            ' bDispErr, True unless the caller says otherwise, chooses how a COMException is
            ' handled: it is passed to raise as in the other constructor, or kept silently in
            ' lastException so the caller can check it afterwards without any error being raised.
            If bDispErr Then
                raise("IDeviceInfo_New", ExcepC)
            Else
                lastException = ExcepC
            End If
        Finally
        End Try
    End Sub
    '*****************************************************************************************************
    '*****************************************************************************************************
    Public ReadOnly Property IObj() As DC_typesLib.IDeviceInfo
        Get
            ' Returns the stored object typed as the IDeviceInfo interface. Every property below
            ' goes through this getter rather than using dcObj directly, so all of them act on
            ' whatever object the constructors stored last.
            Return dcObj
        End Get
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : モデル名                               string          
    '           Name of Dive Computer
    '           Maximum 30 characters
    '-----------------------------------------------------------------------
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property ModelName() As String
        Get
            Dim rtn As String = ""
            ' Is Nothing binds before the comparison, so this reads as "dcObj is not Nothing".
            ' With no object the getter skips the COM call and returns the empty string that rtn
            ' started with. The same holds if raise returns after a failure, because rtn is
            ' assigned only on success.
            If dcObj Is Nothing = False Then
                Try
                    rtn = IObj.ModelName
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_ModelName", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing = False Then
                Try
                    ' No check is made against the 30-character maximum stated above; Value is
                    ' handed to the COM property unchanged. When no object is wrapped the
                    ' assignment is dropped without any error, so a later read returns an empty
                    ' string rather than the value just set.
                    IObj.ModelName = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_ModelName", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : OEMコード                              byte          
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public ReadOnly Property OEMCode() As Byte
        Get
            ' No initializer is needed here because a Byte local starts at 0, matching the
            ' explicit zero defaults used by the other numeric getters. OEMCode has no setter, so
            ' its value can only come from the wrapped object.
            Dim rtn As Byte
            If dcObj Is Nothing = False Then
                Try
                    rtn = IObj.OEMCode
                Catch ExcepC As COMException
                    raise("IDeviceInfo_OEMCode", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : シリアル番号                           string(30Byte)  
    'Serial Number of Dive Computer
    'Maximum 30 characters
    '-----------------------------------------------------------------------
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property SerialNumber() As String
        Get
            Dim rtn As String = ""
            If dcObj Is Nothing = False Then
                Try
                    ' The serial number is read as delivered by the COM object, with no trimming
                    ' of padding or length check, so a value filled out to its full 30-byte field
                    ' comes back exactly as stored.
                    rtn = IObj.SerialNumber
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_SerialNumber", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing = False Then
                Try
                    ' As with ModelName, the setter forwards Value without validation, and the tag
                    ' IDeviceInfo_put_SerialNumber keeps write failures distinguishable from the
                    ' read failures tagged get above.
                    IObj.SerialNumber = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_SerialNumber", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Gauge 設定マニュアル （1 から 3 までに設定可能）
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property Version() As Byte
        Get
            Dim rtn As Byte = 0
            If dcObj Is Nothing = False Then
                Try
                    ' A result of 0 is ambiguous: it is also what comes back when no object is
                    ' wrapped, so callers cannot tell an unset wrapper from a real zero by this
                    ' value alone.
                    rtn = IObj.Version
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_Version", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Byte)
            If dcObj Is Nothing = False Then
                Try
                    ' The 1 to 3 range in the header is not enforced here. For example, setting 5
                    ' passes the byte 5 straight to the COM property, and any rejection would
                    ' surface only as a COMException sent to raise.
                    IObj.Version = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_Version", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : データフォーマットバージョン           byte            
    '           format version of dive computer data structure
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public ReadOnly Property DataVersion() As Byte
        Get
            Dim rtn As Byte = 0
            If dcObj Is Nothing = False Then
                Try
                    ' DataVersion is read-only in this wrapper, so the data format version can
                    ' only be changed through the COM object itself, not through this class.
                    rtn = IObj.DataVersion
                Catch ExcepC As COMException
                    raise("IDeviceInfo_DataVersion", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : マッチングアルゴリズムバージョン
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public ReadOnly Property AlgorismVer() As String
        Get
            Dim rtn As String = ""
            If dcObj Is Nothing = False Then
                Try
                    ' The value is typed String here and is passed through as returned by the COM
                    ' member, whose name AlgorismVer is kept as spelled on the interface.
                    rtn = IObj.AlgorismVer
                Catch ExcepC As COMException
                    raise("IDeviceInfo_AlgorismVer", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Number of dives downloaded
    '           and this property is translate COM interface to
    '           .net object model
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property TotalDiveNumber() As Int32
        Get
            Dim rtn As Int32 = 0
            If dcObj Is Nothing = False Then
                Try
                    ' TotalDiveNumber is a signed Int32, so the wrapper passes negative values
                    ' through in both directions without complaint; zero is both the no-object
                    ' default and a genuine count of zero dives.
                    rtn = IObj.TotalDiveNumber
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_TotalDiveNumber", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Int32)
            If dcObj Is Nothing = False Then
                Try
                    IObj.TotalDiveNumber = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_TotalDiveNumber", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Total dive time
    '           Data source format is unit16 for each dive (minute).
    '           This value need to be 
    '           calculated for total dives.
    '           And this property is translate COM interface to
    '           .net object model
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property TotalDiveTime() As UInt32
        Get
            Dim rtn As UInt32 = 0
            If dcObj Is Nothing = False Then
                Try
                    ' The getter does no summing of its own; it returns whatever total the COM
                    ' property holds. UInt32 leaves room for large totals: for example, 100 dives
                    ' of 700 minutes each give 70000 minutes, which is above the 65535 maximum of
                    ' a single 16-bit value.
                    rtn = IObj.TotalDiveTime
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_TotalDiveTime", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As UInt32)
            If dcObj Is Nothing = False Then
                Try
                    ' Writing the total stores it directly through the COM property; nothing here
                    ' recomputes it from individual dives, so a value set here and the dives
                    ' themselves can disagree.
                    IObj.TotalDiveTime = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_TotalDiveTime", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Max Depth (meter)
    '           This property is translate COM interface to
    '           .net object model
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property MaxDepth() As Double
        Get
            Dim rtn As Double = 0.0
            If dcObj Is Nothing = False Then
                Try
                    ' Depth is returned as a Double in the unit the COM property uses, with no
                    ' rounding or conversion; 0.0 is also the default when no object is wrapped.
                    rtn = IObj.MaxDepth
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_MaxDepth", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Double)
            If dcObj Is Nothing = False Then
                Try
                    ' The setter accepts any Double, including negative values, and forwards it
                    ' unchanged to the COM property.
                    IObj.MaxDepth = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_MaxDepth", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Number of dives downloaded
    '           and this property is translate COM interface to
    '           .net object model
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property TotalDiveNumberForGuage() As Int32
        Get
            Dim rtn As Int32 = 0
            If dcObj Is Nothing = False Then
                Try
                    ' The ForGuage properties read their own COM members, separate from
                    ' TotalDiveNumber, TotalDiveTime and MaxDepth above. This wrapper keeps no
                    ' link between the two sets, so updating one never changes the other here.
                    rtn = IObj.TotalDiveNumberForGuage
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_TotalDiveNumberForGuage", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Int32)
            If dcObj Is Nothing = False Then
                Try
                    IObj.TotalDiveNumberForGuage = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_TotalDiveNumberForGuage", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Total dive time
    '           Data source format is unit16 for each dive (minute).
    '           This value need to be 
    '           calculated for total dives.
    '           And this property is translate COM interface to
    '           .net object model
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property TotalDiveTimeForGuage() As UInt32
        Get
            Dim rtn As UInt32 = 0
            If dcObj Is Nothing = False Then
                Try
                    ' Same unsigned 32-bit handling as TotalDiveTime, but it reads the separate
                    ' gauge total, so the two totals must be read and written one by one.
                    rtn = IObj.TotalDiveTimeForGuage
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_TotalDiveTimeForGuage", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As UInt32)
            If dcObj Is Nothing = False Then
                Try
                    IObj.TotalDiveTimeForGuage = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_TotalDiveTimeForGuage", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Max Depth (meter)
    '           This property is translate COM interface to
    '           .net object model
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property MaxDepthForGuage() As Double
        Get
            Dim rtn As Double = 0.0
            If dcObj Is Nothing = False Then
                Try
                    ' Reads the gauge maximum depth from its own COM member; as with MaxDepth, 0.0
                    ' is returned when no object is wrapped or when raise returns after a failure.
                    rtn = IObj.MaxDepthForGuage
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_MaxDepthForGuage", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Double)
            If dcObj Is Nothing = False Then
                Try
                    IObj.MaxDepthForGuage = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_MaxDepthForGuage", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : ディープコンピュータユーザーID文字列  string(32Byte)  
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property Name() As String
        Get
            Dim rtn As String = ""
            If dcObj Is Nothing = False Then
                Try
                    ' The 32-byte limit named in the header is not checked by either accessor
                    ' here, so any length reaches the COM property.
                    rtn = IObj.Name
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_Name", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing = False Then
                Try
                    IObj.Name = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_Name", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : ディープコンピュータユーザーID番号     byte            
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property LicenseID() As String
        Get
            Dim rtn As String = ""
            If dcObj Is Nothing = False Then
                Try
                    ' This .NET property is spelled LicenseID but forwards to the COM member
                    ' LicenceID, and both error tags use the COM spelling, so failures appear
                    ' under IDeviceInfo_get_LicenceID and IDeviceInfo_put_LicenceID.
                    rtn = IObj.LicenceID
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_LicenceID", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing = False Then
                Try
                    IObj.LicenceID = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_LicenceID", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : ディープコンピュータユーザーID番号     byte            
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property UserDefine() As String
        Get
            Dim rtn As String = ""
            If dcObj Is Nothing = False Then
                Try
                    ' UserDefine follows the same pattern as LicenseID: a string passed through
                    ' unchanged in both directions, with an empty string when no object is
                    ' wrapped.
                    rtn = IObj.UserDefine
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_UserDefine", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing = False Then
                Try
                    IObj.UserDefine = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_UserDefine", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property

    '=======Ver1.1=======================

    '-----------------------------------------------------------------------
    ' Purpose : Wrist Watch Name UserID Name.
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property WName1() As String
        Get
            Dim rtn As String = ""
            If dcObj Is Nothing = False Then
                Try
                    ' WName1, WName2 and WName3 are three independent slots, each forwarded to its
                    ' own COM member; nothing here keeps them unique or ordered.
                    rtn = IObj.WName1
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_WName1", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing = False Then
                Try
                    IObj.WName1 = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_WName1", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property WTimeDifference1() As Short
        Get
            Dim rtn As Short = 0
            If dcObj Is Nothing = False Then
                Try
                    ' Short is signed, so negative differences pass through unchanged; for
                    ' example, setting -9 stores -9 in the COM property with no range check.
                    rtn = IObj.WTimeDifference1
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_WTimeDifference1", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Short)
            If dcObj Is Nothing = False Then
                Try
                    IObj.WTimeDifference1 = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_WTimeDifference1", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property

    '-----------------------------------------------------------------------
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property WTimeDifference1MIN() As Short
        Get
            Dim rtn As Short = 0
            If dcObj Is Nothing = False Then
                Try
                    ' The MIN companion is a separate COM property from WTimeDifference1; this
                    ' wrapper never combines the two or carries values between them, so each must
                    ' be read and written on its own.
                    rtn = IObj.WTimeDifference1MIN
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_WTimeDifference1MIN", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Short)
            If dcObj Is Nothing = False Then
                Try
                    IObj.WTimeDifference1MIN = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_WTimeDifference1MIN", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Wrist Watch Name UserID Name.
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property WName2() As String
        Get
            Dim rtn As String = ""
            If dcObj Is Nothing = False Then
                Try
                    ' The second name slot mirrors WName1, using its own COM member and its own
                    ' get and put tags.
                    rtn = IObj.WName2
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_WName2", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing = False Then
                Try
                    IObj.WName2 = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_WName2", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Wrist Watch Time Difference.
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property WTimeDifference2() As Short
        Get
            Dim rtn As Short = 0
            If dcObj Is Nothing = False Then
                Try
                    ' Same signed Short handling as WTimeDifference1, applied to the second slot;
                    ' 0 is returned when no object is wrapped.
                    rtn = IObj.WTimeDifference2
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_WTimeDifference2", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Short)
            If dcObj Is Nothing = False Then
                Try
                    IObj.WTimeDifference2 = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_WTimeDifference2", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property WTimeDifference2MIN() As Short
        Get
            Dim rtn As Short = 0
            If dcObj Is Nothing = False Then
                Try
                    ' Paired with WTimeDifference2 in the same way that WTimeDifference1MIN is
                    ' paired with WTimeDifference1, and likewise with no checks on its value.
                    rtn = IObj.WTimeDifference2MIN
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_WTimeDifference2MIN", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Short)
            If dcObj Is Nothing = False Then
                Try
                    IObj.WTimeDifference2MIN = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_WTimeDifference2MIN", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Wrist Watch Name UserID Name.
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property WName3() As String
        Get
            Dim rtn As String = ""
            If dcObj Is Nothing = False Then
                Try
                    ' The third name slot; as with the other two, a failed read returns an empty
                    ' string only if raise returns.
                    rtn = IObj.WName3
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_WName3", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing = False Then
                Try
                    IObj.WName3 = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_WName3", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Purpose : Wrist Watch Time Difference.
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property WTimeDifference3() As Short
        Get
            Dim rtn As Short = 0
            If dcObj Is Nothing = False Then
                Try
                    ' The third time difference slot, again a signed Short passed through
                    ' unchanged.
                    rtn = IObj.WTimeDifference3
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_WTimeDifference3", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Short)
            If dcObj Is Nothing = False Then
                Try
                    IObj.WTimeDifference3 = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_WTimeDifference3", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '-----------------------------------------------------------------------
    ' Inputs  : None
    ' Outputs : None
    ' Note    : None
    '-----------------------------------------------------------------------
    Public Property WTimeDifference3MIN() As Short
        Get
            Dim rtn As Short = 0
            If dcObj Is Nothing = False Then
                Try
                    rtn = IObj.WTimeDifference3MIN
                Catch ExcepC As COMException
                    raise("IDeviceInfo_get_WTimeDifference3MIN", ExcepC)
                Finally
                End Try
            End If
            Return rtn
        End Get
        Set(ByVal Value As Short)
            If dcObj Is Nothing = False Then
                Try
                    ' The last setter follows the shared rule: with no object the value is
                    ' dropped, and on a COM failure the tag IDeviceInfo_put_WTimeDifference3MIN
                    ' identifies both the property and the write direction.
                    IObj.WTimeDifference3MIN = Value
                Catch ExcepC As COMException
                    raise("IDeviceInfo_put_WTimeDifference3MIN", ExcepC)
                Finally
                End Try
            End If
        End Set
    End Property
    '*****************************************************************************************************

    '*****************************************************************************************************
End Class
