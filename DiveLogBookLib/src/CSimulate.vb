' Wraps a DC_dataLib Simulate COM object whose entries are listed by index and are opened,
' created, deleted and cleared, with opened or created entries returned as CSimulationList
' objects. A CSimulationList from NewData or Open can be written back with Save or Update, which
' pass its IObj to the COM object. Open, Delete, Clear and NewData first clear any stored
' exception. Open can store a failure in lastException instead of raising, and
' ErrCodeToLocalizeKey maps the unsupported-model code to a message key.
Imports System.Runtime.InteropServices

Public Class CSimulate
	Inherits CDC

	Private Const ERR_DC_NOT_SUPPORT_MODEL = -134
	''' <summary>
	''' Only -134 maps to a key; other codes give "".
	''' </summary>
	Public Overrides Function ErrCodeToLocalizeKey(errcode As Integer) As String
		Dim Key As String = ""
		Select Case errcode
			Case ERR_DC_NOT_SUPPORT_MODEL
				Key = "ID_MSG_NO_PLUGIN"
			Case Else
				Key = ""
		End Select
		Return Key
	End Function


	Public Sub New()
		Try
			dcObj = New DC_dataLib.SimulateClass()
		Catch ex As COMException
			raise("ISimulate_New", ex)
		Finally
		End Try
	End Sub

	Public Sub New(ByVal objSimulate As DC_dataLib.Simulate)
		Try
			dcObj = objSimulate
		Catch ex As COMException
			raise("ISimulate_New", ex)
		Finally
		End Try
	End Sub

	Public ReadOnly Property IObj() As DC_dataLib.ISimulate
		Get
			Return DirectCast(dcObj, DC_dataLib.ISimulate)
		End Get
	End Property

	Public ReadOnly Property ItemCount() As Integer
		Get
			Dim retVal As Integer
			' Without a COM object the count stays 0.
			If Not (dcObj Is Nothing) Then
				Try
					retVal = IObj.ItemCount
				Catch ex As COMException
					raise("ISimulate_ItemCount", ex)
				Finally
				End Try
			End If
			Return retVal
		End Get
	End Property

	Public ReadOnly Property Name(ByVal n As Integer) As String
		Get
			Dim retVal As String = ""
			If Not (dcObj Is Nothing) Then
				Try
					retVal = IObj.Name(n)
				Catch ex As COMException
					raise("ISimulate_Name", ex)
				Finally
				End Try
			End If
			Return retVal
		End Get
	End Property

    Public ReadOnly Property FileName(ByVal n As Integer) As String
        Get
            Dim retVal As String = ""
            If Not (dcObj Is Nothing) Then
                Try
                    retVal = IObj.FileName(n)
                Catch ex As COMException
                    raise("ISimulate_FileName", ex)
                Finally
                End Try
            End If
            Return retVal
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing on any failure. With bDispErr False, every COMException is stored in
    ''' lastException for the caller to inspect instead of being raised, not just one code as in
    ''' CGarbage.Restore.
    ''' </summary>
    Public Function Open(ByVal nIdx As Integer, Optional ByVal bDispErr As Boolean = True) As CSimulationList
        Dim retVal As CSimulationList = Nothing
        If Not (dcObj Is Nothing) Then
            Try
                If (Not (lastException Is Nothing)) Then
                    ClearLastException()
                End If
                retVal = New CSimulationList(IObj.Open(nIdx))
            Catch ex As COMException
                If bDispErr = True Then
                    raise("ISimulate_Open", ex)
                Else
                    lastException = ex
                End If
            Finally
            End Try
        End If
        Return retVal
    End Function

	''' <summary>
	''' Declared without a return type, so it returns Object; the result is 0 every time, even after
	''' a failure.
	''' </summary>
	Public Function Delete(ByVal lIndex As Integer)
		If Not (dcObj Is Nothing) Then
			Try
				If (Not (lastException Is Nothing)) Then
					ClearLastException()
				End If
				IObj.Delete(lIndex)
			Catch ex As COMException
				raise("ISimulate_Delete", ex)
			Finally
			End Try
		End If
		Return 0
	End Function

    ''' <summary>
    ''' Same shape as Delete: an Object result that is always 0.
    ''' </summary>
    Public Function Clear()
		If (Not (dcObj Is Nothing)) Then
			Try
				If (Not (lastException Is Nothing)) Then
					ClearLastException()
				End If
				IObj.Clear()
			Catch ex As COMException
				raise("ISimulate_Clear", ex)
			Finally
			End Try
		End If
		Return 0
	End Function

	Public Function NewData(ByVal Name As String, ByVal ModelName As String) As CSimulationList
		Dim objSimulationList As CSimulationList = Nothing

		If (Not (dcObj Is Nothing)) Then
			Try
				If (Not (lastException Is Nothing)) Then
					ClearLastException()
				End If
				' Name and ModelName must not be Nothing. ToString on Nothing throws
				' NullReferenceException, which the COMException handler does not catch.
				objSimulationList = New CSimulationList(IObj.NewData(Name.ToString(), ModelName.ToString()))
			Catch ex As COMException
				raise("ISimulate_NewData", ex)
			Finally
			End Try
		End If
		Return objSimulationList
	End Function

    Public Sub Save(ByVal objSimList As CSimulationList)
        If (Not (dcObj Is Nothing)) Then
            Try
                ' objSimList must not be Nothing, because the resulting NullReferenceException is
                ' not caught by the COMException handler. Save and Update also leave lastException
                ' as it is.
                IObj.Save(objSimList.IObj)
            Catch ex As COMException
                raise("ISimulate_Save", ex)
            Finally
            End Try
        End If
    End Sub

    Public Sub Update(ByVal index As Integer, ByVal objSimList As CSimulationList)
        If (Not (dcObj Is Nothing)) Then
            Try
                ' index is passed through together with objSimList's interface; as in Save,
                ' objSimList must not be Nothing.
                IObj.Update(index, objSimList.IObj)
            Catch ex As COMException
                raise("ISimulate_Update", ex)
            Finally
            End Try
        End If
    End Sub

End Class
