''' <summary>The list-view summary of one stored log.</summary>
Public Interface ILogInfo
    ''' <summary>Dive number, from 1.</summary>
    ReadOnly Property No As UInteger
    ReadOnly Property Name As String
    ReadOnly Property Place As String
    ReadOnly Property Site As String
    ReadOnly Property Model As String
    ReadOnly Property mode As Integer
    ReadOnly Property Year As Integer
    ReadOnly Property Month As Integer
    ReadOnly Property Day As Integer
    ReadOnly Property EntryTimeHour As Integer
    ReadOnly Property EntryTimeMin As Integer
End Interface

<ComImport, Guid("CF6B7694-D88A-4AE2-92EF-A6761DAD648A"), CoClass(GetType(LogInfoClass))>
Public Interface LogInfo
    Inherits ILogInfo
End Interface

<Serializable>
Public Class LogInfoClass
    Implements LogInfo

    ''' <summary>
    ''' No has no initial value, so a new instance reports 0 until it is set, even though dives are
    ''' counted from 1.
    ''' </summary>
    Public Property No As UInteger Implements ILogInfo.No
    ''' <summary>
    ''' The string properties start as empty strings rather than Nothing, so a fresh instance reads
    ''' "" for each of them.
    ''' </summary>
    Public Property Name As String = "" Implements ILogInfo.Name
    Public Property Place As String = "" Implements ILogInfo.Place
    Public Property Site As String = "" Implements ILogInfo.Site
    Public Property Model As String = "" Implements ILogInfo.Model
    Public Property mode As Integer Implements ILogInfo.mode
    ''' <summary>
    ''' The date and entry time are stored as separate integers with no range check. A new instance
    ''' holds 0 in each, for example Month 0, which is not a real calendar date.
    ''' </summary>
    Public Property Year As Integer Implements ILogInfo.Year
    Public Property Month As Integer Implements ILogInfo.Month
    Public Property Day As Integer Implements ILogInfo.Day
    Public Property EntryTimeHour As Integer Implements ILogInfo.EntryTimeHour
    Public Property EntryTimeMin As Integer Implements ILogInfo.EntryTimeMin
End Class
