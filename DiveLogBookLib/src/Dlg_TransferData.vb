Imports System.Threading

''' <summary>
''' Downloads the logs of the current model's dive computer before an upload, the same way as
''' Tools > Transfer, then refreshes the log list and closes itself.
''' </summary>
Public Class Dlg_TransferData
    Private m_objComm As CDCComm
    Private m_objData As CDCData
    Private m_objLocalize As CDCLocalize
    Private m_dcList As DC_list
    ''' <summary>
    ''' Raised by the Cancel button or by choosing Cancel at the not-connected prompt; the wait and
    ''' save loops poll it, and it decides the DialogResult.
    ''' </summary>
    Private m_bCancel As Boolean = False

    Public Sub New(ByVal objComm As CDCComm, ByVal objData As CDCData, ByVal objLocalize As CDCLocalize, ByVal dcList As DC_list)
        InitializeComponent()
        m_objComm = objComm
        m_objData = objData
        m_objLocalize = objLocalize
        m_dcList = dcList
    End Sub

    Private Sub Dlg_TransferData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not (m_objLocalize Is Nothing) Then
            Me.Text = m_objLocalize.GetDCString("ID_TOOLBAR_TRANS")
            Cancel_Button.Text = m_objLocalize.GetDCString("ID_OPTION_CANCEL")
        End If
    End Sub

    Private Sub Dlg_TransferData_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Lets the dialog paint before the transfer, which runs on the UI thread, takes over.
        Application.DoEvents()
        Dim nErr As Integer = TransferFromDevice()
        If nErr <> 0 Then
            ' The comm layer's text first, then the data layer's, else the bare code.
            Dim strKey As String = m_objComm.ErrCodeToLocalizeKey(nErr)
            If strKey.Length = 0 Then strKey = m_objData.ErrCodeToLocalizeKey(nErr)
            If strKey.Length > 0 Then
                MsgBox(m_objLocalize.GetDCString(strKey), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)
            Else
                MsgBox("Technical code: " & nErr.ToString(), MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, Me.Text)
            End If
        End If
        ' The list is refreshed even after an error or a cancel, because logs saved before the
        ' stop stay stored.
        m_dcList.UpdateDiveLogList(False)
        ' Assigning DialogResult to a modal dialog closes it.
        If m_bCancel Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ' Cancel only raises the flag; the download loop ends, closes the device and then the dialog.
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        m_bCancel = True
        Cancel_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' Finds the current model among the supported ones, opens its first connected unit (with
    ''' Retry/Cancel while none answers), downloads, saves each log with its PGT and closes the
    ''' unit. Returns the first error code, or 0.
    ''' </summary>
    Private Function TransferFromDevice() As Integer
        Dim nErr As Integer = 0
        Dim strModel As String = m_objData.GetProduct(True).CurrentProduct
        Dim aryModel As Array = m_objComm.EnumSupportedModel(m_objData.PlugInFolder)
        Dim nModel As Integer = -1
        Dim i As Integer

        ' With no plug-in models, or with the current model not among them, nothing is opened and
        ' 0 comes back, so the dialog closes with OK and shows no message.
        If aryModel Is Nothing Then Return 0
        For i = 0 To aryModel.GetUpperBound(0)
            If String.Compare(aryModel.GetValue(i).Name.ToString(), strModel) = 0 Then
                nModel = i
                Exit For
            End If
        Next
        If nModel < 0 Then Return 0

        Dim objModelInfo As New CModelInfo(aryModel(nModel))
        Dim objProductInfo As CProductInfo = m_objData.GetProduct(True).GetProductInfo(strModel, False)
        Dim aryDev As Array
        ' Repeats until a listed unit opens; a failed Open shows the same prompt as no unit found.
        ' Cancelling here returns 0, so it is not reported as an error.
        Do
            aryDev = m_objComm.EnumConnectedDev(objModelInfo, False)
            If Not (aryDev Is Nothing) AndAlso aryDev.GetLength(0) > 0 Then
                If m_objComm.Open(objProductInfo, objModelInfo, New CConnectedDevInfo(aryDev(0)), False) Then Exit Do
            End If
            If MsgBox(m_objLocalize.GetDCString("ID_MSG_NOT_CONNECTED"), MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation, Me.Text) = MsgBoxResult.Cancel Then
                m_bCancel = True
            End If
            If m_bCancel Then Return 0
        Loop

        m_objComm.RequestDownload()
        Dim eStatus As CDCComm.DCDownloadStatus
        ' Polls every 100 ms; DoEvents keeps the Cancel button working. If Cancel ends the wait
        ' while the status is still PROC, neither branch below runs and no log is saved.
        Do
            Application.DoEvents()
            Thread.Sleep(100)
            eStatus = m_objComm.CacheStatus
        Loop While eStatus = CDCComm.DCDownloadStatus.PROC AndAlso Not m_bCancel

        If eStatus = CDCComm.DCDownloadStatus.FAIL Then
            nErr = m_objComm.CacheErrorReason
        ElseIf eStatus = CDCComm.DCDownloadStatus.FILL Then
            Dim objList As CLogDatalist = m_objComm.GetLogDataList()
            Dim objLog As CLogData
            Dim nIdx, nSurfaceHour, nSurfaceMinute As Integer
            pbTransfer.Style = ProgressBarStyle.Blocks
            ' Max keeps Maximum at least 1 for an empty list; with 3 logs, Maximum is 3 and Value
            ' steps 1, 2, 3.
            pbTransfer.Maximum = Math.Max(CInt(objList.Count()), 1)
            For i = 0 To CInt(objList.Count()) - 1
                objLog = objList.Item(i)
                nIdx = -1
                ' A Nothing entry leaves nIdx at -1, so it stops the loop like a failed save, and
                ' the code comes from lastException.
                If Not (objLog Is Nothing) Then nIdx = m_objData.SaveLogData(objLog, False)
                If nIdx = -1 Then
                    nErr = m_objData.lastException.ErrorCode
                    Exit For
                End If
                ' Both surface values start at 0 and are passed unchanged by this method for every
                ' log.
                m_objData.UpdatePGTList(nIdx, nSurfaceHour, nSurfaceMinute)
                pbTransfer.Value = i + 1
                Application.DoEvents()
                ' Logs saved before this point are kept when the user cancels mid-way.
                If m_bCancel Then Exit For
            Next
        End If

        If m_objComm.IsOpened Then
            ' A close error is reported only when nothing failed earlier, so the first error code
            ' wins.
            If Not m_objComm.Close(False) AndAlso nErr = 0 Then nErr = m_objComm.lastException.ErrorCode
        End If
        Return nErr
    End Function
End Class
