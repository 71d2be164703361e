''' <summary>A dive computer found connected.</summary>
Public Interface IConnectedDevInfo
    ''' <summary>
    ''' Read-only through the interface but settable on the class. It defaults to "".
    ''' </summary>
    ReadOnly Property Name As String
End Interface

''' <summary>
''' CoClass makes New ConnectedDevInfo() create a ConnectedDevInfoClass.
''' </summary>
<ComImport, Guid("7DDF6611-D6ED-4517-B408-7D61C8AD0DE8"), CoClass(GetType(ConnectedDevInfoClass))>
Public Interface ConnectedDevInfo
    Inherits IConnectedDevInfo
End Interface

<Serializable>
Public Class ConnectedDevInfoClass
    Implements ConnectedDevInfo

    Public Property Name As String = "" Implements IConnectedDevInfo.Name
End Class
