''' <summary>A named gear set: the list of its items.</summary>
Public Interface IGearData
    ''' <summary>
    ''' Name is read-only through the interface, but GearDataClass lets it be set, and
    ''' GearListClass.ChangeItem renames through it.
    ''' </summary>
    ReadOnly Property Name As String
    ReadOnly Property Count As Integer
    ''' <summary>
    ''' The setter replaces an existing entry and never appends; use Append to add one.
    ''' </summary>
    Property Item(ByVal Index As Integer) As String
    Sub RemoveAll()
    Sub Append(ByVal Name As String)
    Sub RemoveAt(ByVal Index As Integer)
End Interface

''' <summary>
''' CoClass makes New GearData() create a GearDataClass.
''' </summary>
<ComImport, Guid("36474A3D-A1A0-465E-9E18-FA1B0AB4153D"), CoClass(GetType(GearDataClass))>
Public Interface GearData
    Inherits IGearData
End Interface

<Serializable>
Public Class GearDataClass
    Implements GearData

    ''' <summary>
    ''' Items keep the order they were appended in. Duplicates and empty strings are accepted.
    ''' </summary>
    Private m_Items As New List(Of String)

    Public Property Name As String = "" Implements IGearData.Name

    Public ReadOnly Property Count As Integer Implements IGearData.Count
        Get
            Return m_Items.Count
        End Get
    End Property

    ''' <summary>
    ''' An index outside 0..Count-1 throws ArgumentOutOfRangeException from the underlying list.
    ''' </summary>
    Public Property Item(ByVal Index As Integer) As String Implements IGearData.Item
        Get
            Return m_Items(Index)
        End Get
        Set(ByVal Value As String)
            m_Items(Index) = Value
        End Set
    End Property

    Public Sub RemoveAll() Implements IGearData.RemoveAll
        m_Items.Clear()
    End Sub

    Public Sub Append(ByVal Name As String) Implements IGearData.Append
        m_Items.Add(Name)
    End Sub

    Public Sub RemoveAt(ByVal Index As Integer) Implements IGearData.RemoveAt
        ' Later items shift down one place, so indexes held by callers past Index now point at the
        ' next item.
        m_Items.RemoveAt(Index)
    End Sub
End Class
