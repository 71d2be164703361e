' Main window that hosts DC_frame1, restores its saved position, size and maximized state from
' settings on load, and saves them on close. Closing is cancelled while DC_frame1 refuses to quit.
' WndProc records the normal bounds just before a maximize or minimize, so the restore bounds
' survive the change.
Option Strict On
Option Explicit On

Public Class MainForm

#Region "Procedure"

#Region "Event"

	Private Sub MainForm_FormClosing( _
		ByVal sender As Object, _
		ByVal e As System.Windows.Forms.FormClosingEventArgs _
		) Handles MyBase.FormClosing

		' Cancelling here also skips FormClosed, so settings are saved only when the frame allows
		' quitting.
		If (DC_frame1.AllowPageQuit() = False) Then
			e.Cancel = True
		End If
	End Sub	

	Private Sub MainForm_Load(ByVal sender As Object, _
		ByVal e As System.EventArgs) Handles MyBase.Load

		If (DC_frame1.IsExitRequest() = False) Then
			Me.Opacity = 1.0
		End If
		Dim objLocalize = New DiveLogBookLib.CDCLocalize(True, False)
		If (objLocalize IsNot Nothing) Then
			Me.Text = objLocalize.GetDCString("ID_LOGDISP_TITLE")
			objLocalize = Nothing
		End If
		Me.Location = My.Settings.MainWndPos
		Me.Size = My.Settings.MainWndSize
		If (My.Settings.MainWndState = FormWindowState.Maximized) Then
			Me.WindowState = FormWindowState.Maximized
		End If
	End Sub

	Private Sub MainForm_FormClosed( _
		ByVal sender As Object, _
		ByVal e As System.Windows.Forms.FormClosedEventArgs _
		) Handles Me.FormClosed

		' A maximized or minimized form's Location and Size are not its restore bounds, so these
		' are saved only in Normal state; WndProc covers the other states.
		If (Me.WindowState = FormWindowState.Normal) Then
			My.Settings.MainWndPos = Me.Location
			My.Settings.MainWndSize = Me.Size
		End If
		My.Settings.MainWndState = Me.WindowState
		My.Settings.Save()
	End Sub

#End Region

#Region "Methode"

	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		' &H112 is the Windows system-command message.
		If (m.Msg = &H112) Then
			' The low four bits of the command are the system's own (&HF032 for a double click on
			' the title bar).
			Dim nCommand As Integer = m.WParam.ToInt32() And &HFFF0
			If ((nCommand = &HF030) Or (nCommand = &HF020)) Then
				' Maximize / Minimize
				My.Settings.MainWndPos = Me.Location
				My.Settings.MainWndSize = Me.Size
			End If
		End If
		MyBase.WndProc(m)
	End Sub

#End Region

#End Region

End Class
