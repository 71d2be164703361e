''' <summary>The registered entries of one kind (guides, sites, buddies...).</summary>
Public Interface IRegistrationData
    ReadOnly Property KindName As String
    ReadOnly Property Count As Integer
    Property Item(ByVal Index As Integer) As String
End Interface

<ComImport, Guid("41933B15-C01B-4EF4-8C25-18123AA7DA20"), CoClass(GetType(RegistrationDataClass))>
Public Interface RegistrationData
    Inherits IRegistrationData
End Interface

<Serializable>
Public Class RegistrationDataClass
    Implements RegistrationData

    ''' <summary>
    ''' The entries are kept in insertion order. Item, Add and RemoveAt all work on positions in
    ''' this list, so removing an entry moves every later entry down by one.
    ''' </summary>
    Private m_Items As New List(Of String)

    Public Property KindName As String = "" Implements IRegistrationData.KindName
    ''' <summary>The kind code (GLF, CLF, ...).</summary>
    Public Property [Type] As String = ""
    ''' <summary>
    ''' Visible starts as True. It is not part of the interface, and RegistrationListClass reports
    ''' it by kind index.
    ''' </summary>
    Public Property Visible As Boolean = True

    Public ReadOnly Property Count As Integer Implements IRegistrationData.Count
        Get
            Return m_Items.Count
        End Get
    End Property

    Public Property Item(ByVal Index As Integer) As String Implements IRegistrationData.Item
        Get
            Return m_Items(Index)
        End Get
        Set(ByVal Value As String)
            ' Setting an entry only replaces one that already exists. An Index equal to Count
            ' throws instead of appending, so use Add to grow the list.
            m_Items(Index) = Value
        End Set
    End Property

    Public Sub Add(ByVal Name As String)
        m_Items.Add(Name)
    End Sub

    ''' <summary>
    ''' RemoveAt is Friend, so code outside the library removes entries through
    ''' RegistrationListClass.DeleteItem.
    ''' </summary>
    Friend Sub RemoveAt(ByVal Index As Integer)
        m_Items.RemoveAt(Index)
    End Sub
End Class
