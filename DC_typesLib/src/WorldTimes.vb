''' <summary>The city table held in a dive computer.</summary>
Public Interface IWorldTimes
    ReadOnly Property Count As Integer
    Sub GetAt(ByVal Index As Integer, ByRef Name As String, ByRef TimeDiff As Integer)
    ReadOnly Property Name(ByVal Index As Integer) As String
    ReadOnly Property TimeDiff(ByVal Index As Integer) As Integer
End Interface

<ComImport, Guid("A6BE1C9D-1991-4156-A20C-0174F6FE9A0D"), CoClass(GetType(WorldTimesClass))>
Public Interface WorldTimes
    Inherits IWorldTimes
End Interface

<Serializable>
Public Class WorldTimesClass
    Implements WorldTimes

    ''' <summary>
    ''' These are parallel lists: entry i is m_Name(i) with m_TimeDiff(i). Add is their only writer
    ''' and appends to both, so their lengths stay equal.
    ''' </summary>
    Private m_Name As New List(Of String)
    Private m_TimeDiff As New List(Of Integer)

    Public ReadOnly Property Count As Integer Implements IWorldTimes.Count
        Get
            ' Reading only m_Name is enough because both lists always have the same length.
            Return m_Name.Count
        End Get
    End Property

    Public Sub GetAt(ByVal Index As Integer, ByRef Name As String, ByRef TimeDiff As Integer) Implements IWorldTimes.GetAt
        ' An index out of range throws here, before either ByRef argument is assigned.
        Name = m_Name(Index)
        TimeDiff = m_TimeDiff(Index)
    End Sub

    Public ReadOnly Property Name(ByVal Index As Integer) As String Implements IWorldTimes.Name
        Get
            Return m_Name(Index)
        End Get
    End Property

    Public ReadOnly Property TimeDiff(ByVal Index As Integer) As Integer Implements IWorldTimes.TimeDiff
        Get
            Return m_TimeDiff(Index)
        End Get
    End Property

    ''' <summary>
    ''' Nothing is checked, so duplicate or Nothing names are stored as given.
    ''' </summary>
    Public Sub Add(ByVal Name As String, ByVal TimeDiff As Integer)
        m_Name.Add(Name)
        m_TimeDiff.Add(TimeDiff)
    End Sub
End Class
