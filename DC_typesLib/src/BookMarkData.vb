''' <summary>The bookmark of one profile sample: an image, a text or a URL.</summary>
Public Interface IBookMarkData
    ''' <summary>
    ''' Direction, ProfileTimeOffset and Depth are read-only through the interface, but the class
    ''' lets code holding it set them.
    ''' </summary>
    ReadOnly Property Direction As Integer
    ReadOnly Property ProfileTimeOffset As Integer
    ReadOnly Property Depth As Double
    Property ImageFile As String
    Property Text As String
    Property Url As String
End Interface

''' <summary>
''' CoClass makes New BookMarkData() create a BookMarkDataClass.
''' </summary>
<ComImport, Guid("8203B211-6F88-49EE-93B4-1AA97027DD83"), CoClass(GetType(BookMarkDataClass))>
Public Interface BookMarkData
    Inherits IBookMarkData
End Interface

<Serializable>
Public Class BookMarkDataClass
    Implements BookMarkData

    Public Property Direction As Integer Implements IBookMarkData.Direction
    Public Property ProfileTimeOffset As Integer Implements IBookMarkData.ProfileTimeOffset
    Public Property Depth As Double Implements IBookMarkData.Depth
    ''' <summary>
    ''' The three strings start as "" rather than Nothing, so readers can use them without a null
    ''' check unless Nothing is assigned.
    ''' </summary>
    Public Property ImageFile As String = "" Implements IBookMarkData.ImageFile
    Public Property Text As String = "" Implements IBookMarkData.Text
    Public Property Url As String = "" Implements IBookMarkData.Url
End Class
