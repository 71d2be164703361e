''' <summary>One dive log: header values, the depth profile, tanks, gear and the PGT/OLI results.</summary>
Public Interface ILogData
    Property Year As Integer
    Property Month As Integer
    Property Day As Integer
    Property EntryTimeHour As Integer
    Property EntryTimeMin As Integer
    ''' <summary>Minutes; seconds in free mode.</summary>
    Property DiveTime As Integer
    Property MaxDepth As Double
    Property AveDepth As Double
    Property WaterTemp As Double
    Property AltitudeRank As Integer
    Property PGT As Integer
    Property OLI As Integer
    Property SafetyFactor As Integer
    ''' <summary>
    ''' MIXMode, the warnings, Ascent, mode, PtFlag, PGTEnd, CalcParamSize and OLIEnd are read-only
    ''' here. LogDataClass makes them writable, so only code holding the class can fill them.
    ''' </summary>
    ReadOnly Property MIXMode As Integer
    ''' <summary>
    ''' Per-mix values: FO2, TankSize, StartP, OP and EndP each take index 0..2.
    ''' </summary>
    Property FO2(ByVal Index As Integer) As Integer
    Property SurfTimeHour As Integer
    Property SurfTimeMin As Integer
    ''' <summary>Seconds between two profile samples.</summary>
    Property Sampling As Integer
    ReadOnly Property WarningOLI As Integer
    ReadOnly Property WarningPO2 As Integer
    ReadOnly Property WarningDeco As Integer
    ReadOnly Property WarningDecoStop As Integer
    ReadOnly Property WarningAscent As Integer
    ReadOnly Property WarningOver As Integer
    ReadOnly Property Ascent As Integer
    ''' <summary>1 dive, 2 gauge, 4 free (DIVEMODE).</summary>
    ReadOnly Property mode As Integer
    Property Model As String
    Property Maker As String
    Property FreshWater As Boolean
    ReadOnly Property PtFlag As Integer
    ReadOnly Property ProfileDataCount As Integer
    ''' <summary>
    ''' Index 0..ProfileDataCount-1, in the order the samples were appended.
    ''' </summary>
    ReadOnly Property ProfileData(ByVal Index As Integer) As ProfileData
    Property Place As String
    Property Site As String
    Property Condition As String
    Property BuddyName As String
    Property GuideName As String
    Property Weather As String
    Property Visibility As String
    Property GearListName As String
    ReadOnly Property GearCount As Integer
    Property GearItem(ByVal Index As Integer) As String
    Property Weight As Double
    Property Tank As String
    Property TankSize(ByVal Index As Integer) As Integer
    Property Suits As String
    Property StartP(ByVal Index As Integer) As Integer
    Property OP(ByVal Index As Integer) As Integer
    Property EndP(ByVal Index As Integer) As Integer
    Property Comment As String
    Property MapFile As String
    Sub AddGearData(ByVal GearName As String)
    Sub RemoveGearDataAll()
    ''' <summary>
    ''' Per-compartment values, sized by setting CalcParamSize on the class.
    ''' </summary>
    Property PGTStart(ByVal Index As Integer) As Double
    ReadOnly Property PGTEnd(ByVal Index As Integer) As Double
    ReadOnly Property CalcParamSize As Integer
    Property OLIStart As Double
    ReadOnly Property OLIEnd As Double
End Interface

''' <summary>
''' CoClass makes New LogData() create a LogDataClass. The Guid is its COM identity.
''' </summary>
<ComImport, Guid("E8A455C7-D609-4F3D-8997-FFF01D694871"), CoClass(GetType(LogDataClass))>
Public Interface LogData
    Inherits ILogData
End Interface

