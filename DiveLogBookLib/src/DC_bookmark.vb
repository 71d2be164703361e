''' <summary>
''' A round bookmark control whose content is one of three kinds: an existing image file, a URL or
''' text, checked in that order. A single click is told apart from a double click by a shared timer
''' set to the system double-click time; when the timer fires, the shared bookmark info dialog,
''' already filled from this bookmark, opens modally. A double click cancels the timer and opens the
''' content with xdg-open, first writing text content to a file in the Documents folder. Hovering
''' shows a preview form beside the cursor, and leaving hides it and releases any loaded image.
''' </summary>
Public Class DC_bookmark
    ''' <summary>
    ''' The timer is shared by all bookmarks, and both constructors add a handler to it, so each
    ''' tick calls TimerEventProc once per constructed bookmark.
    ''' </summary>
    Private Shared myTimer As New Timer()
    ''' <summary>
    ''' False means a click is still waiting to be treated as a single click. The first tick handler
    ''' or a double click sets it to True, so any later handler calls on the same tick skip the
    ''' dialog.
    ''' </summary>
    Shared StopTimerFlag As Boolean = False
    Private Const m_BookmarkFileName As String = "BookmarkTmp.txt"
    ' bookmark file: image full file name,url, text
    Private m_strImageFile As String = ""
    Private m_strURL As String = ""
    Private m_strText As String = ""
    Private m_ID As Integer

    Public Shared Sub DeleteBookmarkTmpFile()
        Dim BookmarkTmpFile As String = GetBookmarkTmpFileName()
        If My.Computer.FileSystem.FileExists(BookmarkTmpFile) Then
            My.Computer.FileSystem.DeleteFile(BookmarkTmpFile)
        End If
    End Sub
    Public Shared Sub WriteBookmarkTmpFile(ByVal BMText As String)
        ' Passing False for append replaces any earlier content, so only the latest text is
        ' opened.
        My.Computer.FileSystem.WriteAllText(GetBookmarkTmpFileName(), BMText, False)
    End Sub
    Public Shared Function GetBookmarkTmpFileName() As String
        ' Every bookmark uses this one path in the user's Documents folder, so opening another
        ' text bookmark overwrites the file.
        Return IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments), m_BookmarkFileName)
    End Function

    Public Sub New(ByVal id As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        GDlg_BMarkInfo.rbImageFile.Checked = True
        GDlg_BMarkInfo.txtImageFile.Text = ""
        GDlg_BMarkInfo.txtURL.Text = ""
        GDlg_BMarkInfo.txtText.Text = ""
        GDlg_BMarkInfo.m_ID = id
        ' The text fields stay empty here, so until UpdateBMarkData runs, a double click opens
        ' nothing and hovering shows an empty preview.
        m_ID = id
        ' Create an ellipse region the same size as the control.
        Dim e As New System.Drawing.Drawing2D.GraphicsPath()
        ' The ellipse uses the size set by InitializeComponent. The region is not rebuilt later,
        ' so resizing the control does not reshape it.
        e.AddEllipse(0, 0, Me.Width, Me.Height)

        ' Use the ellipse region to clip the 
        ' drawing region of the control.
        Me.Region = New Region(e)
        e.Dispose()

        AddHandler myTimer.Tick, AddressOf TimerEventProc
    End Sub
    Public Sub New(ByVal id As Integer, ByVal strImageFile As String, ByVal strUrl As String, ByVal strText As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Create an ellipse region the same size as the control.
        Dim e As New System.Drawing.Drawing2D.GraphicsPath()
        e.AddEllipse(0, 0, Me.Width, Me.Height)

        ' Use the ellipse region to clip the 
        ' drawing region of the control.
        Me.Region = New Region(e)
        e.Dispose()

        ' Add any initialization after the InitializeComponent() call.
        UpdateBMarkData(id, strImageFile, strUrl, strText)
        AddHandler myTimer.Tick, AddressOf TimerEventProc
    End Sub
    Public Sub UpdateBMarkData(ByVal id As Integer, ByVal strImageFile As String, ByVal strUrl As String, ByVal strText As String)
        m_ID = id
        ' A path to a file that does not exist is stored as empty, so the URL or the text then
        ' takes priority.
        If My.Computer.FileSystem.FileExists(strImageFile) Then
            m_strImageFile = strImageFile
        Else
            m_strImageFile = ""
        End If
        m_strURL = strUrl
        m_strText = strText
        UpdateBMarkDlgContents()
    End Sub
    Private Sub UpdateBMarkDlgContents()
        ' Only the first non-empty field wins, and the other dialog boxes are cleared. For
        ' example, with no image, URL "u" and text "t", the URL option is selected and the text
        ' box is emptied.
        If m_strImageFile.Length > 0 Then
            GDlg_BMarkInfo.rbImageFile.Checked = True
            GDlg_BMarkInfo.txtImageFile.Text = m_strImageFile
            GDlg_BMarkInfo.txtURL.Text = ""
            GDlg_BMarkInfo.txtText.Text = ""
        ElseIf m_strURL.Length > 0 Then
            GDlg_BMarkInfo.rbURL.Checked = True
            GDlg_BMarkInfo.txtImageFile.Text = ""
            GDlg_BMarkInfo.txtURL.Text = m_strURL
            GDlg_BMarkInfo.txtText.Text = ""
        ElseIf m_strText.Length > 0 Then
            GDlg_BMarkInfo.rbText.Checked = True
            GDlg_BMarkInfo.txtImageFile.Text = ""
            GDlg_BMarkInfo.txtURL.Text = ""
            GDlg_BMarkInfo.txtText.Text = m_strText
        Else
            GDlg_BMarkInfo.rbImageFile.Checked = True
            GDlg_BMarkInfo.txtImageFile.Text = ""
            GDlg_BMarkInfo.txtURL.Text = ""
            GDlg_BMarkInfo.txtText.Text = ""
        End If
        ' The dialog is shared, so it must carry this bookmark's ID before it is shown.
        GDlg_BMarkInfo.m_ID = m_ID
    End Sub
    Private Shared Sub TimerEventProc(ByVal myObject As Object, ByVal myEventArgs As EventArgs)
        ' Stopping at once makes the dialog open at most once per click.
        myTimer.Stop()
        If StopTimerFlag = False Then
            ' single mouse click. 
            StopTimerFlag = True
            ' Open bookmark info dialog.
            If (GDlg_BMarkInfo.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            End If
        End If
    End Sub
    Private Sub DC_bookmark_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseClick
        GDlg_BMarkItem.Hide()
        StopTimerFlag = False
        myTimer.Stop()
        ' Restart the timer
        UpdateBMarkDlgContents()
        ' The dialog opens only if no double click arrives within the system double-click time.
        myTimer.Interval = SystemInformation.DoubleClickTime
        myTimer.Start()
    End Sub
    Private Sub DC_bookmark_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDoubleClick
        myTimer.Stop()
        ' Setting the flag also stops the dialog from opening if a tick is already queued.
        StopTimerFlag = True
        If m_strImageFile.Length > 0 Then
            ' The file can disappear after UpdateBMarkData checked it, so its existence is tested
            ' again before opening.
            If My.Computer.FileSystem.FileExists(m_strImageFile) Then
                System.Diagnostics.Process.Start("xdg-open", """" & m_strImageFile & """")
            End If
        ElseIf m_strURL.Length > 0 Then
            ' Quotes inside the URL are encoded as %22 so they cannot end the quoted argument
            ' early.
            System.Diagnostics.Process.Start("xdg-open", """" & m_strURL.Replace("""", "%22") & """")
        ElseIf m_strText.Length > 0 Then
            WriteBookmarkTmpFile(m_strText)
            System.Diagnostics.Process.Start("xdg-open", """" & GetBookmarkTmpFileName() & """")
        End If
    End Sub
    Private Sub DC_bookmark_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MouseHover
        ' Checking visibility keeps repeated hovers from moving or reloading a preview that is
        ' already showing.
        If GDlg_BMarkItem.Visible = False Then
            ' The preview sits just above and to the right of the cursor. With the cursor at (500,
            ' 400) and a form height of 120, it is placed at (501, 279).
            GDlg_BMarkItem.SetDesktopLocation(sender.Cursor.Position.X + 1, sender.Cursor.Position.Y - GDlg_BMarkItem.Size.Height - 1)
            If m_strImageFile.Length > 0 Then
                If My.Computer.FileSystem.FileExists(m_strImageFile) Then
                    GDlg_BMarkItem.picBookmark.Load(m_strImageFile)
                    GDlg_BMarkItem.picBookmark.Visible = True
                    GDlg_BMarkItem.txtBookmark.Visible = False
                End If
            ElseIf m_strURL.Length > 0 Then
                GDlg_BMarkItem.txtBookmark.Text = m_strURL
                GDlg_BMarkItem.picBookmark.Visible = False
                GDlg_BMarkItem.txtBookmark.Visible = True
            ElseIf m_strText.Length > 0 Then
                GDlg_BMarkItem.txtBookmark.Text = m_strText
                GDlg_BMarkItem.picBookmark.Visible = False
                GDlg_BMarkItem.txtBookmark.Visible = True
            Else
                GDlg_BMarkItem.picBookmark.Visible = False
                GDlg_BMarkItem.txtBookmark.Visible = False
            End If
            GDlg_BMarkItem.Show()
        End If
    End Sub

    Private Sub DC_bookmark_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        GDlg_BMarkItem.Hide()
        If m_strImageFile.Length > 0 Then
            ' Disposing the image loaded on hover frees it, and the next hover loads the file
            ' again.
            If (Not (GDlg_BMarkItem.picBookmark.Image) Is Nothing) Then
                GDlg_BMarkItem.picBookmark.Image.Dispose()
                GDlg_BMarkItem.picBookmark.Image = Nothing
            End If
        ElseIf m_strURL.Length > 0 Then
            GDlg_BMarkItem.txtBookmark.Text = ""
        ElseIf m_strText.Length > 0 Then
            GDlg_BMarkItem.txtBookmark.Text = ""
        End If
    End Sub

End Class
