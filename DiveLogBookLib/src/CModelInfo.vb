' Wraps a DC_typesLib model-info COM object and exposes its communication method and name as
' strings. Both properties return "" when no COM object is held and send a COMException to raise
' with a tag naming the property. IObj casts the stored object to IModelInfo on each access.
Imports System.Runtime.InteropServices
Public Class CModelInfo
	Inherits CDC

	Public Sub New()
		Try
			dcObj = New DC_typesLib.ModelInfoClass()
		Catch ex As COMException
			raise("IModelInfo_New", ex)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal IMInfo As DC_typesLib.ModelInfo)
		Try
			dcObj = IMInfo
		Catch ex As COMException
			raise("IModelInfo_New", ex)
		Finally
		End Try
	End Sub


	Public ReadOnly Property IObj() As DC_typesLib.IModelInfo
		Get
			Return DirectCast(dcObj, DC_typesLib.IModelInfo)
		End Get
	End Property

	Public ReadOnly Property CommMethod() As String
		Get
			Dim retVal As String = ""
			If Not (dcObj Is Nothing) Then
				Try
					retVal = IObj.CommMethod
				Catch ex As COMException
					raise("IModelInfo_CommMethod", ex)
				Finally
				End Try
			End If
			Return retVal
		End Get
	End Property

	Public ReadOnly Property Name() As String
		Get
			Dim retVal As String = ""
			If Not (dcObj Is Nothing) Then
				Try
					retVal = IObj.Name
				Catch ex As COMException
					raise("IModelInfo_Name", ex)
				Finally
				End Try
			End If
			Return retVal
		End Get
	End Property

End Class
