''' <summary>The model catalogue and the current model.</summary>
Public Interface IProduct
    ReadOnly Property ProductCount As Integer
    ReadOnly Property ProductInfo(ByVal Index As Integer) As ProductInfo
    ''' <summary>"ERR" when no model is chosen.</summary>
    Property CurrentProduct As String
    Sub GetProductList(ByRef ProductList As Object)
    Function GetProductInfo(ByVal Name As String) As ProductInfo
End Interface

<ComImport, Guid("A8963185-A8DB-42FC-A596-3C18C3EE4895"), CoClass(GetType(ProductClass))>
Public Interface Product
    Inherits IProduct
End Interface

<Serializable>
Public Class ProductClass
    Implements Product

    ' The code a name with no catalogue entry is reported with (model or plug-in missing).
    Private Const ERR_NO_PLUGIN As Integer = -133

    Private m_Items As New List(Of ProductInfoClass)

    Public ReadOnly Property ProductCount As Integer Implements IProduct.ProductCount
        Get
            Return m_Items.Count
        End Get
    End Property

    Public ReadOnly Property ProductInfo(ByVal Index As Integer) As ProductInfo Implements IProduct.ProductInfo
        Get
            Return m_Items(Index)
        End Get
    End Property

    Public Property CurrentProduct As String = "ERR" Implements IProduct.CurrentProduct

    ''' <summary>Returns the model names in catalogue order as a String array.</summary>
    Public Sub GetProductList(ByRef ProductList As Object) Implements IProduct.GetProductList
        ProductList = m_Items.ConvertAll(Function(p) p.Name).ToArray()
    End Sub

    Public Function GetProductInfo(ByVal Name As String) As ProductInfo Implements IProduct.GetProductInfo
        For Each p As ProductInfoClass In m_Items
            If p.Name = Name Then
                Return p
            End If
        Next
        Throw New COMException("Unknown model: " & Name, ERR_NO_PLUGIN)
    End Function

    Public Sub AddProductInfo(ByVal Item As ProductInfoClass)
        m_Items.Add(Item)
    End Sub
End Class
