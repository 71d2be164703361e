Option Strict Off
Option Explicit On

Imports DC_typesLib

''' <summary>
''' Wraps one dive-log record held by a COM component in dcObj. Every member follows the same rules.
''' With no component object attached, reads return 0, an empty string or False, and writes change
''' nothing. A COMException from the component goes to raise with a tag naming the member.
''' Exceptions of any other type are not caught here and reach the caller.
''' </summary>
Public Class CLogData
    Inherits CDC

#Region "コンストラクタ"
    ''' <summary>
    ''' Creates a new, empty record in the component instead of wrapping one that already exists.
    ''' After a successful run the record is held in dcObj, and every member below reaches it
    ''' through IObj.
    ''' </summary>
    Public Sub New()
        ' VB requires MyBase.New as the first statement, so CDC's own setup has always run before
        ' dcObj is assigned below.
        MyBase.New()

        Try
            ' If creating the component fails, the assignment never happens and the failure is
            ' reported under "ILogData_New". Members then behave as they do for whatever dcObj
            ' holds after MyBase.New.
            Me.dcObj = New DC_typesLib.LogData
        Catch ex As System.Runtime.InteropServices.COMException
            ' The COMException is caught and passed to raise, so New does not throw it itself. If
            ' raise returns, the caller still receives a CLogData object.
            raise("ILogData_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a record the component has already built, such as one read from the dive computer. The
    ''' passed object is stored by reference, so changes through this wrapper reach it directly.
    ''' Both constructors report under the same tag.
    ''' </summary>
    Public Sub New(ByVal ILogData As DC_typesLib.LogData)
        ' MyBase.New runs first here too, so the record passed in is stored only after CDC's
        ' setup.
        MyBase.New()

        Try
            ' Nothing is accepted without a check and leaves dcObj Nothing. Every other member
            ' then returns its default value or does nothing, and ProfileData reports through
            ' raise. For example, New CLogData(Nothing).Year reads 0.
            dcObj = ILogData
        Catch ex As System.Runtime.InteropServices.COMException
            raise("ILogData_New", ex)
        Finally
        End Try
    End Sub
#End Region

