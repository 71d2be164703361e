' Wraps a DC_typesLib tissue COM object, held in the inherited dcObj, and reads its count and
' indexed integer values through the ITissue interface. Both readers return 0 when no object is
' held or the COM call throws, and pass the exception to raise.
Imports System.Runtime.InteropServices

Public Class CTissue
    Inherits CDC
    Public Sub New()
        Try
            dcObj = New DC_typesLib.Tissue
        Catch ex As COMException
            raise("ITissue_New", ex)
            Exit Sub
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Wraps an existing tissue object; passing Nothing leaves dcObj empty, so Count and Data then
    ''' return 0.
    ''' </summary>
    Public Sub New(ByVal ITissue As DC_typesLib.Tissue)
        Try
            dcObj = ITissue
        Catch ex As COMException
            raise("ITissue_New", ex)
            Exit Sub
        Finally
        End Try
    End Sub

    Public ReadOnly Property IObj() As DC_typesLib.ITissue
        Get
            Return CType(dcObj, DC_typesLib.ITissue)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = 0
            If dcObj Is Nothing Then Exit Property
            Try
                Count = IObj.Count
            Catch ex As COMException
                raise("ITissue_Count", ex)
            Finally
            End Try
        End Get
    End Property

    ''' <summary>
    ''' As the default property, an instance is indexed directly, as objTissue(i); checking the
    ''' index is left to the COM object.
    ''' </summary>
    Default Public ReadOnly Property Data(ByVal Index As Integer) As Integer
        Get
            Data = 0
            If dcObj Is Nothing Then Exit Property
            Try
                Data = IObj.Data(Index)
            Catch ex As COMException
                raise("ITissue_Data", ex)
            Finally
            End Try
        End Get
    End Property
End Class
