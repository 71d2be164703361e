''' <summary>The registered gear sets.</summary>
Public Interface IGearList
    ''' <summary>
    ''' Counts the gear sets, not the items inside them.
    ''' </summary>
    ReadOnly Property ItemCount As Integer
    ''' <summary>
    ''' Returns the stored GearDataClass itself, so changes made through it change the list.
    ''' </summary>
    ReadOnly Property Item(ByVal Index As Integer) As GearData
    Sub DeleteItem(ByVal Index As Integer)
    Sub ChangeItem(ByVal Index As Integer, ByVal NewName As String)
    Function RegistItem(ByVal Name As String, ByVal Items As Object) As Integer
End Interface

''' <summary>
''' CoClass makes New GearList() create a GearListClass.
''' </summary>
<ComImport, Guid("6DDA9CD6-55CB-4FE7-906F-55017B2DF5E2"), CoClass(GetType(GearListClass))>
Public Interface GearList
    Inherits IGearList
End Interface

<Serializable>
Public Class GearListClass
    Implements GearList

    Private m_Items As New List(Of GearDataClass)

    Public ReadOnly Property ItemCount As Integer Implements IGearList.ItemCount
        Get
            Return m_Items.Count
        End Get
    End Property

    Public ReadOnly Property Item(ByVal Index As Integer) As GearData Implements IGearList.Item
        Get
            Return m_Items(Index)
        End Get
    End Property

    Public Sub DeleteItem(ByVal Index As Integer) Implements IGearList.DeleteItem
        ' Sets after Index move down one place, so an index returned earlier by RegistItem can go
        ' stale.
        m_Items.RemoveAt(Index)
    End Sub

    Public Sub ChangeItem(ByVal Index As Integer, ByVal NewName As String) Implements IGearList.ChangeItem
        ' Renames in place. No check stops two sets from sharing a name.
        m_Items(Index).Name = NewName
    End Sub

    ''' <summary>Adds a gear set named Name holding the strings of the array Items; returns its index.</summary>
    Public Function RegistItem(ByVal Name As String, ByVal Items As Object) As Integer Implements IGearList.RegistItem
        Dim gear As New GearDataClass With {.Name = Name}
        ' Items must be enumerable. Each element goes through CStr, so a numeric element 5 is
        ' stored as "5".
        For Each s As Object In CType(Items, System.Collections.IEnumerable)
            gear.Append(CStr(s))
        Next
        m_Items.Add(gear)
        ' The new set is always last, so its index is Count-1. For example, it is 0 for the first
        ' set registered into an empty list.
        Return m_Items.Count - 1
    End Function
End Class
