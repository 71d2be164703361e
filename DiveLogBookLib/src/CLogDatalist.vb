' Wraps a DC_typesLib log-data list COM object, giving its count and handing out items as CLogData
' wrappers. COM failures go to raise with a tag naming the member.
Imports System.Runtime.InteropServices
Public Class CLogDatalist
	Inherits CDC


	Public Sub New()
		Try
			dcObj = New DC_typesLib.LogDataListClass()
		Catch ex As COMException
			raise("ILogDataList_New", ex)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal ILogDataList As DC_typesLib.LogDataList)
		Try
			dcObj = ILogDataList
		Catch ex As COMException
			raise("ILogDataList_New", ex)
		Finally
		End Try
	End Sub

	Public ReadOnly Property IObj() As DC_typesLib.ILogDataList
		Get
			Return DirectCast(dcObj, DC_typesLib.ILogDataList)
		End Get
	End Property

	Public Function Count() As UInt32
		' Left at its default, so Count returns 0 when no COM object is held.
		Dim retVal As UInt32

		If Not (dcObj Is Nothing) Then
			Try
				retVal = IObj.Count
			Catch ex As COMException
				raise("ILogDataList_Count", ex)
			End Try
		End If
		Return retVal
	End Function

	Public Function Item(ByVal Index As Integer) As CLogData
		' Unlike CGarbage.Item, a missing COM object returns Nothing without calling raise. Each
		' successful call builds a new CLogData wrapper.
		Dim retVal As CLogData = Nothing

		If Not (dcObj Is Nothing) Then
			Try
				retVal = New CLogData(IObj.Item(Index))
			Catch ex As COMException
				raise("ILogDataList_Item", ex)
			Finally
			End Try
		End If

		Return retVal
	End Function


End Class
