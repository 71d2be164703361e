Imports System.Security
Imports System.Security.AccessControl
Imports System.Threading
Imports System.Security.Principal

Public Class FDlg_Option
    Public m_defFolder As String
    Public m_objLocalize As CDCLocalize = Nothing
    '<summary>Click OK you want to put new parent folder name</summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' MaxLength only limits typing. Text set by browsing or by Default can exceed 239, so the
        ' length is checked again here.
        If (TxOptionPath.Text.Length > 239) Then
            ' Without m_objLocalize the dialog stays open with no message.
            If (m_objLocalize IsNot Nothing) Then
                MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_MAXPATHOVER"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Exit Sub
        End If
        '//////////////////////////////////////////////
        Try

            Dim objDir As System.IO.DirectoryInfo
            ' The instance is unused; only the exception thrown for a malformed path matters.
            objDir = New System.IO.DirectoryInfo(TxOptionPath.Text)
        Catch ex2 As Exception
            If (m_objLocalize IsNot Nothing) Then
                MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_ILLEGAL_FOLDERNAME"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            TxOptionPath.Focus()
            Exit Sub
        End Try

        ' This also fails when no part of the path exists.
        If (IsEnableFolder(TxOptionPath.Text) = False) Then   '-- False, bad situation
            If (m_objLocalize IsNot Nothing) Then
                MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_FOLDER_ACCESS_DENIED"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return
        End If
        ' OK_Button has no DialogResult in the designer, so OK is set only after every check
        ' passes.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    '<summary>Click Cancel you don't want to change parent folder name</summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '<summary>show dialog localize string</summary>
    Private Sub ID_OPTION_TITLE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLocalize As CDCLocalize
        objLocalize = New CDCLocalize(True, False)
        If objLocalize Is Nothing Then
            Return
        End If
        Me.Text = objLocalize.GetDCString("ID_OPTION_TITLE")
        lbOption.Text = objLocalize.GetDCString("ID_OPTION_PATH")
        btReference.Text = objLocalize.GetDCString("ID_OPTION_REFERENCE")
        btDefault.Text = objLocalize.GetDCString("ID_OPTION_DEFAULT")
        OK_Button.Text = objLocalize.GetDCString("ID_OPTION_OK")
        Cancel_Button.Text = objLocalize.GetDCString("ID_OPTION_CANCEL")
        objLocalize = Nothing
    End Sub

    '<summary>Open dialog select folder witch one you want</summary>
    Private Sub ID_OPTION_REFERENCE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReference.Click
        Try
            Dim objDir As System.IO.DirectoryInfo
            objDir = New System.IO.DirectoryInfo(TxOptionPath.Text)

        Catch ex2 As Exception
            If (m_objLocalize IsNot Nothing) Then
                MessageBox.Show(m_objLocalize.GetDCString("ID_MSG_ILLEGAL_FOLDERNAME"), m_objLocalize.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            TxOptionPath.Focus()
            Exit Sub
        End Try
        brwFolderDlg.SelectedPath = TxOptionPath.Text
        brwFolderDlg.ShowNewFolderButton = False

        If Windows.Forms.DialogResult.OK = brwFolderDlg.ShowDialog() Then
            Dim strTempPath As String
            strTempPath = brwFolderDlg.SelectedPath
            If strTempPath.Chars(strTempPath.Length() - 1) <> "\" Then
                ' if there is not "\" , add it
                strTempPath = String.Concat(strTempPath, "\")
            End If
            TxOptionPath.Text = strTempPath
        End If
    End Sub

    '<summary>Click this Button Set Parent Folder Name as Default Name</summary>
    Private Sub ID_OPTION_DEFAULT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDefault.Click
        ' The caller must set m_defFolder before showing the dialog.
        TxOptionPath.Text = m_defFolder
    End Sub

    Private Function IsEnableFolder(ByVal strFolder As String) As Boolean
        Dim bRet As Boolean
        Dim strTempFolder As String
        Dim intFind As Integer
        Dim objACL As DirectorySecurity

        Dim arrSD As Byte()
        Dim objOwner As SecurityIdentifier
        Dim rules As System.Security.AccessControl.AuthorizationRuleCollection

        bRet = False
        strTempFolder = strFolder

        ' Walk up to the nearest existing ancestor by cutting the last "\" or "/" segment, so a
        ' folder not yet created is judged by its parent's rights. For "C:\a\b\c" where only
        ' "C:\a" exists, this checks "C:\a". With no separator left and still nothing found, the
        ' result is False.
        While (System.IO.Directory.Exists(strTempFolder) = False)
            ' to speed up the bad path
            intFind = strTempFolder.LastIndexOfAny("\/".ToCharArray())
            If (0 <= intFind) Then
                strTempFolder = strTempFolder.Substring(0, intFind)
            Else
                bRet = False
                Return (bRet)
            End If
        End While

        ' Set the principal policy to WindowsPrincipal
        System.AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)
        ' Get the thread's current principal
        Dim principal As WindowsPrincipal = CType(Thread.CurrentPrincipal, WindowsPrincipal)
        ' Get the access rules of the folder
        Try
            objACL = System.IO.Directory.GetAccessControl(strTempFolder)
        Catch ex As PlatformNotSupportedException
            ' Without Windows access rules (Mono) the folder is usable when a file can be made in it.
            Try
                Dim strProbe As String = System.IO.Path.Combine(strTempFolder, System.IO.Path.GetRandomFileName())
                System.IO.File.Create(strProbe).Dispose()
                System.IO.File.Delete(strProbe)
                bRet = True
            Catch exWrite As Exception
            End Try
            Return (bRet)
        Catch ex As UnauthorizedAccessException
            ' Rules the user may not read grant the user nothing.
            Return (bRet)
        End Try
        arrSD = objACL.GetSecurityDescriptorBinaryForm()
        objOwner = New SecurityIdentifier(arrSD, 0)
        Dim userName As String
        Dim includeExplicit, includeInherited As Boolean


        includeExplicit = True
        includeInherited = True
        rules = objACL.GetAccessRules(includeExplicit, includeInherited, GetType(Security.Principal.NTAccount))
        Dim foundAuth As Boolean = False
        For Each rule As FileSystemAccessRule In rules
            ' The rule must hold every right of Modify (FullControl and the raw value -1 do); other
            ' flags beside them, such as Synchronize, do not matter.
            If ((rule.FileSystemRights And FileSystemRights.Modify) = FileSystemRights.Modify) Then
                Try
                    userName = rule.IdentityReference.Value
                    ' Membership is tested by account name. A SystemException from the lookup is
                    ' swallowed, so that rule is skipped and the loop goes on.
                    If (principal.IsInRole(userName)) Then
                        foundAuth = True
                        bRet = True
                        Exit For
                    End If
                Catch ex As System.SystemException
                End Try
            End If
        Next
        Return (bRet)
    End Function
End Class
