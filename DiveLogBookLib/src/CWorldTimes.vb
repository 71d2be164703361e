' Wraps a DC_typesLib world-times COM object, a list of entries that each have a name and an
' integer time difference. Entries can be read together through GetAt or separately through the
' indexed Name and TimeDiff properties, and Count gives the size.
Imports System.Runtime.InteropServices
Public Class CWorldTimes
	Inherits CDC

	Public Sub New()
		Try
			dcObj = New DC_typesLib.WorldTimesClass()
		Catch ex As COMException
			raise("IWorldTimes_New", ex)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal IWorldTimes As DC_typesLib.WorldTimes)
		Try
			dcObj = IWorldTimes
		Catch ex As COMException
			raise("IWorldTimes_New", ex)
		Finally
		End Try
	End Sub

	Public ReadOnly Property IObj() As DC_typesLib.IWorldTimes
		Get
			Return DirectCast(dcObj, DC_typesLib.IWorldTimes)
		End Get
	End Property

	Public ReadOnly Property Count() As Integer
		Get
			Dim retVal As Integer = 0
			If Not (dcObj Is Nothing) Then
				Try
					retVal = IObj.Count
				Catch ex As COMException
					raise("IWorldTimes_Count", ex)
				Finally
				End Try
			End If
			Return retVal
		End Get
	End Property

	''' <summary>
	''' Returns True only when the COM call finishes without a COMException; Name and TimeDiff
	''' receive the values ByRef. With no COM object it returns False and leaves both arguments as
	''' they were passed in.
	''' </summary>
	Public Function GetAt(ByVal Index As Integer, ByRef Name As String, ByRef TimeDiff As Integer) As Boolean
		Dim retVal As Boolean = False
		If Not (dcObj Is Nothing) Then
			Try
				IObj.GetAt(Index, Name, TimeDiff)
				retVal = True
			Catch ex As COMException
				raise("IWorldTimes_GetAt", ex)
			Finally
			End Try
		End If
		Return retVal
	End Function

	Public ReadOnly Property Name(ByVal Index As Integer) As String
		Get
			Dim retVal As String = ""
			If Not (dcObj Is Nothing) Then
				Try
					retVal = IObj.Name(Index)
				Catch ex As COMException
					raise("IWorldTimes_Name", ex)
				Finally
				End Try
			End If
			Return retVal
		End Get
	End Property

	Public ReadOnly Property TimeDiff(ByVal Index As Integer) As Integer
		Get
			' Returns 0 when no COM object is held, which cannot be told apart from a stored
			' difference of 0.
			Dim retVal As Integer = 0
			If Not (dcObj Is Nothing) Then
				Try
					retVal = IObj.TimeDiff(Index)
				Catch ex As COMException
					raise("IWorldTimes_TimeDiff", ex)
				Finally
				End Try
			End If
			Return retVal
		End Get
	End Property

End Class
