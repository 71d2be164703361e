''' <summary>
''' The dive simulator window. It is given the data object of the log book.
''' </summary>
Public Class TDlg_Sim
    Private m_objData As CDCData

    Public Sub initializeDC(ByVal objData As CDCData)
        m_objData = objData
    End Sub

    Private Sub TDlg_Sim_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Size = My.Settings.g_SimWndSize
    End Sub
End Class
