' Dialog whose OK and Cancel handlers set DialogResult and then close, letting a ShowDialog caller
' read the choice.
Option Strict Off
Option Explicit On

Public Class GDlg_BMarkItem

#Region "Form Events"
    ''' <summary>
    ''' DialogResult is assigned before Close so the value is still there once the form has closed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
#End Region

#Region "Form Events"
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
