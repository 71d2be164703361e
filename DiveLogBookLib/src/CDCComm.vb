' Wraps a COM device object from DC_commLib so the rest of the library can open a connected dive
' computer, read its logs, device info, world times and cache state, and write settings back. The
' constructor creates the COM object into the inherited dcObj, and every member first checks that
' dcObj exists, so a failed construction makes later calls return defaults. Each call clears the
' inherited lastException first, then converts COMException into either a raise call or a stored
' lastException depending on bDispErr. Open normally comes before transfer calls, and Close ends
' the session.
Option Explicit On
Public Class CDCComm
    Inherits CDC
    Private Const ERR_DC_DEV_START As Integer = -2000
    Private Const ERR_DC_DEV_OPENED As Integer = -2002
    Private Const ERR_DC_DEV_NOT_OPEN As Integer = -2003
    Private Const ERR_DC_E_DISABLE_USERTEXT As Integer = -2300
    Private Const ERR_DC_DEV_END As Integer = -2999
    ''' <summary>
    ''' Maps a device error code to a localization key; the specific -2300 case is tested before the
    ''' -2999..-2000 range, so -2300 gives ID_MSG_NOT_SUPPORT_CHARACTER, while -2500 or -2002 give
    ''' ID_MSG_FAIL_TRANSFER and -1999 gives an empty key.
    ''' </summary>
    Public Overrides Function ErrCodeToLocalizeKey(errcode As Integer) As String
        Dim errKey As String = ""
        Select Case errcode
            Case ERR_DC_E_DISABLE_USERTEXT
                errKey = "ID_MSG_NOT_SUPPORT_CHARACTER"

            ' The range runs from low to high, so the more negative end constant must come first
            ' for Select Case to match anything.
            Case ERR_DC_DEV_END To ERR_DC_DEV_START
                errKey = "ID_MSG_FAIL_TRANSFER"

            Case Else
                errKey = ""

        End Select

        Return errKey

    End Function

    ''' <summary>
    ''' If COM creation fails, dcObj is left unassigned here, and every later member then takes its
    ''' "no object" path. With bDispErr False the failure is only kept in lastException for the
    ''' caller to inspect.
    ''' </summary>
    Sub New(Optional bDispErr As Boolean = True)
        Try
            dcObj = New DC_commLib.DeviceClass
        Catch ex As System.Runtime.InteropServices.COMException
            If (bDispErr = True) Then
                raise("IDevice_New", ex)
            Else
                lastException = ex
            End If
        Finally

        End Try
    End Sub


    Public ReadOnly Property IObj As DC_commLib.IDevice
        Get
            ' Typed view of dcObj used by all device calls; the cast relies on dcObj having been
            ' created as DeviceClass.
            Return CType(Me.dcObj, DC_commLib.IDevice)
        End Get
    End Property

    Public Function Open(ByVal objProductInfo As CProductInfo, ByVal objModelInfo As CModelInfo, ByVal objConnectedDevInfo As CConnectedDevInfo, Optional bDispErr As Boolean = True) As Boolean
        Open = False
        If dcObj IsNot Nothing Then
            Try
                If lastException IsNot Nothing Then Call ClearLastException()
                Call IObj.Open(objProductInfo.IObj, objModelInfo.IObj, objConnectedDevInfo.IObj)
                Open = True
            Catch ex As System.Runtime.InteropServices.COMException
                lastException = ex
                ' An "already opened" error counts as success, so calling Open twice returns True;
                ' lastException still holds that error afterwards.
                If (lastException IsNot Nothing And ERR_DC_DEV_OPENED = lastException.ErrorCode) Then
                    Open = True
                ElseIf (bDispErr = True) Then
                    raise("IDevice_Open", ex)
                End If
            Finally

            End Try
        End If
    End Function

    ''' <summary>
    ''' Mirrors Open: an error meaning "not open" is treated as a successful close, so Close can be
    ''' called without tracking state.
    ''' </summary>
    Public Function Close(Optional bDispErr As Boolean = True) As Boolean
        Close = False
        If dcObj IsNot Nothing Then
            Try
                If lastException IsNot Nothing Then Call ClearLastException()
                Call IObj.Close()
                Close = True
            Catch ex As System.Runtime.InteropServices.COMException
                lastException = ex
                If (lastException IsNot Nothing And ERR_DC_DEV_NOT_OPEN = lastException.ErrorCode) Then
                    Close = True
                ElseIf (bDispErr = True) Then
                    raise("IDevice_Close", ex)
                End If
            Finally

            End Try
        End If
    End Function

    Public Function GetLogDataList() As CLogDatalist
        GetLogDataList = Nothing
        If dcObj IsNot Nothing Then
            Try
                If lastException IsNot Nothing Then Call ClearLastException()
                ' Wraps the COM list in CLogDatalist; on a COM error the result stays Nothing
                ' after raise.
                GetLogDataList = New CLogDatalist(CType(IObj.GetLogDataList(), DC_typesLib.LogDataList))
            Catch ex As System.Runtime.InteropServices.COMException
                raise("IDevice_LogDatalist", ex)
            Finally

            End Try
            ' Leaves before the trailing raise, which only reports the case where the COM object
            ' was never created.
            Exit Function
        End If
        raise("IDevice_LogDatalist")
    End Function

    Public Function EnumSupportedModel(ByVal PluginFolderName As String) As System.Array
        EnumSupportedModel = Nothing
        ' The folder name is checked before the device call; an invalid name takes the same path
        ' as a missing object and ends in raise with no exception.
        If (dcObj IsNot Nothing) AndAlso (IsValidFileNameOrPath(PluginFolderName)) Then
            Try
                ' The function's own return variable is passed as the output argument, so the
                ' array supplied by the device becomes the result, or Nothing on error.
                Call IObj.EnumSupportedModel(PluginFolderName, EnumSupportedModel)
            Catch ex As System.Runtime.InteropServices.COMException
                raise("IDevice_EnumSupportedModel", ex)
            Finally

            End Try
            Exit Function
        End If
        raise("IDevice_EnumSupportedModel")
    End Function
    Public Function EnumConnectedDev(ByVal objModelInfo As CModelInfo, Optional bDispErr As Boolean = True) As System.Array
        EnumConnectedDev = Nothing
        ' A missing model info is treated like a missing device object, and with bDispErr False it
        ' returns Nothing silently.
        If (dcObj IsNot Nothing) AndAlso (objModelInfo IsNot Nothing) Then
            Try
                Call IObj.EnumConnectedDev(objModelInfo.IObj, EnumConnectedDev)
            Catch ex As System.Runtime.InteropServices.COMException
                If (bDispErr = True) Then
                    raise("IDevice_EnumConnectedDev", ex)
                Else
                    lastException = ex
                End If
            Finally

            End Try
            Exit Function
        End If
        If (bDispErr = True) Then raise("IDevice_EnumConnectedDev")
    End Function
    Public Function GetDeviceInfo(Optional bDispErr As Boolean = True) As CDeviceInfo
        GetDeviceInfo = Nothing
        If dcObj IsNot Nothing Then
            Try
                If lastException IsNot Nothing Then Call ClearLastException()
                ' The second argument True is passed to the CDeviceInfo constructor together with
                ' the COM result.
                GetDeviceInfo = New CDeviceInfo(IObj.GetDeviceInfo(), True)
            Catch ex As System.Runtime.InteropServices.COMException
                If (bDispErr = True) Then
                    raise("IDevice_GetDeviceInfo", ex)
                Else
                    lastException = ex
                End If
            Finally

            End Try
            Exit Function
        End If
        If (bDispErr = True) Then raise("IDevice_GetDeviceInfo")
    End Function

    ''' <summary>
    ''' Writes device settings back to the device. A Nothing settings object is reported the same
    ''' way as a missing device object.
    ''' </summary>
    Public Sub SetDeviceInfo(ByVal objDevInfo As CDeviceInfo, Optional bDispErr As Boolean = True)
        If (dcObj IsNot Nothing) AndAlso (objDevInfo IsNot Nothing) Then
            If lastException IsNot Nothing Then Call ClearLastException()
            Try
                Call IObj.SetDeviceInfo(objDevInfo.IObj)
            Catch ex As System.Runtime.InteropServices.COMException
                If (bDispErr = True) Then
                    raise("IDevice_SetDeviceInfo", ex)
                Else
                    lastException = ex
                End If
            Finally

            End Try
            Exit Sub
        End If
        If (bDispErr = True) Then raise("IDevice_SetDeviceInfo")
    End Sub

    ''' <summary>
    ''' Returns True only when the COM call completes; without a device object it returns False and
    ''' calls nothing.
    ''' </summary>
    Public Function RequestDownload() As Boolean
        RequestDownload = False
        If dcObj IsNot Nothing Then
            Try
                If lastException IsNot Nothing Then Call ClearLastException()
                Call IObj.RequestDownload()
                RequestDownload = True
            Catch ex As System.Runtime.InteropServices.COMException
                raise("IDevice_RequestDownload", ex)
            Finally

            End Try
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object; it always yields 0, whether or not the
    ''' device call succeeded, and errors are only seen through raise.
    ''' </summary>
    Public Function SetDateTimeInfo(ByVal DateTimeInfo As String, ByVal SyncTime As Boolean)
        If dcObj IsNot Nothing Then
            Try
                If lastException IsNot Nothing Then Call ClearLastException()
                Call IObj.SetDateTimeInfo(DateTimeInfo, SyncTime)
            Catch ex As System.Runtime.InteropServices.COMException
                raise("IDevice_SetDataTimeInfo", ex)
            Finally

            End Try
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Mirrors the integer cache state reported by the device; values are cast directly, so an
    ''' unlisted integer passes through as an unnamed enum value.
    ''' </summary>
    Public Enum DCDownloadStatus
        NONE = 0
        PROC = 1
        FILL = 2
        FAIL = 3
    End Enum

    Public ReadOnly Property CacheStatus As CDCComm.DCDownloadStatus
        Get
            ' Defaults to NONE so callers get a valid state when no device object exists or after
            ' raise.
            CacheStatus = DCDownloadStatus.NONE
            If dcObj IsNot Nothing Then
                Try
                    CacheStatus = CType(IObj.CacheStatus, CDCComm.DCDownloadStatus)
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IDevice_CacheStatus", ex)
                Finally

                End Try
                Exit Property
            End If

        End Get
    End Property


    Public ReadOnly Property CacheErrorReason As Integer
        Get
            ' Without a device object the property returns the Integer default 0.
            If dcObj IsNot Nothing Then
                Try
                    CacheErrorReason = IObj.CacheErrorReason
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IDevice_CacheErrorReason", ex)
                Finally

                End Try
                Exit Property
            End If

        End Get
    End Property


    Public ReadOnly Property IsOpened As Boolean
        Get
            ' Without a device object the property returns False, the Boolean default, rather than
            ' reporting an error.
            If dcObj IsNot Nothing Then
                Try
                    IsOpened = IObj.IsOpened
                Catch ex As System.Runtime.InteropServices.COMException
                    raise("IDevice_IsOpened", ex)
                Finally

                End Try
                Exit Property
            End If

        End Get
    End Property


    Public Function GetWorldTimes(Optional bDispErr As Boolean = True) As CWorldTimes
        GetWorldTimes = Nothing
        If dcObj IsNot Nothing Then
            Try
                If lastException IsNot Nothing Then Call ClearLastException()
                ' Wraps the COM result in CWorldTimes; with bDispErr False a failure leaves the
                ' result Nothing and stores the exception.
                GetWorldTimes = New CWorldTimes(IObj.GetWorldTimes())
            Catch ex As System.Runtime.InteropServices.COMException
                If (bDispErr = True) Then
                    raise("IDevice_GetWorldTimes", ex)
                Else
                    lastException = ex
                End If
            Finally

            End Try
            Exit Function
        End If
        If (bDispErr = True) Then raise("IDevice_GetWorldTimes")
    End Function


    ''' <summary>
    ''' Returns the text reported by the device, or an empty string when there is no device object
    ''' or the call fails.
    ''' </summary>
    Public Function GetPossibilityUserText(Optional bDispErr As Boolean = True) As String
        GetPossibilityUserText = ""
        If dcObj IsNot Nothing Then
            Try
                If lastException IsNot Nothing Then Call ClearLastException()
                GetPossibilityUserText = IObj.GetPossibilityUserText()
            Catch ex As System.Runtime.InteropServices.COMException
                If (bDispErr = True) Then
                    raise("IDevice_GetPossibilityUserText", ex)
                Else
                    lastException = ex
                End If
            Finally

            End Try
            Exit Function
        End If
        If (bDispErr = True) Then raise("IDevice_GetPossibilityUserText")
    End Function
End Class
