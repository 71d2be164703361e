' Wraps a DC_typesLib.CustomWorldTimes object, newly made or handed in, in the inherited dcObj and
' reads its list of named time differences. Count, GetAt, Name and TimeDiff check dcObj first and
' give 0, False or an empty string when it is Nothing; a COMException goes to raise with a label
' naming the member.
Imports System.Runtime.InteropServices

Public Class CCustomWorldTimes
    Inherits CDC
    Public Sub New()

        Try
            dcObj = New DC_typesLib.CustomWorldTimes
        Catch ex As COMException
            raise("ICustomWorldTimes_New", ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the object it is given rather than making a new one.
    ''' </summary>
    Public Sub New(ByVal ICustomWorldTimes As DC_typesLib.CustomWorldTimes)
        Try
            dcObj = ICustomWorldTimes
        Catch ex As COMException
            raise("ICustomWorldTimes_New", ex)
        Finally
        End Try
    End Sub

    Public ReadOnly Property IObj() As DC_typesLib.ICustomWorldTimes
        Get
            ' Has no Nothing check of its own, so the readers below test dcObj before they use it.
            Return CType(dcObj, DC_typesLib.ICustomWorldTimes)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = 0
            If dcObj Is Nothing Then Exit Property
            Try
                Count = IObj.Count
            Catch ex As COMException
                raise("ICustomWorldTimes_Count", ex)
            Finally
            End Try
        End Get
    End Property
    Public Function GetAt(ByVal Index As Integer, ByRef Name As String, ByRef TimeDiff As Double) As Boolean
        GetAt = False
        If dcObj Is Nothing Then Exit Function
        Try
            IObj.GetAt(Index, Name, TimeDiff)
            ' Reached only when GetAt raised no COMException, so False means nothing was read.
            GetAt = True
        Catch ex As COMException
            raise("ICustomWorldTimes_GetAt", ex)
        Finally
        End Try
    End Function
    Public ReadOnly Property Name(ByVal Index As Integer) As String
        Get
            Name = ""
            Dim a As String = ""
            If dcObj Is Nothing Then Exit Property
            Try
                a = IObj.Name(Index)
            Catch ex As COMException
                raise("ICustomWorldTimes_Name", ex)
            Finally
            End Try
            ' If the read fails and raise returns, Name is still the empty string.
            Name = a
        End Get
    End Property

    Public ReadOnly Property TimeDiff(ByVal Index As Integer) As Double
        Get
            TimeDiff = 0
            If dcObj Is Nothing Then Exit Property
            Try
                TimeDiff = IObj.TimeDiff(Index)
            Catch ex As COMException
                raise("ICustomWorldTimes_TimeDiff", ex)
            Finally
            End Try
        End Get
    End Property
End Class
