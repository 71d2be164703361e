' Takes a snapshot of the current user's Internet Explorer page-setup header, footer and four
' margins from the registry, can blank them, and can write the snapshot back later. The
' constructor always runs Backup first and only then, if asked, Clear, so the saved fields hold
' the settings from before any change. Clear and Restore both go through Write. Restore writes
' back whatever the last Backup read.
Imports Microsoft.Win32

Public Class CDCPageSetupRegs

    Private m_header As String
    Private m_footer As String
    Private m_margin_left As String
    Private m_margin_top As String
    Private m_margin_right As String
    Private m_margin_bottom As String

    Private Const REGS_PAGESETUP As String = "Software\Microsoft\Internet Explorer\PageSetup"
    Private Const PS_HEADER As String = "header"
    Private Const PS_FOOTER As String = "footer"
    Private Const PS_MARGIN_LEFT As String = "margin_left"
    Private Const PS_MARGIN_TOP As String = "margin_top"
    Private Const PS_MARGIN_RIGHT As String = "margin_right"
    Private Const PS_MARGIN_BOTTOM As String = "margin_bottom"

    Public Sub New(Optional ByVal bClear As Boolean = False)
        Backup()

        If bClear Then Clear()

    End Sub

    Public Sub Backup()
        ' The key is opened read-only. If it is missing, the fields fall back to an empty header
        ' and footer and "0" margins, the same values Clear writes.
        Dim regs As RegistryKey = Registry.CurrentUser.OpenSubKey(REGS_PAGESETUP)
        If regs IsNot Nothing Then
            m_header = regs.GetValue(PS_HEADER, "")
            m_footer = regs.GetValue(PS_FOOTER, "")
            m_margin_left = regs.GetValue(PS_MARGIN_LEFT, "0")
            m_margin_top = regs.GetValue(PS_MARGIN_TOP, "0")
            m_margin_right = regs.GetValue(PS_MARGIN_RIGHT, "0")
            m_margin_bottom = regs.GetValue(PS_MARGIN_BOTTOM, "0")
            regs.Close()
        Else
            m_header = ""
            m_footer = ""
            m_margin_left = "0"
            m_margin_top = "0"
            m_margin_right = "0"
            m_margin_bottom = "0"
        End If
    End Sub

    Public Sub Clear()
        Write("", "", "0", "0", "0", "0")
    End Sub

    Public Sub Restore()
        Write(m_header, m_footer, m_margin_left, m_margin_top, m_margin_right, m_margin_bottom)
    End Sub

    Public Sub Write(ByVal header As String, ByVal footer As String, ByVal mleft As String, ByVal mtop As String, ByVal mright As String, ByVal mbottom As String)
        ' The key is opened writable. If it does not exist, nothing is written and no key is
        ' created, so Clear and Restore then do nothing.
        Dim regs As RegistryKey = Registry.CurrentUser.OpenSubKey(REGS_PAGESETUP, True)
        If regs IsNot Nothing Then
            regs.SetValue(PS_HEADER, header)
            regs.SetValue(PS_FOOTER, footer)
            regs.SetValue(PS_MARGIN_LEFT, mleft)
            regs.SetValue(PS_MARGIN_TOP, mtop)
            regs.SetValue(PS_MARGIN_RIGHT, mright)
            regs.SetValue(PS_MARGIN_BOTTOM, mbottom)
            regs.Close()
        End If
    End Sub
End Class
