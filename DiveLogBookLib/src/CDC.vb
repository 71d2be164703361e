' Wraps a late-bound device object and gives subclasses one way to show COM failures to the user
' in message boxes. The raise overload that takes an exception, and AlertMessage, both store that
' exception in lastException before showing it. A later AlertLocalizeMessage call can then show
' localized text for the same error, and ClearLastException resets that state. Each message box
' tries to take its title from the localization key ID_MSGBOX_TITLE. A helper that checks path
' characters is also offered.
Imports System
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Public Class CDC
    ''' <summary>
    ''' Held as Object, so calls on it are late-bound; subclasses set it and objDC exposes it
    ''' read-only.
    ''' </summary>
    Protected dcObj As Object
    Private Const ERR_DC_GETDCLOG_TYPE_A As Integer = -10001
    Private Const ERR_DC_DEV_NOT_OPEN As Integer = -2003

    Public ReadOnly Property objDC() As Object
        Get
            Return (dcObj)
        End Get
    End Property

    Private lastExceptionVal As System.Runtime.InteropServices.COMException
    Public Property lastException() As System.Runtime.InteropServices.COMException
        Get
            Return lastExceptionVal
        End Get
        Set(ByVal Value As System.Runtime.InteropServices.COMException)
            lastExceptionVal = Value
        End Set
    End Property

    Protected Sub ClearLastException()
        lastException = Nothing
    End Sub

    Protected Function errorToString(ByVal ex As System.Runtime.InteropServices.COMException) As String
        ' Gives the raw HRESULT in decimal, so a code of -2003 becomes "-2003".
        Return ex.ErrorCode.ToString
    End Function

    Protected Function raise(ByVal msg As String, ByVal ex As System.Runtime.InteropServices.COMException) As Boolean
        lastException = ex

        Dim title As String = "DC Error"
        Dim objLocalize As New CDCLocalize(True, False)
        If Not objLocalize Is Nothing Then
            title = objLocalize.GetDCString("ID_MSGBOX_TITLE")
        End If

        Dim sb As New StringBuilder
        sb.Append(msg)
        ' Two carriage returns leave a blank line between the message and the technical code line.
        sb.Append(ControlChars.Cr & ControlChars.Cr)
        sb.Append("Technical code: ")
        sb.Append(errorToString(ex))

        MessageBox.Show(sb.ToString, title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return (False)
    End Function

    ''' <summary>
    ''' Unlike the other overload, this one leaves lastException as it was, so a later
    ''' AlertLocalizeMessage still reports any earlier stored error.
    ''' </summary>
    Protected Function raise(ByVal msg As String) As Boolean
        Dim title As String = "DC Error"

        Dim objLocalize As New CDCLocalize(True, False)
        If Not objLocalize Is Nothing Then
            title = objLocalize.GetDCString("ID_MSGBOX_TITLE")
        End If

        Dim sb As New StringBuilder
        sb.Append(msg)

        MessageBox.Show(sb.ToString, title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return (False)
    End Function

    Protected Overridable Function AlertMessage(ByVal msgNum As String, ByVal ex As System.Runtime.InteropServices.COMException) As Object
        lastException = ex

        Dim title As String = "DC Error"

        Dim objLocalize As New CDCLocalize(True, False)
        If Not objLocalize Is Nothing Then
            title = objLocalize.GetDCString("ID_MSGBOX_TITLE")
        End If

        Dim sb As New StringBuilder
        sb.Append(msgNum)
        ' The code follows the message number with no separator, so "E1" with code -2003 shows
        ' "E1-2003".
        sb.Append(errorToString(ex))

        MessageBox.Show(sb.ToString, title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return (False)
    End Function

    ''' <summary>
    ''' The base version returns an empty string for every code, which makes AlertLocalizeMessage
    ''' fall back to showing the technical code; overrides map codes to localization keys.
    ''' </summary>
    Public Overridable Function ErrCodeToLocalizeKey(ByVal errcode As Integer) As String
        Dim key As String = ""

        'デフォルトは,グローバル共通エラーのみのため,全てブランク
        'サブクラスは, グローバル共通エラー [",ブランク"] を呼び出し,
        '            その先にて,オーバーロードにて定義を記載し処理する.

        Return (key)
    End Function

    Public Overridable Sub AlertLocalizeMessage()

        ' Nothing is shown when no exception is stored or its code is zero.
        If (Not lastException Is Nothing) Then
            If (lastException.ErrorCode <> 0) Then
                Dim title As String = "DiveLogBook"
                Dim objLocalize As New CDCLocalize(True, False)
                If Not objLocalize Is Nothing Then
                    title = objLocalize.GetDCString("ID_MSGBOX_TITLE")
                End If
                Dim txt As String
                Dim sb As New StringBuilder

                ' A non-empty key is looked up for localized text; an empty key shows the numeric
                ' code instead.
                txt = Me.ErrCodeToLocalizeKey(lastException.ErrorCode)
                If (txt.Length > 0) Then
                    sb.Append(objLocalize.GetDCString(txt))
                Else
                    sb.Append("Technical code: ")
                    sb.Append(lastException.ErrorCode)
                End If

                MessageBox.Show(sb.ToString, title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    '-----------------------------------------------------------------------
    '   [Function]  IsValidFileNameOrPath
    '   [Note]      file path 名の妥当性チェックを行う.
    '               ・invalid charactor を含んでいないこと.
    '   [Argument]  pathname        string containing the path to test
    '   [Return]    True    : 有効
    '               False   : 無効
    '-----------------------------------------------------------------------
    Public Function IsValidFileNameOrPath(ByVal pathname As String) As Boolean
        ' Nothing counts as invalid, while an empty string passes because no invalid character can
        ' be found in it.
        If (pathname Is Nothing) Then
            Return False
        End If

        Dim invalids() As Char
        Dim invalid As Char
        Dim idx As Integer

        '  判定1   Invalid charactor を含んでいないこと.
        invalids = Path.GetInvalidPathChars

        For idx = 0 To invalids.Length - 1
            invalid = invalids(idx)
            ' InStr is 1-based and returns 0 when the character is absent, so any positive result
            ' means the path holds that invalid character.
            If (InStr(pathname, CStr(invalid)) > 0) Then
                Return (False)
            End If
        Next

        '  全ての判定を巡回した.
        Return (True)
    End Function
End Class
