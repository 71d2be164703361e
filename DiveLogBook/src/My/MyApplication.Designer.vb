Option Strict On
Option Explicit On


Namespace My
    
    Partial Friend Class MyApplication
        
        <Global.System.Runtime.InteropServices.DllImportAttribute("user32.dll", EntryPoint:="FindWindow", CharSet:=Global.System.Runtime.InteropServices.CharSet.Auto)>  _
        Public Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As System.IntPtr
        End Function
        
        <Global.System.Runtime.InteropServices.DllImportAttribute("user32.dll")>  _
        Public Shared Function SetForegroundWindow(ByVal hWnd As System.IntPtr) As Boolean
        End Function
        
        <Global.System.Runtime.InteropServices.DllImportAttribute("user32.dll")>  _
        Public Shared Function GetForegroundWindow() As System.IntPtr
        End Function
        
        <Global.System.Runtime.InteropServices.DllImportAttribute("user32.dll")>  _
        Public Shared Function GetWindowThreadProcessId(ByVal hWnd As System.IntPtr, ByVal lpdwProcessId As System.IntPtr) As System.IntPtr
        End Function
        
        <Global.System.Runtime.InteropServices.DllImportAttribute("user32.dll")>  _
        Public Shared Function AttachThreadInput(ByVal hAttach As System.IntPtr, ByVal hAttachTo As System.IntPtr, ByVal fAttach As Integer) As System.IntPtr
        End Function
        
        <Global.System.Runtime.InteropServices.DllImportAttribute("user32.dll")>  _
        Public Shared Function SetActiveWindow(ByVal hWnd As System.IntPtr) As System.IntPtr
        End Function
        
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            If Not My.Application.MainForm Is Nothing Then
                ActivateWindow(My.Application.MainForm.Text)

                Dim objLocalize As New DiveLogBookLib.CDCLocalize(True, False)
                If objLocalize IsNot Nothing Then
                    MessageBox.Show(objLocalize.GetDCString("ID_MSG_ALREADY_EXIST"), "DiveLogBook", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    objLocalize = Nothing
                Else
                    MessageBox.Show("The application has already executed.", "DiveLogBook", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End Sub

        Public Shared Function ActivateWindow(ByVal winTitle As String) As Boolean
            Dim bReturn As Boolean = False
            Dim myHwnd As IntPtr = FindWindow(vbNullString, winTitle)
            If Not myHwnd.Equals(IntPtr.Zero) Then
                bReturn = True
                Dim currentHwnd As IntPtr = GetForegroundWindow()
                If Not currentHwnd.Equals(IntPtr.Zero) Then
                    Dim myThread As IntPtr = GetWindowThreadProcessId(myHwnd, IntPtr.Zero)
                    Dim curThread As IntPtr = GetWindowThreadProcessId(currentHwnd, IntPtr.Zero)
                    If (Not myThread.Equals(IntPtr.Zero)) AndAlso (Not curThread.Equals(IntPtr.Zero)) Then
                        If myThread.Equals(curThread) Then
                            SetForegroundWindow(myHwnd)
                        Else
                            If Not AttachThreadInput(myThread, curThread, 1) = IntPtr.Zero Then
                                SetForegroundWindow(myHwnd)
                                SetActiveWindow(myHwnd)
                                AttachThreadInput(myThread, curThread, 0)
                            End If
                        End If
                    End If
                End If
            End If
            Return (bReturn)
        End Function
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.ApplicationDefined)
            Me.IsSingleInstance = true
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub
        
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.DiveLogBook.MainForm
        End Sub
    End Class
End Namespace