#Region "インターフェース取得"
    ''' <summary>
    ''' This is Public, so callers can reach the component interface directly. Calls made that way
    ''' skip the Nothing checks and tagged reporting of the members below. With dcObj Nothing, CType
    ''' gives Nothing, and any member access on that result throws NullReferenceException.
    ''' </summary>
    Public ReadOnly Property IObj() As ILogData
        Get
            ' This cast runs again on every member access. If dcObj does not implement ILogData,
            ' it throws InvalidCastException. That is not a COMException, so none of the handlers
            ' below catch it.
            Return CType(dcObj, ILogData)
        End Get
    End Property
#End Region

#Region "プロパティ"
    '日付[年]
    Property Year() As Integer
        Get
            ' Nothing assigned to an Integer gives 0. This is the value returned when no component
            ' object is attached or the read fails.
            Year = Nothing
            ' The check comes before IObj is touched. On Nothing, IObj would return Nothing, and
            ' the member access would throw NullReferenceException, which the COMException handler
            ' below would not catch.
            If Not dcObj Is Nothing Then
                Try
                    ' The year is returned exactly as the component gives it. This class does no
                    ' range or plausibility check, so 0 or a negative year passes through
                    ' unchanged.
                    Year = IObj.Year
                Catch ex As System.Runtime.InteropServices.COMException
                    ' The tag is "get_" plus the property name, and the setter uses "put_". For
                    ' Year, a logged tag therefore tells a failed read from a failed write.
                    raise("ILogData_get_Year", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            ' With no component object the value is dropped silently. No error is raised.
            If Not dcObj Is Nothing Then
                Try
                    ' Any Integer reaches the component unchecked, including 0 and negatives.
                    ' Whether such a year is refused is up to the component, and a refusal as a
                    ' COMException is reported as "ILogData_put_Year".
                    IObj.Year = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Year", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '日付[月]
    Property Month() As Integer
        Get
            ' A fallback of 0 lies outside the months 1 to 12. A read of 0 therefore means no
            ' attached object, a failed read, or a 0 stored by the component itself.
            Month = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' Nothing here checks that the month lies in 1 to 12. A value outside that
                    ' range read from the component is returned as it is.
                    Month = IObj.Month
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Month", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            ' Month is not cross-checked with Day. Writing Month = 2 leaves a stored Day of 31 as
            ' it is.
            If Not dcObj Is Nothing Then
                Try
                    ' Option Strict Off lets a caller assign a Double here. VB then rounds to the
                    ' nearest Integer, with halves going to the even neighbour, so Month = 6.5
                    ' stores 6 and Month = 7.5 stores 8.
                    IObj.Month = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Month", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '日付[日]
    Property Day() As Integer
        Get
            ' Gives 0, the same as the Nothing used by Year and Month.
            Day = 0
            If Not dcObj Is Nothing Then
                Try
                    ' Day, Month and Year are read independently, so nothing here checks that the
                    ' day fits the month. Month 2 with Day 31 is returned unchanged.
                    Day = IObj.Day
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Day", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' Each date part is a separate component call with no rollback. If Year and
                    ' Month are written and this write then fails, the record keeps the new year
                    ' and month with the old day.
                    IObj.Day = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Day", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '入水時間[時]
    Property EntryTimeHour() As Integer
        Get
            EntryTimeHour = 0
            If Not dcObj Is Nothing Then
                Try
                    ' Nothing checks that the hour lies in 0 to 23. The value is taken from the
                    ' component as stored.
                    EntryTimeHour = IObj.EntryTimeHour
                Catch ex As System.Runtime.InteropServices.COMException
                    ' The read tag has no "get_" here, unlike the date properties.
                    raise("ILogData_EntryTimeHour", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' The write tag keeps "put_" even though the read tag has no prefix. For this
                    ' property, the presence of a prefix alone marks a failed write.
                    IObj.EntryTimeHour = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_EntryTimeHour", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '入水時間[分]
    Property EntryTimeMin() As Integer
        Get
            EntryTimeMin = 0
            If Not dcObj Is Nothing Then
                Try
                    ' Hour and minute are kept as two values. An entry time of 9:45, for example,
                    ' is read as EntryTimeHour 9 and EntryTimeMin 45, and nothing here combines
                    ' them.
                    EntryTimeMin = IObj.EntryTimeMin
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_EntryTimeMin", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' Setting a full time takes two writes, hour then minute or the reverse. If
                    ' the second write fails, the record is left with one new part and one old.
                    IObj.EntryTimeMin = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_EntryTimeMin", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '潜水時間
    Property DiveTime() As Integer
        Get
            DiveTime = 0
            If Not dcObj Is Nothing Then
                Try
                    ' This is returned as an Integer, in whatever unit the component uses. The tag
                    ' has no "get_" prefix, like the tags of MaxDepth through SafetyFactor below.
                    DiveTime = IObj.DiveTime
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_DiveTime", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' A Double assigned by a caller is rounded by VB before the call, so DiveTime
                    ' = 42.5 stores 42 and DiveTime = 43.5 stores 44.
                    IObj.DiveTime = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_DiveTime", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '最大深度
    Property MaxDepth() As Double
        Get
            ' The Integer 0 widens to the Double 0.0. This is the same value AveDepth and
            ' WaterTemp get from Nothing.
            MaxDepth = 0
            If Not dcObj Is Nothing Then
                Try
                    ' This is a Double, so fractional depths pass through without the rounding
                    ' that applies to the Integer members.
                    MaxDepth = IObj.MaxDepth
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_MaxDepth", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Double)
            If Not dcObj Is Nothing Then
                Try
                    ' MaxDepth and AveDepth are written independently. This class does not check
                    ' that the average stays at or below the maximum.
                    IObj.MaxDepth = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_MaxDepth", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '平均深度
    Property AveDepth() As Double
        Get
            ' Nothing assigned to a Double gives 0.0.
            AveDepth = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' The value is read as it is from the component. With no attached object, both
                    ' depth members read 0.0, which looks like a zero-depth dive.
                    AveDepth = IObj.AveDepth
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_AveDepth", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Double)
            If Not dcObj Is Nothing Then
                Try
                    IObj.AveDepth = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_AveDepth", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '水温
    Property WaterTemp() As Double
        Get
            ' 0.0 can also be a real water temperature, so this fallback cannot be told apart from
            ' a stored reading.
            WaterTemp = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' Unlike the Integer members, this Double keeps a fractional temperature such
                    ' as 12.5 as it is.
                    WaterTemp = IObj.WaterTemp
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_WaterTemp", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Double)
            If Not dcObj Is Nothing Then
                Try
                    IObj.WaterTemp = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_WaterTemp", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '標高ランク
    Property AltitudeRank() As Integer
        Get
            ' The rank is an Integer taken as the component gives it. No list of valid ranks is
            ' checked here.
            AltitudeRank = Nothing
            If Not dcObj Is Nothing Then
                Try
                    AltitudeRank = IObj.AltitudeRank
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_AltitudeRank", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' The value is written unchecked. A rank the component refuses comes back as a
                    ' COMException and is reported as "ILogData_put_AltitudeRank".
                    IObj.AltitudeRank = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_AltitudeRank", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'PGT
    Property PGT() As Integer
        Get
            PGT = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' This is a plain Integer, separate from the indexed PGTStart, the PGTEnd
                    ' reads and PGTSize further down. This class does not link or recompute any of
                    ' them.
                    PGT = IObj.PGT
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_PGT", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    IObj.PGT = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_PGT", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'OLI
    Property OLI() As Integer
        Get
            OLI = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' This is a plain Integer. OLIStart, OLIEnd and WarningOLI below are separate
                    ' component members, and writing this one does nothing to them here.
                    OLI = IObj.OLI
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_OLI", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    IObj.OLI = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_OLI", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'セーフティファクタ
    Property SafetyFactor() As Integer
        Get
            SafetyFactor = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' The value is returned as stored. No range of factors is checked on read or
                    ' on write.
                    SafetyFactor = IObj.SafetyFactor
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_SafetyFactor", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    IObj.SafetyFactor = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_SafetyFactor", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'MIXモード
    ReadOnly Property MIXMode() As Integer
        Get
            ' This is read-only: there is no setter, so an assignment to MIXMode from outside does
            ' not compile.
            MIXMode = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' Errors for this read are reported under "ILogData__2MIX", not under the
                    ' property's own name.
                    MIXMode = IObj.MIXMode
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData__2MIX", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    '酸素濃度 [%]
    Default Property FO2(ByVal n2 As Integer) As Integer
        Get
            ' FO2 is the Default member. For a CLogData named rec, rec(1) reads FO2(1) and rec(1)
            ' = 32 writes it. n2 goes to the component unchecked.
            FO2 = Nothing
            If Not dcObj Is Nothing Then
                Try
                    FO2 = IObj.FO2(n2)
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_FO2", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' This is an Integer, so a caller passing 32.5 under Option Strict Off stores
                    ' 32 after VB's round-half-to-even.
                    IObj.FO2(n2) = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_FO2", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '水面休息時間[h] 
    Property SurfTimeHour() As Integer
        Get
            SurfTimeHour = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' As with the entry time, the hour and minute of the surface interval are two
                    ' separate values, and nothing here combines them.
                    SurfTimeHour = IObj.SurfTimeHour
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_SurfTimeHour", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    IObj.SurfTimeHour = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    ' The write reports under the same tag as the read, with no "put_", so a
                    ' logged error here does not show which direction failed.
                    raise("ILogData_SurfTimeHour", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '水面休息時間[m] 
    Property SurfTimeMin() As Integer
        Get
            SurfTimeMin = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' With no attached object this reads 0, so together with SurfTimeHour a
                    ' surface interval of 0:00 is reported.
                    SurfTimeMin = IObj.SurfTimeMin
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_SurfTimeMin", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    IObj.SurfTimeMin = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    ' The write reports under the same tag as the read, with no "put_".
                    raise("ILogData_SurfTimeMin", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '実演算間隔 [sec]
    Property Sampling() As Integer
        Get
            Sampling = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' This is returned as an Integer. A 0 here may be the fallback, and code that
                    ' divides by this value would then divide by zero.
                    Sampling = IObj.Sampling
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_Sampling", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' The value is written unchecked, including 0 or negative intervals. Any
                    ' refusal is up to the component.
                    IObj.Sampling = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Sampling", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'PGT(酸素ループ)警告 
    ReadOnly Property WarningOLI() As Integer
        Get
            ' The six Warning members are all read-only Integers with tags that lack "get_". Their
            ' values come only from the component, and 0 also results when no object is attached.
            WarningOLI = Nothing
            If Not dcObj Is Nothing Then
                Try
                    WarningOLI = IObj.WarningOLI
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_WarningOLI", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    '酸素中毒警告 
    ReadOnly Property WarningPO2() As Integer
        Get
            WarningPO2 = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' Like the other warnings, this value cannot be cleared or set through this
                    ' class.
                    WarningPO2 = IObj.WarningPO2
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_WarningPO2", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    'デコンプレッション警告 
    ReadOnly Property WarningDeco() As Integer
        Get
            WarningDeco = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' This is returned as the component's Integer. This class does not interpret
                    ' the value as a flag or a count.
                    WarningDeco = IObj.WarningDeco
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_WarningDeco", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    'デコンプレッションストップ警告 
    ReadOnly Property WarningDecoStop() As Integer
        Get
            WarningDecoStop = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' This is separate from WarningDeco. Each needs its own component call, and
                    ' each failure is reported under its own tag.
                    WarningDecoStop = IObj.WarningDecoStop
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_WarningDecoStop", ex)
                Finally
                End Try
            End If
        End Get
    End Property 
    '急速浮上警告 
    ReadOnly Property WarningAscent() As Integer
        Get
            WarningAscent = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' A COMException here is reported as "ILogData_WarningAscent". The separate
                    ' Ascent member below has its own tag.
                    WarningAscent = IObj.WarningAscent
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_WarningAscent", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    '潜水時間オーバー警告 
    ReadOnly Property WarningOver() As Integer
        Get
            WarningOver = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' A caller that needs to know whether a 0 came from the component can first
                    ' check that an object is attached, for example by testing IObj against
                    ' Nothing.
                    WarningOver = IObj.WarningOver
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_WarningOver", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    '浮上 
    ReadOnly Property Ascent() As Integer
        Get
            Ascent = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' Ascent is read-only and separate from WarningAscent above. This class reads
                    ' each one with its own call and tag.
                    Ascent = IObj.Ascent
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_Ascent", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    'モード
    ReadOnly Property mode() As Integer
        Get
            mode = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' VB names are not case-sensitive, so callers may write Mode. This member is
                    ' distinct from MIXMode above.
                    mode = IObj.mode
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_mode", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    'タイプ
    Property Model() As String
        Get
            ' Returns an empty string, not Nothing, when no component object is attached or the
            ' read fails.
            Model = ""
            If Not dcObj Is Nothing Then
                Try
                    ' The text is returned as the component gives it, with no trimming or length
                    ' check.
                    Model = IObj.Model
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Model", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    ' The value passes to the component unchanged. An empty string written here
                    ' reads back the same as the fallback, so the two cannot be told apart.
                    IObj.Model = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Model", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '製造元
    Property Maker() As String
        Get
            Maker = ""
            If Not dcObj Is Nothing Then
                Try
                    ' As with Model, the read tag carries "get_", and the same holds for every
                    ' String member in this class.
                    Maker = IObj.Maker
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Maker", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    ' The value is written unchanged. Model and Maker are separate writes with
                    ' their own tags.
                    IObj.Maker = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Maker", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '水環境 
    Property FreshWater() As Boolean
        Get
            ' Nothing assigned to a Boolean gives False. With no component object this reads as
            ' False, the same as a stored False.
            FreshWater = Nothing
            If Not dcObj Is Nothing Then
                Try
                    FreshWater = IObj.FreshWater
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_FreshWater", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Not dcObj Is Nothing Then
                Try
                    ' Under Option Strict Off a caller may assign a number here. VB turns 0 into
                    ' False and any other number into True before the component sees it.
                    IObj.FreshWater = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_FreshWater", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'プロファイルフラグ
    ReadOnly Property PtFlag() As Integer
        Get
            ' Returns 0 when no component object is attached or the read fails. That is the same
            ' value the component could report itself, so 0 alone does not show that a read
            ' succeeded.
            PtFlag = 0
            If Not dcObj Is Nothing Then
                Try
                    ' This is read-only. This class never derives PtFlag from ProfileDataCount, or
                    ' the other way round.
                    PtFlag = IObj.PtFlag
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_PtFlag", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    'プロファイルデータ数
    ReadOnly Property ProfileDataCount() As Integer
        Get
            ' Returns 0 with no component object, so a loop from here to ProfileDataCount runs no
            ' times. ProfileData itself still raises in that case.
            ProfileDataCount = 0
            If Not dcObj Is Nothing Then
                Try
                    ' Each access is a new component call. A For loop bound evaluates it once,
                    ' while a Do While condition calls it on every pass.
                    ProfileDataCount = IObj.ProfileDataCount
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_ProfileDataCount", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    ''' <summary>
    ''' Each read builds a new CProfileData around the sample the component returns, so two reads of
    ''' the same n give two separate wrapper objects. The range of n is not checked here; any
    ''' out-of-range failure comes from the component as a COMException and is reported under
    ''' "ILogData_ProfileData". ProfileDataCount gives the number of samples.
    ''' </summary>
    ReadOnly Property ProfileData(ByVal n As Integer) As CProfileData
        Get
            ' The fallback is Nothing rather than an empty CProfileData, so callers have to check
            ' the result before using it.
            ProfileData = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' An exception already reported is cleared before the read. Without this, a
                    ' failed read earlier could still look current after this read succeeds.
                    If Not lastException Is Nothing Then '通知済みの場合初期化
                        ' No other member in this class calls ClearLastException, so only
                        ' ProfileData resets lastException before its read.
                        ClearLastException()
                    End If
                    ' If IObj.ProfileData(n) throws, New CProfileData is never reached, and the
                    ' property returns the Nothing set above.
                    ProfileData = New CProfileData(IObj.ProfileData(n))
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_ProfileData", ex)
                Finally
                End Try
            Else
                ' This is the only member that reports when no component object is attached. It
                ' calls raise without an exception and returns Nothing. Every other member stays
                ' silent in that case and returns a default value.
                raise("ILogData_ProfileData")
            End If
        End Get
    End Property
    '場所
    Property Place() As String
        Get
            Place = ""
            If Not dcObj Is Nothing Then
                Try
                    ' Place and Site below are separate strings. Nothing here joins them or checks
                    ' them against each other.
                    Place = IObj.Place
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Place", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    ' The value is written unchanged with no length check. A refusal as a
                    ' COMException is reported as "ILogData_put_Place".
                    IObj.Place = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Place", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'サイト 
    Property Site() As String
        Get
            Site = ""
            If Not dcObj Is Nothing Then
                Try
                    ' The value is returned as stored. With no attached object it reads "", the
                    ' same as an empty stored site.
                    Site = IObj.Site
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Site", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    IObj.Site = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Site", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '潜水コンディション 
    Property Condition() As String
        Get
            Condition = ""
            If Not dcObj Is Nothing Then
                Try
                    ' This is free text from the component, and no parsing of the condition is
                    ' done here.
                    Condition = IObj.Condition
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Condition", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    IObj.Condition = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Condition", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '同行者 
    Property BuddyName() As String
        Get
            BuddyName = ""
            If Not dcObj Is Nothing Then
                Try
                    ' This is a single String. This class does not split or join names.
                    BuddyName = IObj.BuddyName
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_BuddyName", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    IObj.BuddyName = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_BuddyName", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'ガイド名 
    Property GuideName() As String
        Get
            GuideName = ""
            If Not dcObj Is Nothing Then
                Try
                    ' This has the same shape as BuddyName, with its own get_ and put_ tags.
                    GuideName = IObj.GuideName
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_GuideName", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    IObj.GuideName = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_GuideName", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '天候 
    Property Weather() As String
        Get
            Weather = ""
            If Not dcObj Is Nothing Then
                Try
                    ' This is free text, and the weather value is not checked.
                    Weather = IObj.Weather
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Weather", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    IObj.Weather = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Weather", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '透明度 
    Property Visibility() As String
        Get
            Visibility = ""
            If Not dcObj Is Nothing Then
                Try
                    ' This is a String, not a number, so no unit or range check applies here.
                    Visibility = IObj.Visibility
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Visibility", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    IObj.Visibility = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Visibility", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '器具リスト 
    Property GearListName() As String
        Get
            GearListName = ""
            If Not dcObj Is Nothing Then
                Try
                    ' GearListName is one string, kept apart from the GearItem entries.
                    ' AddGearData and RemoveGearDataAll below change the items, and nothing in
                    ' this class writes GearListName from them.
                    GearListName = IObj.GearListName
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_GearListName", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    IObj.GearListName = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_GearListName", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '器具数 
    ReadOnly Property GearCount() As Integer
        Get
            ' The fallback 0 makes a loop bounded by GearCount run no times when no object is
            ' attached. GearItem would read "" in that case anyway.
            GearCount = Nothing
            If Not dcObj Is Nothing Then
                Try
                    GearCount = IObj.GearCount
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_GearCount", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    '器具項目名 
    Property GearItem(ByVal n3 As Integer) As String
        Get
            GearItem = ""
            If Not dcObj Is Nothing Then
                Try
                    ' n3 goes to the component unchanged. GearCount gives how many entries exist,
                    ' but the lowest valid index is not fixed by this class.
                    GearItem = IObj.GearItem(n3)
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_GearItem", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    ' This writes the name at index n3. To add an entry, this class offers
                    ' AddGearData.
                    IObj.GearItem(n3) = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_GearItem", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '器具重量 
    Property Weight() As Double
        Get
            Weight = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' This is a Double with a "get_" tag, unlike the depth and temperature Doubles
                    ' above, whose read tags lack it.
                    Weight = IObj.Weight
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Weight", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Double)
            If Not dcObj Is Nothing Then
                Try
                    ' Fractional weights pass through unrounded, and no lower limit is checked.
                    IObj.Weight = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Weight", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'タンク
    Property Tank() As String
        Get
            Tank = ""
            If Not dcObj Is Nothing Then
                Try
                    ' Tank is a single String, separate from the indexed TankSize, StartP, OP and
                    ' EndP.
                    Tank = IObj.Tank
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Tank", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    ' The value is written unchanged. The indexed tank members are not updated
                    ' from this string.
                    IObj.Tank = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Tank", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'ボンベ容量添え字
    Property TankSize(ByVal n2 As Integer) As Integer
        Get
            TankSize = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' n2 is passed unchanged and has the same parameter name FO2 uses. This class
                    ' does not tie the two index sets together or check either range.
                    TankSize = IObj.TankSize(n2)
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_TankSize", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' This is an Integer, so an assigned 11.5 stores 12 after VB's
                    ' round-half-to-even.
                    IObj.TankSize(n2) = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_TankSize", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'ドライスーツ 
    Property Suits() As String
        Get
            Suits = ""
            If Not dcObj Is Nothing Then
                Try
                    ' The value is returned as stored. Like every String getter here, it falls
                    ' back to "".
                    Suits = IObj.Suits
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Suits", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    ' The value passes unchanged with no check. A refusal comes back as
                    ' "ILogData_put_Suits".
                    IObj.Suits = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Suits", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '開始時ボンベ内圧力 
    Property StartP(ByVal n2 As Integer) As Integer
        Get
            StartP = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' Each index is read with its own component call, so reading several tanks
                    ' takes one call per index.
                    StartP = IObj.StartP(n2)
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_StartP", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' StartP, OP and EndP are written independently. Nothing here checks that a
                    ' start pressure is at or above an end pressure.
                    IObj.StartP(n2) = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_StartP", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '終了時ボンベ内圧力 
    Property OP(ByVal n2 As Integer) As Integer
        Get
            OP = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' This reads the component's OP, a member distinct from EndP below even though
                    ' both carry the same label comment. This class copies nothing between them.
                    OP = IObj.OP(n2)
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_OP", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    ' This writes at index n2 only. EndP at the same index is left as it is by
                    ' this class.
                    IObj.OP(n2) = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_OP", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    '終了時ボンベ内圧力
    Property EndP(ByVal n2 As Integer) As Integer
        Get
            EndP = Nothing
            If Not dcObj Is Nothing Then
                Try
                    ' This reads the component's EndP. For the same n2 it may differ from OP,
                    ' since the two are separate calls to separate members.
                    EndP = IObj.EndP(n2)
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_EndP", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Integer)
            If Not dcObj Is Nothing Then
                Try
                    IObj.EndP(n2) = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_EndP", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'コメント 
    Property Comment() As String
        Get
            Comment = ""
            If Not dcObj Is Nothing Then
                Try
                    ' The text is returned as the component gives it and is not altered here.
                    Comment = IObj.Comment
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_Comment", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    ' The value is written unchanged. No length limit is applied here, so any
                    ' limit is the component's.
                    IObj.Comment = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_Comment", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'マップファイル 
    Property MapFile() As String
        Get
            MapFile = ""
            If Not dcObj Is Nothing Then
                Try
                    ' Only the string is stored and returned. This class does not open, check or
                    ' resolve the file it names.
                    MapFile = IObj.MapFile
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_MapFile", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            If Not dcObj Is Nothing Then
                Try
                    ' The value is written unchanged, so a relative or missing path is accepted
                    ' here, and any check is the component's.
                    IObj.MapFile = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_MapFile", ex)
                Finally
                End Try
            End If
        End Set
    End Property
#End Region

#Region "メソッド"
    '器具を新規追加する 
    Sub AddGearData(ByVal GearName As String)
        ' With no attached object, the name is dropped silently and GearCount stays 0. Empty or
        ' duplicate names are not checked here and go to the component as they are.
        If Not dcObj Is Nothing Then
            Try
                ' The gear list is held by the component. GearCount and GearItem reflect whatever
                ' it keeps after this call.
                IObj.AddGearData(GearName)
            Catch ex As System.Runtime.InteropServices.COMException
                ' The same tag covers every failure of this call, whatever name was passed.
                raise("ILogData_AddGearData", ex)
            Finally
            End Try
        End If
    End Sub
    '器具を全削除する 
    Sub RemoveGearDataAll()
        If Not dcObj Is Nothing Then
            Try
                ' With no component object this does nothing and raises nothing.
                IObj.RemoveGearDataAll()
            Catch ex As System.Runtime.InteropServices.COMException
                raise("ILogData_RemoveGearDataAll", ex)
            Finally
            End Try
        End If
    End Sub
    ' PGT開始
    Property PGTStart(ByVal index As Long) As Double
        Get
            ' This is indexed by Long, unlike the Integer indices of FO2 and TankSize. An Integer
            ' counter passes here by widening.
            PGTStart = 0
            If Not dcObj Is Nothing Then
                Try
                    ' index is a Long, which is 64-bit in VB, and goes to the component unchanged.
                    ' Its range is checked only by the component.
                    PGTStart = IObj.PGTStart(index)
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_PGTStart", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Double)
            If Not dcObj Is Nothing Then
                Try
                    ' This writes at the same index the getter reads. PGTEnd for that index is not
                    ' updated by this class.
                    IObj.PGTStart(index) = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_PGTStart", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    ' PGT終了
    Public ReadOnly Property PGTEnd(ByVal index As Long) As Double
        Get
            ' PGTEnd takes the same Long index as PGTStart. Each is a separate component call, so
            ' reading a start and end pair costs two calls and has two possible failure tags.
            PGTEnd = 0
            If Not dcObj Is Nothing Then
                Try
                    ' Read-only here. Only the start value can be written through this class.
                    PGTEnd = IObj.PGTEnd(index)
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_PGTEnd", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    'PGTサイズ
    Public ReadOnly Property PGTSize() As Long
        Get
            ' This returns a Long, matching the Long index of PGTStart and PGTEnd, so a counter
            ' compared with it and used as their index can stay Long.
            PGTSize = 0
            If Not dcObj Is Nothing Then
                Try
                    ' This reads the component's CalcParamSize. The error tag uses that name
                    ' rather than PGTSize.
                    PGTSize = IObj.CalcParamSize
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_CalcParamSize", ex)
                Finally
                End Try
            End If
        End Get
    End Property
    'OLI開始
    Public Property OLIStart() As Double
        Get
            OLIStart = 0
            If Not dcObj Is Nothing Then
                Try
                    ' This has no index, unlike PGTStart.
                    OLIStart = IObj.OLIStart
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_OLIStart", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As Double)
            If Not dcObj Is Nothing Then
                Try
                    ' The write goes only to OLIStart. OLIEnd is read-only here, and OLI above is
                    ' a separate Integer.
                    IObj.OLIStart = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_put_OLIStart", ex)
                Finally
                End Try
            End If
        End Set
    End Property
    'OLI終了
    Public ReadOnly Property OLIEnd() As Double
        Get
            ' The 0 fallback becomes 0.0 as a Double, the same as OLIStart's, so with no attached
            ' object the start and end read as equal.
            OLIEnd = 0
            If Not dcObj Is Nothing Then
                Try
                    ' Read-only here. Only OLIStart can be written through this class.
                    OLIEnd = IObj.OLIEnd
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogData_get_OLIEnd", ex)
                Finally
                End Try
            End If
        End Get
    End Property
#End Region

End Class
