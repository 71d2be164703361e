' Wraps a DC_typesLib.Product catalogue held in the inherited dcObj. Each member returns a default
' (0, Nothing or "") when dcObj is Nothing; otherwise it forwards through IObj and hands any
' COMException to raise, with a tag naming the member. Catalogue entries come back as CProductInfo
' wrappers.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices.Marshal

Public Class CProduct
    Inherits CDC

    Public Sub New()
        MyBase.New()
        Try
            ' With the CoClass attribute on the Product interface, New here creates a
            ' ProductClass, which starts with an empty catalogue and CurrentProduct "ERR".
            dcObj = New DC_typesLib.Product
        Catch er As System.Runtime.InteropServices.COMException
            raise("IProduct_New", er)
        Finally
        End Try
    End Sub
    Public Sub New(ByVal IProduct As DC_typesLib.Product)
        MyBase.New()
        Try
            ' Passing Nothing leaves dcObj empty, so every member below returns its default.
            dcObj = IProduct
        Catch er As System.Runtime.InteropServices.COMException
            raise("IProduct_New", er)
        Finally
        End Try
    End Sub

    Public ReadOnly Property IObj() As DC_typesLib.IProduct
        Get
            Return dcObj
        End Get
    End Property

    Public ReadOnly Property ProductCount() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                ProductCount = IObj.ProductCount
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProduct_ProductCount", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public ReadOnly Property ProductInfo(ByVal n As Integer) As CProductInfo
        Get
            ProductInfo = Nothing
            If dcObj Is Nothing Then Exit Property
            Try
                If Not lastException Is Nothing Then ClearLastException()
                ' A new CProductInfo wrapper is made on each call. With ProductClass, an index
                ' outside 0 to ProductCount - 1 raises a List range error, which this
                ' COMException-only Catch lets through.
                Return New CProductInfo(IObj.ProductInfo(n))
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProduct_ProductInfo", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public Property CurrentProduct() As String
        Get
            CurrentProduct = ""
            If dcObj Is Nothing Then Exit Property
            Try
                ' Through ProductClass this reads "ERR" until a model is set; the "" above is
                ' returned only when no object is wrapped.
                CurrentProduct = IObj.CurrentProduct
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProduct_get_CurrentProduct", er)
                Exit Property
            Finally
            End Try
        End Get
        Set(ByVal Value As String)
            If dcObj Is Nothing Then Exit Property
            Try
                IObj.CurrentProduct = Value
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProduct_put_CurrentProduct", er)
                Exit Property
            Finally
            End Try
        End Set
    End Property


    Public Function GetProductList(ByVal arModelName As System.Array) As Object
        GetProductList = 0
        If dcObj Is Nothing Then Exit Function
        Try
            If Not lastException Is Nothing Then ClearLastException()
            ' The array passed in only seeds the ByRef argument, and ProductClass replaces it with
            ' a new String array. For example, a catalogue of "A" then "B" returns {"A", "B"} and
            ' leaves arModelName as it was.
            Dim objList As Object = arModelName
            IObj.GetProductList(objList)
            GetProductList = objList
        Catch er As System.Runtime.InteropServices.COMException
            raise("IProduct_GetProductList", er)
            Exit Function
        Finally
        End Try

    End Function

    Public Function GetProductInfo(ByVal strProduct As String, Optional ByVal bDispErr As Boolean = False) As CProductInfo
        GetProductInfo = Nothing
        If dcObj Is Nothing Then Exit Function
        Try
            If Not lastException Is Nothing Then ClearLastException()
            Return New CProductInfo(IObj.GetProductInfo(strProduct.ToString))
        Catch er As System.Runtime.InteropServices.COMException
            If bDispErr Then
                raise("IProduct_GetProductInfo", er)
            Else
                ' ProductClass throws a COMException with code -133 for a name not in the
                ' catalogue. Kept here instead of raised, it stays readable until a later call
                ' clears it, and the result is Nothing.
                lastException = er
            End If
            Exit Function
        Finally
        End Try
    End Function
End Class
