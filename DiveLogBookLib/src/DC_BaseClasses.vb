Option Strict Off
Option Explicit On

Imports DC_typesLib

''' <summary>
'''  class to manage data returned by IProfileData interface
''' </summary>
Public Class CProfileData : Inherits CDC

    ''' <summary>
    '''  Constructor
    ''' </summary>
    Public Sub New()
        Try
            ' Creates a new component object. If creation fails, dcObj stays Nothing and the
            ' guarded members return defaults.
            dcObj = New ProfileDataClass
        Catch ex As System.Runtime.InteropServices.COMException
            raise("IProfileData_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    '''  Overloaded constructor
    ''' </summary>
    Public Sub New(ByVal IProfileData As ProfileData)
        Try
            ' Wraps an existing component object instead of creating one. Passing Nothing leaves
            ' dcObj Nothing, and every member then returns its default or does nothing.
            dcObj = IProfileData
        Catch ex As System.Runtime.InteropServices.COMException
            raise("IProfileData_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    '''  Return instance of IProfileData class
    ''' </summary>
    Public ReadOnly Property IObj() As IProfileData
        Get
            ' Casts dcObj to the interface through late conversion (Option Strict Off). It is
            ' Nothing when no object is wrapped.
            IObj = dcObj
        End Get
    End Property

    ''' <summary>
    '''  Get Depth for profile at specified time
    ''' </summary>
    Public ReadOnly Property Depth() As Double
        Get
            ' Every getter is guarded this way. With no wrapped object, or a failed read, it
            ' returns the type default (0.0 here) if raise returns.
            If (dcObj Is Nothing = False) Then
                Try
                    Depth = IObj.Depth
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IProfileData_Depth", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get Mix for profile at specified time
    ''' </summary>
    Public ReadOnly Property MIX() As Integer
        Get
            If (dcObj Is Nothing = False) Then
                Try
                    MIX = IObj.MIX
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IProfileData_MIX", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get TankNo for profile at specified time
    ''' </summary>
    Public ReadOnly Property TankNo() As Integer
        Get
            If (dcObj Is Nothing = False) Then
                Try
                    TankNo = IObj.TankNo
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IProfileData_TankNo", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get existence flag of bookmark for profile at specified time
    ''' </summary>
    Public ReadOnly Property BookMark() As Boolean
        Get
            ' False when no object is wrapped or the read fails.
            If (dcObj Is Nothing = False) Then
                Try
                    BookMark = IObj.BookMark
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IProfileData_BookMark", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Returns BookMarkData instance.
    '''  Nothing will be returned if no bookmark.
    ''' </summary>
    Public Function BookMarkData() As CBookMarkData
        ' Stays Nothing when no object is wrapped or the component call fails.
        BookMarkData = Nothing
        If (dcObj Is Nothing = False) Then
            Try
                ' Drops any exception stored by an earlier call, so lastException only reflects
                ' what happens from here on.
                If (Not lastException Is Nothing) Then
                    ClearLastException()
                End If
                ' A sample without a bookmark keeps an empty record in the component; it stays
                ' Nothing here.
                If IObj.BookMark Then BookMarkData = New CBookMarkData(IObj.BookMarkData)
            Catch ex As System.Runtime.InteropServices.COMException
                raise("IProfileData_BookMarkData", ex)
            Finally
            End Try
        End If
    End Function
End Class


''' <summary>
'''  class to manage data returned by IBookMarkData interface
''' </summary>
Public Class CBookMarkData : Inherits CDC
    ''' <summary>
    '''  Constructor
    ''' </summary>
    Public Sub New()
        ' Same pattern as CProfileData: on creation failure dcObj stays Nothing.
        Try
            dcObj = New BookMarkDataClass
        Catch ex As System.Runtime.InteropServices.COMException
            raise("IBookMarkData_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    '''  overloaded constructor.
    ''' </summary>
    Public Sub New(ByVal IBookMarkData As BookMarkData)
        Try
            dcObj = IBookMarkData
        Catch ex As System.Runtime.InteropServices.COMException
            raise("IBookMarkData_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    '''  Return instance of IBookMarkData class
    ''' </summary>
    Public ReadOnly Property IObj() As IBookMarkData
        Get
            IObj = dcObj
        End Get
    End Property

    ''' <summary>
    '''  Get element direction of bookmark
    ''' </summary>
    ''' <remarks>Assured to be set as integer</remarks>
    Public ReadOnly Property Direction() As Integer
        Get
            If (dcObj Is Nothing = False) Then
                Try
                    Direction = IObj.Direction
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IBookMarkData_Direction", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get time of bookmark as integer
    ''' </summary>
    ''' <remarks>Assured to be set as integer</remarks>
    Public ReadOnly Property ProfileTimeOffset() As Integer
        Get
            ' 0 when no object is wrapped or the read fails.
            If (dcObj Is Nothing = False) Then
                Try
                    ProfileTimeOffset = IObj.ProfileTimeOffset
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IBookMarkData_ProfileTimeOffset", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get Depth set for bookmark
    ''' </summary>
    Public ReadOnly Property Depth() As Double
        Get
            If (dcObj Is Nothing = False) Then
                Try
                    Depth = IObj.Depth
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IBookMarkData_get_Depth", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get and Set Image file name of bookmark
    ''' </summary>
    Public Property ImageFile() As String
        Get
            ' Strings default to "" rather than Nothing, so callers can use the result without a
            ' null check, even on failure.
            ImageFile = ""
            If (dcObj Is Nothing = False) Then
                Try
                    ImageFile = IObj.ImageFile
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IBookMarkData_get_ImageFile", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            ' With no wrapped object the value is silently discarded and no error is reported.
            If (dcObj Is Nothing = False) Then
                Try
                    IObj.ImageFile = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IBookMarkData_put_ImageFile", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    ''' <summary>
    '''  Get and Set Description for bookmark
    ''' </summary>
    Public Property Text() As String
        Get
            Text = ""
            If (dcObj Is Nothing = False) Then
                Try
                    Text = IObj.Text
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IBookMarkData_get_Text", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            ' Same rule as ImageFile: the value is dropped when no object is wrapped.
            If (dcObj Is Nothing = False) Then
                Try
                    IObj.Text = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IBookMarkData_put_Text", ex)
                Finally
                End Try
            End If
        End Set
    End Property

    ''' <summary>
    '''  Get and Set URL of web page of bookmark
    ''' </summary>
    Public Property Url() As String
        Get
            Url = ""
            If (dcObj Is Nothing = False) Then
                Try
                    Url = IObj.Url
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IBookMarkData_get_Url", ex)
                Finally
                End Try
            End If
        End Get
        Set(ByVal Value As String)
            ' Same rule as ImageFile: the value is dropped when no object is wrapped.
            If (dcObj Is Nothing = False) Then
                Try
                    IObj.Url = Value
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IBookMarkData_put_Url", ex)
                Finally
                End Try
            End If
        End Set
    End Property
End Class


''' <summary>
'''  class to manage ILogInfo infterface object
''' </summary>
Public Class CLogInfo : Inherits CDC
    ''' <summary>
    '''  Constructor
    ''' </summary>
    Public Sub New()
        ' On creation failure dcObj stays Nothing, so the string getters return "" and the number
        ' getters return 0.
        Try
            dcObj = New LogInfoClass
        Catch ex As System.Runtime.InteropServices.COMException
            raise("ILogInfo_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    '''  Overloaded Constructor
    ''' </summary>
    Public Sub New(ByVal ILogInfoObj As LogInfo)
        Try
            dcObj = ILogInfoObj
        Catch ex As System.Runtime.InteropServices.COMException
            raise("ILogInfo_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    '''  Return instance of ILogInfo class
    ''' </summary>
    Public ReadOnly Property IObj() As ILogInfo
        Get
            IObj = dcObj
        End Get
    End Property

    ''' <summary>
    '''  Get Number of log data (sequencial: 1,2,...)
    ''' </summary>
    Public ReadOnly Property No() As UInteger
        Get
            ' 0 is returned when no object is wrapped or the read fails, because the getter never
            ' assigns.
            If (dcObj Is Nothing = False) Then
                Try
                    No = IObj.No
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_No", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get Name of diver
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Name = ""
            If (dcObj Is Nothing = False) Then
                Try
                    Name = IObj.Name
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_Name", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get 'place' of log (e.g. 'Pacific Ocean near Hawaii')
    ''' </summary>
    Public ReadOnly Property Place() As String
        Get
            Place = ""
            If (dcObj Is Nothing = False) Then
                Try
                    Place = IObj.Place
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_Place", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get 'Site' of Log
    ''' </summary>
    Public ReadOnly Property Site() As String
        Get
            Site = ""
            If (dcObj Is Nothing = False) Then
                Try
                    Site = IObj.Site
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_Site", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get Dive computer model associated with the log
    ''' </summary>
    Public ReadOnly Property Model() As String
        Get
            Model = ""
            If (dcObj Is Nothing = False) Then
                Try
                    Model = IObj.Model
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_Model", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get Dive mode for the log
    ''' </summary>
    Public ReadOnly Property Mode() As Integer
        Get
            ' 0 is returned when no object is wrapped or the read fails, so 0 cannot be told apart
            ' from a mode the component reports as 0.
            Mode = 0
            If (dcObj Is Nothing = False) Then
                Try
                    Mode = IObj.mode
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_Mode", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get date 'Year'
    ''' </summary>
    Public ReadOnly Property Year() As Integer
        Get
            ' Year, Month and Day are 0 when no object is wrapped or the read fails. New
            ' DateTime(0, 0, 0) throws ArgumentOutOfRangeException, so check for 0 before building
            ' a date.
            Year = 0
            If (dcObj Is Nothing = False) Then
                Try
                    Year = IObj.Year
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_Year", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get date 'Month'
    ''' </summary>
    Public ReadOnly Property Month() As Integer
        Get
            Month = 0
            If (dcObj Is Nothing = False) Then
                Try
                    Month = IObj.Month
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_Month", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get date 'Day'
    ''' </summary>
    Public ReadOnly Property Day() As Integer
        Get
            Day = 0
            If (dcObj Is Nothing = False) Then
                Try
                    Day = IObj.Day
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_Day", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get date 'Hour'
    ''' </summary>
    Public ReadOnly Property EntryTimeHour() As Integer
        Get
            ' Like the date parts, the hour and minute default to 0. Here 0 is also a real value,
            ' so it cannot tell a failed read from midnight.
            EntryTimeHour = 0
            If (dcObj Is Nothing = False) Then
                Try
                    EntryTimeHour = IObj.EntryTimeHour
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_EntryTimeHour", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get date 'Minute'
    ''' </summary>
    Public ReadOnly Property EntryTimeMin() As Integer
        Get
            EntryTimeMin = 0
            If (dcObj Is Nothing = False) Then
                Try
                    EntryTimeMin = IObj.EntryTimeMin
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ILogInfo_get_EntryTimeMin", ex)
                Finally
                End Try
            End If
        End Get
    End Property

End Class


''' <summary>
'''  class to manage data returned by ISimulationList interface
''' </summary>
Public Class CSimulationList : Inherits CDC

    ''' <summary>
    ''' Negative error codes from the component that this list maps to its own message keys; every
    ''' other code gets an empty key.
    ''' </summary>
    Const DC_E_INV_LGB_SAMPLING As Integer = -130
    Const DC_E_DATA_BROKEN As Integer = -1013

    ''' <summary>
    '''  return ID string for error code
    '''  to support localizing error message
    ''' </summary>
    Public Overrides Function ErrCodeToLocalizeKey(ByVal errcode As Integer) As String
        ' Set first so that every path returns a string, never Nothing.
        ErrCodeToLocalizeKey = ""
        ' An empty key means this class has no specific message for the code. For example, -1013
        ' gives "ID_ERR_MSG_DATA_BROKEN" and -1 gives "".
        Select Case errcode
            Case DC_E_INV_LGB_SAMPLING
                ErrCodeToLocalizeKey = "ID_MSG_NOT_SUPPORT_SAMPLING"
            Case DC_E_DATA_BROKEN
                ErrCodeToLocalizeKey = "ID_ERR_MSG_DATA_BROKEN"
            Case Else
                ErrCodeToLocalizeKey = ""
        End Select
    End Function

    ''' <summary>
    '''  Deafult Constructor
    ''' </summary>
    Public Sub New()
        ' On creation failure dcObj stays Nothing and the Append methods become no-ops.
        Try
            dcObj = New SimulationListClass
        Catch ex As System.Runtime.InteropServices.COMException
            raise("ISimulateList_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    '''  Overloaded Constructor
    ''' </summary>
    Public Sub New(ByVal objSimulationList As SimulationList)
        Try
            dcObj = objSimulationList
        Catch ex As System.Runtime.InteropServices.COMException
            raise("ISimulateList_New", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    '''  Return instance of ISimulationList class
    ''' </summary>
    Public ReadOnly Property IObj() As ISimulationList
        Get
            IObj = dcObj
        End Get
    End Property

    ''' <summary>
    '''  Append SimulationData instance to internal list
    '''  of ISimulationList interface object
    ''' </summary>
    Public Sub Append(ByVal objSimIniData As CSimulationInitialData, Optional ByVal nSurfTime As Integer = 0)
        ' The append is skipped silently when no list object is wrapped.
        If (dcObj Is Nothing = False) Then
            Try
                ' objSimIniData must not be Nothing, because only COMException is caught here.
                ' nSurfTime is passed unchanged and defaults to 0.
                IObj.Append(objSimIniData.IObj, nSurfTime)
            Catch ex As System.Runtime.InteropServices.COMException
                raise("ISimulationList_Append", ex)
            Finally
            End Try
        End If
    End Sub

    ''' <summary>
    '''  Append Log data to ISimulationList objct
    ''' </summary>
    Public Function AppendLog(ByVal objSimIniData As CSimulationInitialData, ByVal objLogData As CLogData, _
                              Optional ByVal nSurfTime As Integer = 0, Optional ByVal bDispErr As Boolean = True) As Boolean
        ' Stays False unless the component call returns without a COMException, including when
        ' dcObj is Nothing.
        AppendLog = False
        ' Returns False without touching lastException when no list object is wrapped.
        If (dcObj Is Nothing = False) Then
            Try
                ' objSimIniData and objLogData must not be Nothing. Reading IObj on Nothing raises
                ' NullReferenceException, which the COMException handler does not catch.
                IObj.AppendLog(objSimIniData.IObj, objLogData.IObj, nSurfTime)
                AppendLog = True
            Catch ex As System.Runtime.InteropServices.COMException
                ' With bDispErr False the failure is not reported. It is kept in lastException and
                ' the False result tells the caller to inspect it, so a batch of appends can
                ' continue without a message per item.
                If (bDispErr = True) Then
                    raise("ISimulationList_AppendLog", ex)
                Else
                    lastException = ex
                End If
            Finally
            End Try
        End If
    End Function

    ''' <summary>
    '''  Append SimulationData to ISimulationList object
    ''' </summary>
    Public Sub AppendSim(ByVal objSimIniData As CSimulationInitialData, ByVal objSimData As CSimulationData, Optional ByVal nSurfTime As Integer = 0)
        If (dcObj Is Nothing = False) Then
            Try
                ' Both wrappers must be non-Nothing for the same reason as in AppendLog. A wrapper
                ' whose dcObj is Nothing passes Nothing on to the component.
                IObj.AppendSim(objSimIniData.IObj, objSimData.IObj, nSurfTime)
            Catch ex As System.Runtime.InteropServices.COMException
                raise("ISimulationList_AppendSim", ex)
            Finally
            End Try
        End If
    End Sub

    ''' <summary>
    '''  Get Name of dive simulation
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            ' "" when no object is wrapped, matching ModelName.
            Name = ""
            If (dcObj Is Nothing = False) Then
                Try
                    Name = IObj.Name
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ISimulateList_Name", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get Dive computer model name of dive simulation
    ''' </summary>
    Public ReadOnly Property ModelName() As String
        Get
            ModelName = ""
            If (dcObj Is Nothing = False) Then
                Try
                    ModelName = IObj.ModelName
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ISimulateList_ModelName", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get number of SimulationData objects
    '''  which ISimualtionList object holds
    ''' </summary>
    Public ReadOnly Property SimulationCount() As Integer
        Get
            ' 0 when no object is wrapped, so a loop from 0 to SimulationCount - 1 then runs no
            ' times.
            If (dcObj Is Nothing = False) Then
                Try
                    SimulationCount = IObj.SimulationCount
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ISimulateList_SimulationCount", ex)
                Finally
                End Try
            End If
        End Get
    End Property

    ''' <summary>
    '''  Get SimulationData instance which the ISimulationList instance holds
    ''' </summary>
    ''' <param name="nIdx">0 based index value</param>
    Default Public ReadOnly Property SimulationData(ByVal nIdx As Integer) As CSimulationData
        Get
            ' Stays Nothing when no object is wrapped or the index read fails.
            SimulationData = Nothing
            If (dcObj Is Nothing = False) Then
                Try
                    ' Clearing here matters because AppendLog with bDispErr False stores its
                    ' failure in lastException. Without this, a stale append error would still
                    ' look like the result of this read.
                    If (Not lastException Is Nothing) Then
                        ClearLastException()
                    End If
                    ' nIdx is 0 based. With SimulationCount = 3, the valid indices are 0, 1 and 2.
                    ' As the default property, list(i) reads the same item.
                    SimulationData = New CSimulationData(IObj.SimulationData(nIdx))
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("ISimulateList_SimulationData", ex)
                Finally
                End Try
            End If
        End Get
    End Property

End Class