<Serializable>
Public Class LogDataClass
    Implements LogData

    ' Gas values per mix (0..2) and per-compartment PGT values.
    Private m_FO2(2) As Integer
    ''' <summary>
    ''' Declared with upper bound 2, which gives three slots at indexes 0, 1 and 2. All start at 0.
    ''' </summary>
    Private m_TankSize(2) As Integer
    Private m_StartP(2) As Integer
    Private m_OP(2) As Integer
    Private m_EndP(2) As Integer
    ''' <summary>
    ''' These start empty, so PGTStart and PGTEnd throw on any index until CalcParamSize is set.
    ''' </summary>
    Private m_PGTStart(-1) As Double
    Private m_PGTEnd(-1) As Double
    ''' <summary>
    ''' Holds the samples themselves. ProfileData returns entries from this list, not copies.
    ''' </summary>
    Private m_Profile As New List(Of ProfileDataClass)
    ''' <summary>
    ''' Gear item names copied into this log. They are separate from the GearList sets, so later
    ''' edits to a set do not reach them.
    ''' </summary>
    Private m_Gear As New List(Of String)

    Public Property Year As Integer Implements ILogData.Year
    Public Property Month As Integer Implements ILogData.Month
    Public Property Day As Integer Implements ILogData.Day
    Public Property EntryTimeHour As Integer Implements ILogData.EntryTimeHour
    Public Property EntryTimeMin As Integer Implements ILogData.EntryTimeMin
    Public Property DiveTime As Integer Implements ILogData.DiveTime
    Public Property MaxDepth As Double Implements ILogData.MaxDepth
    Public Property AveDepth As Double Implements ILogData.AveDepth
    Public Property WaterTemp As Double Implements ILogData.WaterTemp
    ''' <summary>
    ''' Stored as given. This class does not check the rank against any range.
    ''' </summary>
    Public Property AltitudeRank As Integer Implements ILogData.AltitudeRank
    Public Property PGT As Integer Implements ILogData.PGT
    Public Property OLI As Integer Implements ILogData.OLI
    Public Property SafetyFactor As Integer Implements ILogData.SafetyFactor
    ''' <summary>
    ''' Writable here even though ILogData exposes it read-only.
    ''' </summary>
    Public Property MIXMode As Integer Implements ILogData.MIXMode

    ''' <summary>
    ''' Any index other than 0, 1 or 2 raises IndexOutOfRangeException.
    ''' </summary>
    Public Property FO2(ByVal Index As Integer) As Integer Implements ILogData.FO2
        Get
            Return m_FO2(Index)
        End Get
        Set(ByVal Value As Integer)
            m_FO2(Index) = Value
        End Set
    End Property

    Public Property SurfTimeHour As Integer Implements ILogData.SurfTimeHour
    Public Property SurfTimeMin As Integer Implements ILogData.SurfTimeMin
    Public Property Sampling As Integer Implements ILogData.Sampling
    ''' <summary>
    ''' The warning values, Ascent, mode and PtFlag are all writable here even though ILogData
    ''' exposes them read-only.
    ''' </summary>
    Public Property WarningOLI As Integer Implements ILogData.WarningOLI
    Public Property WarningPO2 As Integer Implements ILogData.WarningPO2
    Public Property WarningDeco As Integer Implements ILogData.WarningDeco
    Public Property WarningDecoStop As Integer Implements ILogData.WarningDecoStop
    Public Property WarningAscent As Integer Implements ILogData.WarningAscent
    Public Property WarningOver As Integer Implements ILogData.WarningOver
    Public Property Ascent As Integer Implements ILogData.Ascent
    Public Property mode As Integer Implements ILogData.mode
    Public Property Model As String = "" Implements ILogData.Model
    Public Property Maker As String = "" Implements ILogData.Maker
    ''' <summary>
    ''' Stored as given. This class does nothing else with it.
    ''' </summary>
    Public Property FreshWater As Boolean Implements ILogData.FreshWater
    Public Property PtFlag As Integer Implements ILogData.PtFlag

    ''' <summary>
    ''' Grows only through AddProfileData, because the interface exposes no way to add or remove
    ''' samples.
    ''' </summary>
    Public ReadOnly Property ProfileDataCount As Integer Implements ILogData.ProfileDataCount
        Get
            Return m_Profile.Count
        End Get
    End Property

    ''' <summary>The stored sample, so that edits to it (bookmarks) stay in the log.</summary>
    Public ReadOnly Property ProfileData(ByVal Index As Integer) As ProfileData Implements ILogData.ProfileData
        Get
            ' An index outside 0..ProfileDataCount-1 throws ArgumentOutOfRangeException from the
            ' list.
            Return m_Profile(Index)
        End Get
    End Property

    ''' <summary>Appends a profile sample (filled by the store and the device library).</summary>
    Public Sub AddProfileData(ByVal Item As ProfileDataClass)
        ' Appends without sorting, de-duplicating or checking the item against Sampling. It is not
        ' on ILogData, so COM callers cannot add samples.
        m_Profile.Add(Item)
    End Sub

    Public Property Place As String = "" Implements ILogData.Place
    Public Property Site As String = "" Implements ILogData.Site
    Public Property Condition As String = "" Implements ILogData.Condition
    Public Property BuddyName As String = "" Implements ILogData.BuddyName
    Public Property GuideName As String = "" Implements ILogData.GuideName
    Public Property Weather As String = "" Implements ILogData.Weather
    Public Property Visibility As String = "" Implements ILogData.Visibility
    Public Property GearListName As String = "" Implements ILogData.GearListName

    ''' <summary>
    ''' Counts the names added by AddGearData since the last RemoveGearDataAll.
    ''' </summary>
    Public ReadOnly Property GearCount As Integer Implements ILogData.GearCount
        Get
            Return m_Gear.Count
        End Get
    End Property

    ''' <summary>
    ''' The setter replaces an existing name only; it never grows the list.
    ''' </summary>
    Public Property GearItem(ByVal Index As Integer) As String Implements ILogData.GearItem
        Get
            Return m_Gear(Index)
        End Get
        Set(ByVal Value As String)
            m_Gear(Index) = Value
        End Set
    End Property

    Public Property Weight As Double Implements ILogData.Weight
    Public Property Tank As String = "" Implements ILogData.Tank

    ''' <summary>
    ''' Index 0..2, the same slots as FO2.
    ''' </summary>
    Public Property TankSize(ByVal Index As Integer) As Integer Implements ILogData.TankSize
        Get
            Return m_TankSize(Index)
        End Get
        Set(ByVal Value As Integer)
            m_TankSize(Index) = Value
        End Set
    End Property

    Public Property Suits As String = "" Implements ILogData.Suits

    ''' <summary>
    ''' StartP, OP and EndP share the 0..2 index range of the other per-mix arrays.
    ''' </summary>
    Public Property StartP(ByVal Index As Integer) As Integer Implements ILogData.StartP
        Get
            Return m_StartP(Index)
        End Get
        Set(ByVal Value As Integer)
            m_StartP(Index) = Value
        End Set
    End Property

    Public Property OP(ByVal Index As Integer) As Integer Implements ILogData.OP
        Get
            Return m_OP(Index)
        End Get
        Set(ByVal Value As Integer)
            m_OP(Index) = Value
        End Set
    End Property

    Public Property EndP(ByVal Index As Integer) As Integer Implements ILogData.EndP
        Get
            Return m_EndP(Index)
        End Get
        Set(ByVal Value As Integer)
            m_EndP(Index) = Value
        End Set
    End Property

    Public Property Comment As String = "" Implements ILogData.Comment
    Public Property MapFile As String = "" Implements ILogData.MapFile

    ''' <summary>
    ''' Appends even when the name is already present. To replace a log's gear, call
    ''' RemoveGearDataAll first and then add each name.
    ''' </summary>
    Public Sub AddGearData(ByVal GearName As String) Implements ILogData.AddGearData
        m_Gear.Add(GearName)
    End Sub

    ''' <summary>
    ''' Empties the list, leaving GearCount at 0.
    ''' </summary>
    Public Sub RemoveGearDataAll() Implements ILogData.RemoveGearDataAll
        m_Gear.Clear()
    End Sub

    ''' <summary>
    ''' Index must be below CalcParamSize. Otherwise IndexOutOfRangeException is raised, which is
    ''' always the case before CalcParamSize is set.
    ''' </summary>
    Public Property PGTStart(ByVal Index As Integer) As Double Implements ILogData.PGTStart
        Get
            Return m_PGTStart(Index)
        End Get
        Set(ByVal Value As Double)
            m_PGTStart(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only through ILogData. Only code holding LogDataClass can write the end values.
    ''' </summary>
    Public Property PGTEnd(ByVal Index As Integer) As Double Implements ILogData.PGTEnd
        Get
            Return m_PGTEnd(Index)
        End Get
        Set(ByVal Value As Double)
            m_PGTEnd(Index) = Value
        End Set
    End Property

    ''' <summary>Number of tissue compartments; setting it sizes PGTStart and PGTEnd.</summary>
    Public Property CalcParamSize As Integer Implements ILogData.CalcParamSize
        Get
            ' Reads only PGTStart's length. The setter keeps both arrays the same size, so it also
            ' describes PGTEnd.
            Return m_PGTStart.Length
        End Get
        Set(ByVal Value As Integer)
            ' Preserve keeps existing values up to the new size. Going from 0 to 16 gives 16
            ' zeros, going from 16 to 8 keeps the first eight, and setting 0 empties both arrays.
            ReDim Preserve m_PGTStart(Value - 1)
            ' Resized together with m_PGTStart, so both arrays always have the same number of
            ' slots.
            ReDim Preserve m_PGTEnd(Value - 1)
        End Set
    End Property

    ''' <summary>
    ''' A plain value with no link to the PGT arrays or to CalcParamSize.
    ''' </summary>
    Public Property OLIStart As Double Implements ILogData.OLIStart
    ''' <summary>
    ''' Writable on the class although ILogData exposes it read-only.
    ''' </summary>
    Public Property OLIEnd As Double Implements ILogData.OLIEnd
End Class
