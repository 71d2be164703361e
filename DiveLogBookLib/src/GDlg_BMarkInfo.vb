' Collects one bookmark's content through a dialog where three radio buttons choose between an
' image file path, free text or a URL, each with its own input box. The radio handlers enable only
' the inputs for the chosen kind, the browse button fills the image path, and the display button
' previews the current entry through the desktop opener. On OK the chosen kind and its text are
' packed with m_ID into a BookmarkEventArgs and raised through UpdateBookmark before the dialog
' closes, so listeners must subscribe before the user confirms.
Option Strict Off
Option Explicit On
Public Class GDlg_BMarkInfo

#Region "Declarations"
    Event UpdateBookmark(ByVal sender As Object, ByVal e As BookmarkEventArgs)
    ''' <summary>
    ''' Copied unchanged into the event arguments on OK; it stays 0 unless set from outside before
    ''' the user confirms.
    ''' </summary>
    Public m_ID As Integer = 0
#End Region

#Region "Form Events"
    ''' <summary>
    ''' Builds the event payload from whichever radio button is checked; if none is checked the
    ''' defaults set first survive, so the listener receives kindText with an empty string.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim arg As New BookmarkEventArgs
        arg.kind = BookmarkEventArgs.BookmarkKind.kindText  ' to resolve the type of info
        arg.kindString = ""                                 ' to store the actual informaton
        arg.id = m_ID                                       ' the id of this bookmark

        With Me
            If .rbImageFile.Checked Then
                arg.kind = BookmarkEventArgs.BookmarkKind.kindImage
                arg.kindString = .txtImageFile.Text
            ElseIf .rbText.Checked Then
                arg.kind = BookmarkEventArgs.BookmarkKind.kindText
                arg.kindString = .txtText.Text
            ElseIf .rbURL.Checked Then
                arg.kind = BookmarkEventArgs.BookmarkKind.kindURL
                arg.kindString = .txtURL.Text
            End If
        End With

        ' Raised synchronously before DialogResult is set, so handlers run while the dialog is
        ' still open.
        RaiseEvent UpdateBookmark(Me, arg)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#Region "Form Events"
    ''' <summary>
    ''' Closes with Cancel and raises no event, so no bookmark data is reported.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region


#End Region

#Region "Form Properities"

#End Region

#Region "Form Events"
    ' ----------------------------------------------------------------------------------- 
    ' Name:             GDlg_BMarkInfo_Load
    ' Purpose:          Load localized captions for the form
    '
    ' Calling Form:     Form
    ' Form Calls:       none
    ' -----------------------------------------------------------------------------------  
    Private Sub GDlg_BMarkInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each caption is looked up by its localization key and replaces the control's text on
        ' every load.
        Dim localize As New CDCLocalize(True, False)
        If Not localize Is Nothing Then
            With Me
                .Text = localize.GetDCString("ID_BOOKMARK_TITLE")
                .rbImageFile.Text = localize.GetDCString("ID_BOOKMARK_IMAGE")
                .rbText.Text = localize.GetDCString("ID_BOOKMARK_TEXT")
                .rbURL.Text = localize.GetDCString("ID_BOOKMARK_URL")
                .btnRef.Text = localize.GetDCString("ID_BOOKMARK_REFER")
                .btnDisplay.Text = localize.GetDCString("ID_BOOKMARK_CONFIRM")
                .OK_Button.Text = localize.GetDCString("ID_BOOKMARK_OK")
                .Cancel_Button.Text = localize.GetDCString("ID_BOOKMARK_CANCEL")
            End With
            localize = Nothing
        End If
    End Sub
#End Region

#Region "RadioButton"
    ''' <summary>
    ''' Sets all four input states without testing Checked, so it runs whenever this button's
    ''' checked state changes, in either direction; here only the image path box and its browse
    ''' button stay enabled.
    ''' </summary>
    Private Sub rbImageFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles rbImageFile.CheckedChanged
        With Me
            .txtImageFile.Enabled = True
            .btnRef.Enabled = True
            .txtText.Enabled = False
            .txtURL.Enabled = False
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the image handler, leaving only the text box enabled.
    ''' </summary>
    Private Sub rbText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles rbText.CheckedChanged
        With Me
            .txtImageFile.Enabled = False
            .btnRef.Enabled = False
            .txtText.Enabled = True
            .txtURL.Enabled = False
        End With
    End Sub

    ''' <summary>
    ''' Same pattern again, leaving only the URL box enabled.
    ''' </summary>
    Private Sub rbURL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles rbURL.CheckedChanged
        With Me
            .txtImageFile.Enabled = False
            .btnRef.Enabled = False
            .txtText.Enabled = False
            .txtURL.Enabled = True
        End With
    End Sub
#End Region

#Region "Controls"

    ''' <summary>
    ''' The file picker offers only BMP, JPG and GIF files, and RestoreDirectory puts the working
    ''' directory back afterwards; cancelling leaves the existing path untouched.
    ''' </summary>
    Private Sub btnRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRef.Click
        Dim openFile As New OpenFileDialog
        With openFile
            .Filter = "Image Files(*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF"
            .FilterIndex = 1
            .RestoreDirectory = True
        End With

        If openFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtImageFile.Text = openFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' Previews the entry for the checked kind by passing it, wrapped in double quotes, to
    ''' xdg-open; an empty input does nothing.
    ''' </summary>
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        With Me
            If .rbImageFile.Checked Then
                If .txtImageFile.Text.Length > 0 Then
                    ' The desktop's opener shows the file with its associated program; a missing path is
                    ' ignored without a message.
                    If My.Computer.FileSystem.FileExists(.txtImageFile.Text) Then
                        System.Diagnostics.Process.Start("xdg-open", """" & .txtImageFile.Text & """")
                    End If
                End If
            ElseIf .rbURL.Checked Then
                If .txtURL.Text.Length > 0 Then
                    System.Diagnostics.Process.Start("xdg-open", """" & .txtURL.Text & """")
                End If
            ' Text has no file of its own, so it is first written to a temporary bookmark file,
            ' and that file's name is handed to the opener.
            ElseIf .rbText.Checked Then
                If .txtText.Text.Length > 0 Then
                    '' Write txtText.Text as temp file 
                    DC_bookmark.WriteBookmarkTmpFile(.txtText.Text)
                    ' show tmp file with its associated program
                    System.Diagnostics.Process.Start("xdg-open", """" & DC_bookmark.GetBookmarkTmpFileName & """")
                End If
            End If
        End With
    End Sub

#End Region

End Class

''' <summary>
''' Payload of UpdateBookmark: the bookmark's id, the chosen kind, and kindString holding the path,
''' URL or text for that kind.
''' </summary>
Public Class BookmarkEventArgs
    Inherits EventArgs
    ' Other than just event information, you can add additional members for
    ' populating when an event occurs or constructors for this class.
    Public id As Integer
    Public kind As BookmarkKind
    Public kindString As String

    ''' <summary>
    ''' With default numbering kindImage is 0, kindURL 1 and kindText 2.
    ''' </summary>
    Enum BookmarkKind
        kindImage
        kindURL
        kindText
    End Enum
End Class
