' Wraps a DC_dataLib Garbage COM object, hands out its items as CLogInfo wrappers, and passes
' Clear, Delete and Restore through by index. Every member except ItemCount first clears any
' stored exception, so lastException reflects only the latest call. Restore can keep the
' duplicate-log error quietly in lastException, and ErrCodeToLocalizeKey maps that code to a
' message key.
Imports System.Runtime.InteropServices

Public Class CGarbage
    Inherits CDC

    Private Const ERR_DC_LOGDATA_DUPLICATE = -132

	''' <summary>
	''' Only -132 has a key; every other code gives "".
	''' </summary>
	Public Overrides Function ErrCodeToLocalizeKey(errcode As Integer) As String
		Dim Key As String = ""
		Select Case errcode
			Case ERR_DC_LOGDATA_DUPLICATE
				Key = "ID_MSG_LOGDATA_DUPLICATE"
			Case Else
				Key = ""
		End Select
		Return Key
	End Function

	Public Sub New()
		Try
			dcObj = New DC_dataLib.GarbageClass()
		Catch ex As COMException
			raise("IGarbage_New", ex)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal IGarbage As DC_dataLib.Garbage)
		Try
			dcObj = IGarbage
		Catch ex As COMException
			raise("IGarbage_New", ex)
		Finally
		End Try
	End Sub


	Public ReadOnly Property IObj() As DC_dataLib.IGarbage
		Get
			Return DirectCast(dcObj, DC_dataLib.IGarbage)
		End Get
	End Property

	Public ReadOnly Property ItemCount() As Integer
		Get
			Dim retVal As Integer
			If Not (dcObj Is Nothing) Then
				Try
                    retVal = IObj.ItemCount
				Catch ex As COMException
					raise("IGarbage_ItemCount", ex)
				Finally
				End Try
			End If
			Return retVal
		End Get
	End Property

	Default Public ReadOnly Property Item(ByVal nIdx As UInt32) As CLogInfo
		Get
			Dim retVal As CLogInfo = Nothing

			If Not (dcObj Is Nothing) Then
				Try
					If (Not (lastException Is Nothing)) Then
						ClearLastException()
					End If
                    retVal = New CLogInfo(IObj.Item(nIdx))
				Catch ex As COMException
					raise("IGarbage_Item", ex)
				Finally
				End Try
			Else
				' With no COM object, raise is still called, but without an exception.
				raise("IGarbage_Item")
			End If
			Return retVal
		End Get
	End Property

	Public Sub Clear()
		If (Not (dcObj Is Nothing)) Then
			Try
				If (Not (lastException Is Nothing)) Then
					ClearLastException()
				End If
				IObj.Clear()
			Catch ex As COMException
				raise("IGarbage_Clear", ex)
			Finally
			End Try
		End If
	End Sub

    Public Sub Delete(ByVal nIndex As UInt32)
		If (Not (dcObj Is Nothing)) Then
			Try
				If (Not (lastException Is Nothing)) Then
					ClearLastException()
				End If
                IObj.Delete(nIndex)
			Catch ex As COMException
				raise("IGarbage_Delete", ex)
			Finally
			End Try
		End If
	End Sub

	''' <summary>
	''' Returns the COM result, or -1 on a COMException or when no COM object is held.
	''' </summary>
	Public Function Restore(ByVal nIndex As UInt32, Optional bDispErr As Boolean = True) As Integer
		Dim retVal As Integer = -1

		If (Not (dcObj Is Nothing)) Then
			Try
				If (Not (lastException Is Nothing)) Then
					ClearLastException()
				End If
				retVal = IObj.Restore(nIndex)
			Catch ex As COMException
				retVal = -1
				If bDispErr = True Then
					raise("IGarbage_Restore", ex)
				Else
					' With bDispErr False, only ErrorCode -132 is kept quietly: Restore returns -1
					' and lastException holds the exception for the caller to check. Any other
					' code still goes to raise.
					If ERR_DC_LOGDATA_DUPLICATE = ex.ErrorCode Then
						lastException = ex
					Else
						raise("IGarbage_Restore", ex)
					End If
				End If
			Finally
			End Try
		End If

		Return retVal
	End Function
End Class
