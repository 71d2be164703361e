''' <summary>A model the device library can talk to.</summary>
Public Interface IModelInfo
    ReadOnly Property CommMethod As String
    ReadOnly Property Name As String
End Interface

<ComImport, Guid("10C85039-FC9B-4B66-BD8C-40272B823A22"), CoClass(GetType(ModelInfoClass))>
Public Interface ModelInfo
    Inherits IModelInfo
End Interface

<Serializable>
Public Class ModelInfoClass
    Implements ModelInfo

    Public Property CommMethod As String = "" Implements IModelInfo.CommMethod
    ''' <summary>Public, because the screens read it late-bound.</summary>
    Public Property Name As String = "" Implements IModelInfo.Name
End Class
