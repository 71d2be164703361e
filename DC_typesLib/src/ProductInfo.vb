''' <summary>What one model offers: compartments, modes, gases, limits and the sampling intervals (seconds) of each mode.</summary>
Public Interface IProductInfo
    ReadOnly Property Compartment As Short
    ''' <summary>Bit mask: 1 dive, 2 gauge, 4 free.</summary>
    ReadOnly Property mode As Integer
    ReadOnly Property Name As String
    ReadOnly Property MIXMode As Integer
    ReadOnly Property MaxDiveNumPerDate As Integer
    ReadOnly Property SfLimit As Short
    ReadOnly Property SamplingForDive(ByVal Index As Integer) As Short
    ReadOnly Property SamplingForDiveCount As Integer
    ReadOnly Property SamplingForGuage(ByVal Index As Integer) As Short
    ReadOnly Property SamplingForFreeCount As Integer
    ReadOnly Property SamplingForGuageCount As Integer
    ReadOnly Property SamplingForFree(ByVal Index As Integer) As Short
    ReadOnly Property DCVersion As Integer
End Interface

''' <summary>
''' The CoClass attribute lets code write New ProductInfo and get a ProductInfoClass instance, the
''' same pattern the Product interface uses with ProductClass.
''' </summary>
<ComImport, Guid("B81599EF-717D-4013-80D0-8D10D6D6E389"), CoClass(GetType(ProductInfoClass))>
Public Interface ProductInfo
    Inherits IProductInfo
End Interface

<Serializable>
Public Class ProductInfoClass
    Implements ProductInfo

    ''' <summary>
    ''' Each list holds the sampling intervals for one mode (dive, gauge, free) in the order they
    ''' were added; only the matching Add method fills a list, and the interface exposes each list
    ''' only through its indexer and count.
    ''' </summary>
    Private m_Dive As New List(Of Short)
    Private m_Guage As New List(Of Short)
    Private m_Free As New List(Of Short)

    Public Property Compartment As Short Implements IProductInfo.Compartment
    Public Property mode As Integer Implements IProductInfo.mode
    ''' <summary>
    ''' Starts as an empty string, so an entry added without a name still gives
    ''' ProductClass.GetProductList a string rather than Nothing.
    ''' </summary>
    Public Property Name As String = "" Implements IProductInfo.Name
    Public Property MIXMode As Integer Implements IProductInfo.MIXMode
    Public Property MaxDiveNumPerDate As Integer Implements IProductInfo.MaxDiveNumPerDate
    Public Property SfLimit As Short Implements IProductInfo.SfLimit
    Public Property DCVersion As Integer Implements IProductInfo.DCVersion

    Public ReadOnly Property SamplingForDive(ByVal Index As Integer) As Short Implements IProductInfo.SamplingForDive
        Get
            ' Valid indexes run from 0 to SamplingForDiveCount minus 1; with two intervals stored,
            ' index 2 makes the List throw ArgumentOutOfRangeException. The gauge and free
            ' indexers behave the same with their own counts.
            Return m_Dive(Index)
        End Get
    End Property

    Public ReadOnly Property SamplingForDiveCount As Integer Implements IProductInfo.SamplingForDiveCount
        Get
            Return m_Dive.Count
        End Get
    End Property

    Public ReadOnly Property SamplingForGuage(ByVal Index As Integer) As Short Implements IProductInfo.SamplingForGuage
        Get
            Return m_Guage(Index)
        End Get
    End Property

    Public ReadOnly Property SamplingForGuageCount As Integer Implements IProductInfo.SamplingForGuageCount
        Get
            Return m_Guage.Count
        End Get
    End Property

    Public ReadOnly Property SamplingForFree(ByVal Index As Integer) As Short Implements IProductInfo.SamplingForFree
        Get
            Return m_Free(Index)
        End Get
    End Property

    Public ReadOnly Property SamplingForFreeCount As Integer Implements IProductInfo.SamplingForFreeCount
        Get
            Return m_Free.Count
        End Get
    End Property

    ''' <summary>
    ''' Appends to the end, so index 0 is the first interval added. Duplicates are kept and the
    ''' value is stored as given.
    ''' </summary>
    Public Sub AddSamplingForDive(ByVal Seconds As Short)
        m_Dive.Add(Seconds)
    End Sub

    Public Sub AddSamplingForGuage(ByVal Seconds As Short)
        m_Guage.Add(Seconds)
    End Sub

    Public Sub AddSamplingForFree(ByVal Seconds As Short)
        m_Free.Add(Seconds)
    End Sub
End Class
