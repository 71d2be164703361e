''' <summary>Per-compartment tissue values at one point of a dive.</summary>
Public Interface ITissue
    ReadOnly Property Count As Integer
    ReadOnly Property Data(ByVal Index As Integer) As Integer
End Interface

<ComImport, Guid("BD0B0474-069C-460C-9FE7-44331BE63427"), CoClass(GetType(TissueClass))>
Public Interface Tissue
    Inherits ITissue
End Interface

<Serializable>
Public Class TissueClass
    Implements Tissue

    ''' <summary>
    ''' Values are kept in the order Add was called, so Data(i) returns the i-th value added and
    ''' Count says how many there are.
    ''' </summary>
    Private m_Data As New List(Of Integer)

    Public ReadOnly Property Count As Integer Implements ITissue.Count
        Get
            Return m_Data.Count
        End Get
    End Property

    Public ReadOnly Property Data(ByVal Index As Integer) As Integer Implements ITissue.Data
        Get
            ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the list.
            Return m_Data(Index)
        End Get
    End Property

    ''' <summary>
    ''' Add is not on ITissue, so only code holding a TissueClass can fill it.
    ''' </summary>
    Public Sub Add(ByVal Value As Integer)
        m_Data.Add(Value)
    End Sub
End Class
