''' <summary>The registration lists offered in the log details, one per kind.</summary>
Public Interface IRegistrationList
    ReadOnly Property KindCount As Integer
    ReadOnly Property KindData(ByVal Index As Integer) As RegistrationData
    ReadOnly Property Visible(ByVal Index As Integer) As Boolean
    ReadOnly Property [Type](ByVal Index As Integer) As String
    Sub AddItem(ByVal KindIndex As Integer, ByVal Name As String)
    Sub ChangeItem(ByVal KindIndex As Integer, ByVal Index As Integer, ByVal NewName As String)
    Sub DeleteItem(ByVal KindIndex As Integer, ByVal Index As Integer)
End Interface

<ComImport, Guid("C42D5C3C-8FEE-445B-8CC3-936C8323566F"), CoClass(GetType(RegistrationListClass))>
Public Interface RegistrationList
    Inherits IRegistrationList
End Interface

<Serializable>
Public Class RegistrationListClass
    Implements RegistrationList

    ' The kinds in the order the registration tree shows them (the gear sets go second).
    Private Shared ReadOnly s_Kinds As String(,) = {
        {"GLF", "Guide"}, {"CLF", "Condition"}, {"SLF", "Site"}, {"BLF", "Buddy"}, {"PLF", "Place"},
        {"WLF", "Weather"}, {"VLF", "Visibility"}, {"SUF", "Suit"}, {"TLF", "Tank"}}

    ''' <summary>
    ''' Holds one RegistrationDataClass per kind, in the order of s_Kinds. A kind's position here is
    ''' the KindIndex that AddItem, ChangeItem and DeleteItem take, and nothing adds or removes
    ''' kinds after construction.
    ''' </summary>
    Private m_Kinds As New List(Of RegistrationDataClass)

    ''' <summary>A new list holds every kind, with no entries.</summary>
    Public Sub New()
        ' GetLength(0) is the number of rows in the two-column table, which is nine. A new list
        ' therefore has KindCount 9, with index 0 holding the GLF kind and index 8 the TLF kind.
        For i As Integer = 0 To s_Kinds.GetLength(0) - 1
            ' Column 0 of each row gives the kind code stored in Type, and column 1 gives the
            ' display name stored in KindName.
            m_Kinds.Add(New RegistrationDataClass With {.Type = s_Kinds(i, 0), .KindName = s_Kinds(i, 1)})
        Next
    End Sub

    Public ReadOnly Property KindCount As Integer Implements IRegistrationList.KindCount
        Get
            Return m_Kinds.Count
        End Get
    End Property

    Public ReadOnly Property KindData(ByVal Index As Integer) As RegistrationData Implements IRegistrationList.KindData
        Get
            ' Returns the kind object that this list holds, so entries added through it also
            ' appear in this list.
            Return m_Kinds(Index)
        End Get
    End Property

    Public ReadOnly Property Visible(ByVal Index As Integer) As Boolean Implements IRegistrationList.Visible
        Get
            Return m_Kinds(Index).Visible
        End Get
    End Property

    Public ReadOnly Property [Type](ByVal Index As Integer) As String Implements IRegistrationList.Type
        Get
            Return m_Kinds(Index).Type
        End Get
    End Property

    ''' <summary>
    ''' Appends to the chosen kind. If KindIndex is out of range, the list throws before anything
    ''' changes.
    ''' </summary>
    Public Sub AddItem(ByVal KindIndex As Integer, ByVal Name As String) Implements IRegistrationList.AddItem
        m_Kinds(KindIndex).Add(Name)
    End Sub

    Public Sub ChangeItem(ByVal KindIndex As Integer, ByVal Index As Integer, ByVal NewName As String) Implements IRegistrationList.ChangeItem
        m_Kinds(KindIndex).Item(Index) = NewName
    End Sub

    Public Sub DeleteItem(ByVal KindIndex As Integer, ByVal Index As Integer) Implements IRegistrationList.DeleteItem
        ' Index counts within that kind only. After a delete, the entries behind it move down by
        ' one, so any indices a caller still holds for that kind shift.
        m_Kinds(KindIndex).RemoveAt(Index)
    End Sub
End Class
