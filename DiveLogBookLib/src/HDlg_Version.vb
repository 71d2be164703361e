''' <summary>
''' The About box: the program's name, version and copyright, read from the started program.
''' </summary>
Public Class HDlg_Version

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub HDlg_Version_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' My.Application.Info describes the entry assembly, that is the program, not this library.
        With My.Application.Info
            Me.Text = "About " & .AssemblyName
            Me.lbName.Text = .AssemblyName
            Me.lbVersion.Text = "Version " & .Version.ToString()
            Me.lbCopyright.Text = .Copyright
        End With
        Dim local As New CDCLocalize(True, False)
        If Not (local Is Nothing) Then
            Me.OK_Button.Text = local.GetDCString("ID_OPTION_OK")
            local = Nothing
        End If
    End Sub
End Class
