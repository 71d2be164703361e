' Wraps a DC_typesLib.ProductInfo model entry held in the inherited dcObj and exposes its settings
' as read-only properties. Every property follows one pattern: it returns the type's default (0 or
' "") when dcObj is Nothing; otherwise it reads the value through IObj and, on failure, passes the
' exception to raise with a tag and returns the default. The sampling values come as three indexed
' lists, each with a separate count property. CProduct builds these wrappers from catalogue
' entries, while the parameterless constructor creates a fresh entry.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices.Marshal

Public Class CProductInfo
    Inherits CDC

    Public Sub New()
        MyBase.New()
        Try
            ' Creates a new DC_typesLib.ProductInfo object for this wrapper, instead of wrapping
            ' one taken from a catalogue.
            dcObj = New DC_typesLib.ProductInfo
        Catch er As System.Runtime.InteropServices.COMException
            raise("IProductInfo_New", er)
        Finally
        End Try
    End Sub
    Public Sub New(ByVal IProductInfo As DC_typesLib.ProductInfo)
        MyBase.New()
        Try
            ' CProduct uses this to wrap a catalogue entry; passing Nothing makes every property
            ' return its default.
            dcObj = IProductInfo
        Catch er As System.Runtime.InteropServices.COMException
            raise("IProductInfo_New", er)
        Finally
        End Try
    End Sub

    Public ReadOnly Property IObj() As DC_typesLib.IProductInfo
        Get
            ' dcObj viewed as IProductInfo; every property reads through it.
            Return dcObj
        End Get
    End Property

    Public ReadOnly Property Compartment() As Short
        Get
            ' Left unassigned on this path, the Short result is 0.
            If dcObj Is Nothing Then Exit Property
            Try
                Compartment = IObj.Compartment
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_Compartment", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property
    Public ReadOnly Property mode() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                mode = IObj.mode
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_mode", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property
    Public ReadOnly Property Name() As String
        Get
            ' Assigned first, so a missing object or a failed read gives "" and not Nothing.
            Name = ""
            If dcObj Is Nothing Then Exit Property
            Try
                Name = IObj.Name
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_Name", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property
    Public ReadOnly Property MixMode() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                MixMode = IObj.MIXMode
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_MixMode", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    ' 131208 add
    Public ReadOnly Property MaxDiveNumPerDate() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                ' Returns 0 when no object is wrapped or when the read fails with a COMException.
                MaxDiveNumPerDate = IObj.MaxDiveNumPerDate
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_DCVersion", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public ReadOnly Property SfLimit() As Short
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                SfLimit = IObj.SfLimit
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_SfLimit", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public ReadOnly Property SamplingForDive(ByVal n As Integer) As Short
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                ' n is passed on unchanged, with no bounds check here, so the wrapped object
                ' decides which indices are valid; SamplingForDiveCount is read separately.
                SamplingForDive = IObj.SamplingForDive(n)
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_SamplingForDive", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public ReadOnly Property SamplingForDiveCount() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                SamplingForDiveCount = IObj.SamplingForDiveCount
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_SamplingForDiveCount", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public ReadOnly Property SamplingForGuage(ByVal n As Integer) As Short
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                ' As with SamplingForDive, n reaches the wrapped object unchecked.
                SamplingForGuage = IObj.SamplingForGuage(n)
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_SamplingForGuage", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public ReadOnly Property SamplingForFreeCount() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                SamplingForFreeCount = IObj.SamplingForFreeCount
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_SamplingForFreeCount", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public ReadOnly Property SamplingForGuageCount() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                SamplingForGuageCount = IObj.SamplingForGuageCount
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_SamplingForGuageCount", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public ReadOnly Property SamplingForFree(ByVal n As Integer) As Short
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                ' As with SamplingForDive, n reaches the wrapped object unchecked.
                SamplingForFree = IObj.SamplingForFree(n)
            Catch er As System.Runtime.InteropServices.COMException
                raise("IProductInfo_SamplingForFree", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property

    Public ReadOnly Property DCVersion() As Integer
        Get
            If dcObj Is Nothing Then Exit Property
            Try
                DCVersion = IObj.DCVersion
            Catch er As Exception
                raise("IProductInfo_DCVersione", er)
                Exit Property
            Finally
            End Try
        End Get
    End Property


End Class
