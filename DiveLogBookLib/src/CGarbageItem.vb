' Wraps a DC_dataLib GarbageItem COM object and exposes its FileName, returning "" when no COM
' object is held. One constructor creates a new COM instance and the other adopts one passed in;
' both store it in the inherited dcObj. IObj casts that object to IGarbageItem on each call.
Imports System.Runtime.InteropServices
Public Class CGarbageItem
    Inherits CDC

    Public Sub New()
        Try
            dcObj = New DC_dataLib.GarbageItemClass()
        Catch ex As COMException
            raise("IGarbageItem_New", ex)
        Finally
        End Try
    End Sub

    Public Sub New(ByVal objGarbageItem As DC_dataLib.GarbageItem)
        Try
            dcObj = objGarbageItem
        Catch ex As COMException
            raise("IGarbageItem_New", ex)
        Finally
        End Try
    End Sub

    Public ReadOnly Property IObj() As DC_dataLib.IGarbageItem
        Get
            Return DirectCast(dcObj, DC_dataLib.IGarbageItem)
        End Get
    End Property


    Public ReadOnly Property FileName() As String
        Get
            Dim retVal As String = ""
            If (Not (dcObj Is Nothing)) Then
                Try
                    retVal = IObj.FileName
                Catch ex As COMException
                    raise("IGarbageItem_FileName", ex)
                Finally
                End Try
            End If
            Return retVal
        End Get
    End Property

End Class
