' Wraps a DC_typesLib connected-device COM object, held in the inherited dcObj, and exposes its
' Name. Any COMException is passed to raise with a tag naming the member.
Imports System.Runtime.InteropServices
Public Class CConnectedDevInfo
	Inherits CDC

	Public Sub New()
		Try
			dcObj = New DC_typesLib.ConnectedDevInfoClass()
		Catch ex As COMException
			raise("IConnectedDevInfo_New", ex)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal ICDevInfo As DC_typesLib.ConnectedDevInfo)
		Try
			dcObj = ICDevInfo
		Catch ex As COMException
			raise("IConnectedDevInfo_New", ex)
		Finally
		End Try
	End Sub

	Public ReadOnly Property IObj() As DC_typesLib.IConnectedDevInfo
		Get
			Return DirectCast(dcObj, DC_typesLib.IConnectedDevInfo)
		End Get
	End Property

	Public ReadOnly Property Name() As String
		Get
			' Starts as an empty string, so a wrapper holding no COM object yields "" rather than
			' Nothing.
			Dim retVal As String = ""
			If Not (dcObj Is Nothing) Then
				Try
					retVal = IObj.Name
				Catch ex As COMException
					raise("IConnectedDevInfo_Name", ex)
				Finally
				End Try
			End If
			Return retVal
		End Get
	End Property

End Class
