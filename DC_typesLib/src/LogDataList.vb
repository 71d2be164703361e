''' <summary>The logs read from a dive computer.</summary>
Public Interface ILogDataList
    ''' <summary>
    ''' Count is unsigned while Item takes a signed Integer index, so callers convert between the
    ''' two when looping over the logs.
    ''' </summary>
    ReadOnly Property Count As UInteger
    ReadOnly Property Item(ByVal Index As Integer) As LogData
End Interface

<ComImport, Guid("FFC70DAD-6FA7-439C-8086-AACDA92EC4BE"), CoClass(GetType(LogDataListClass))>
Public Interface LogDataList
    Inherits ILogDataList
End Interface

<Serializable>
Public Class LogDataListClass
    Implements LogDataList

    ''' <summary>
    ''' The logs are kept in the order Add appends them, and Item reads them back by their position
    ''' in this list.
    ''' </summary>
    Private m_Items As New List(Of LogDataClass)

    Public ReadOnly Property Count As UInteger Implements ILogDataList.Count
        Get
            Return CUInt(m_Items.Count)
        End Get
    End Property

    Public ReadOnly Property Item(ByVal Index As Integer) As LogData Implements ILogDataList.Item
        Get
            ' An Index outside 0 to Count - 1 makes the list throw ArgumentOutOfRangeException.
            Return m_Items(Index)
        End Get
    End Property

    Public Sub Add(ByVal Item As LogDataClass)
        m_Items.Add(Item)
    End Sub
End Class
