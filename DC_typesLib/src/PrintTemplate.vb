''' <summary>The print templates: name, page size, map, HTML file and thumbnail of each.</summary>
Public Interface IPrintTemplate
    ReadOnly Property TemplateCount As Integer
    ReadOnly Property TemplateName(ByVal Index As Integer) As String
    ReadOnly Property Width(ByVal Index As Integer) As Double
    ReadOnly Property Height(ByVal Index As Integer) As Double
    ReadOnly Property MapName(ByVal Index As Integer) As String
    ReadOnly Property TemplateFile(ByVal Index As Integer) As String
    ReadOnly Property ThumbnailFile(ByVal Index As Integer) As String
End Interface

<ComImport, Guid("6CF3B275-A7AB-4B94-AF00-44E09EECC053"), CoClass(GetType(PrintTemplateClass))>
Public Interface PrintTemplate
    Inherits IPrintTemplate
End Interface

<Serializable>
Public Class PrintTemplateClass
    Implements PrintTemplate

    ''' <summary>
    ''' The templates are stored as six parallel lists, one for each attribute, where entry i of
    ''' every list belongs to template i. Only Add appends, and it appends to all six lists, so they
    ''' always have the same length.
    ''' </summary>
    Private m_Name As New List(Of String)
    Private m_Width As New List(Of Double)
    Private m_Height As New List(Of Double)
    Private m_MapName As New List(Of String)
    Private m_TemplateFile As New List(Of String)
    Private m_ThumbnailFile As New List(Of String)

    Public ReadOnly Property TemplateCount As Integer Implements IPrintTemplate.TemplateCount
        Get
            ' The count is read from m_Name alone, which works only because Add keeps all six
            ' lists the same length.
            Return m_Name.Count
        End Get
    End Property

    Public ReadOnly Property TemplateName(ByVal Index As Integer) As String Implements IPrintTemplate.TemplateName
        Get
            ' Each indexed property throws ArgumentOutOfRangeException for an Index outside 0 to
            ' TemplateCount - 1.
            Return m_Name(Index)
        End Get
    End Property

    Public ReadOnly Property Width(ByVal Index As Integer) As Double Implements IPrintTemplate.Width
        Get
            Return m_Width(Index)
        End Get
    End Property

    Public ReadOnly Property Height(ByVal Index As Integer) As Double Implements IPrintTemplate.Height
        Get
            Return m_Height(Index)
        End Get
    End Property

    Public ReadOnly Property MapName(ByVal Index As Integer) As String Implements IPrintTemplate.MapName
        Get
            Return m_MapName(Index)
        End Get
    End Property

    Public ReadOnly Property TemplateFile(ByVal Index As Integer) As String Implements IPrintTemplate.TemplateFile
        Get
            Return m_TemplateFile(Index)
        End Get
    End Property

    Public ReadOnly Property ThumbnailFile(ByVal Index As Integer) As String Implements IPrintTemplate.ThumbnailFile
        Get
            Return m_ThumbnailFile(Index)
        End Get
    End Property

    ''' <summary>
    ''' Adds the new template at the end, so its index is the previous TemplateCount. For example,
    ''' with two templates already stored, the new one is read back with Index 2. Nothing is
    ''' checked, so duplicate names or empty paths are stored exactly as given.
    ''' </summary>
    Public Sub Add(ByVal Name As String, ByVal Width As Double, ByVal Height As Double, ByVal MapName As String, ByVal TemplateFile As String, ByVal ThumbnailFile As String)
        m_Name.Add(Name)
        m_Width.Add(Width)
        m_Height.Add(Height)
        m_MapName.Add(MapName)
        m_TemplateFile.Add(TemplateFile)
        m_ThumbnailFile.Add(ThumbnailFile)
    End Sub
End Class
