''' <summary>The city table offered for the world-time settings.</summary>
Public Interface ICustomWorldTimes
    ''' <summary>
    ''' Taken from the name list. Add is the only member that grows either list, and it always
    ''' appends to both.
    ''' </summary>
    ReadOnly Property Count As Integer
    ''' <summary>
    ''' Returns both values of one entry in a single call. An index outside 0..Count-1 throws
    ''' ArgumentOutOfRangeException from the list.
    ''' </summary>
    Sub GetAt(ByVal Index As Integer, ByRef Name As String, ByRef TimeDiff As Double)
    ReadOnly Property Name(ByVal Index As Integer) As String
    ReadOnly Property TimeDiff(ByVal Index As Integer) As Double
End Interface

''' <summary>
''' CoClass makes New CustomWorldTimes() create a CustomWorldTimesClass.
''' </summary>
<ComImport, Guid("0891C3D5-5853-4BE1-8C4B-F6F91039CAD9"), CoClass(GetType(CustomWorldTimesClass))>
Public Interface CustomWorldTimes
    Inherits ICustomWorldTimes
End Interface

<Serializable>
Public Class CustomWorldTimesClass
    Implements CustomWorldTimes

    ''' <summary>
    ''' These two lists run in parallel: entry k of m_Name belongs with entry k of m_TimeDiff.
    ''' </summary>
    Private m_Name As New List(Of String)
    Private m_TimeDiff As New List(Of Double)

    Public ReadOnly Property Count As Integer Implements ICustomWorldTimes.Count
        Get
            Return m_Name.Count
        End Get
    End Property

    Public Sub GetAt(ByVal Index As Integer, ByRef Name As String, ByRef TimeDiff As Double) Implements ICustomWorldTimes.GetAt
        Name = m_Name(Index)
        TimeDiff = m_TimeDiff(Index)
    End Sub

    Public ReadOnly Property Name(ByVal Index As Integer) As String Implements ICustomWorldTimes.Name
        Get
            Return m_Name(Index)
        End Get
    End Property

    Public ReadOnly Property TimeDiff(ByVal Index As Integer) As Double Implements ICustomWorldTimes.TimeDiff
        Get
            Return m_TimeDiff(Index)
        End Get
    End Property

    ''' <summary>
    ''' Not part of ICustomWorldTimes, so only code holding the class can fill the table. Duplicate
    ''' names are accepted.
    ''' </summary>
    Public Sub Add(ByVal Name As String, ByVal TimeDiff As Double)
        m_Name.Add(Name)
        m_TimeDiff.Add(TimeDiff)
    End Sub
End Class
