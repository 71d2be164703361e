''' <summary>
''' Runs a long data operation on a worker thread while a modal dialog shows progress, then closes
''' itself. Call initialize first, then ReadFile, which fills the index array from the file;
''' UpdateList walks that array, so it needs a prior ReadFile. Each worker sets a fresh
''' ManualResetEvent when done, and a half-second timer, started once the dialog is shown, polls
''' that event and copies _CurrentIndex into the progress bar. The dialog returns OK, or Abort when
''' no indices came back.
''' </summary>
Public Class TDlg_ImprtProgress

    Private _objData As CDCData
    Private _fileName As String
    Private _objLocalize As CDCLocalize

    Private _arLogIdx As System.Array
    Private _manualEvent As Threading.ManualResetEvent
    Private _CurrentIndex As Int32
    Private _timer As Timer

    Public Sub initialize(ByVal objData As CDCData, _
                          ByVal fileName As String, _
                          ByVal Localize As CDCLocalize)

        _objData = objData
        _fileName = fileName
        _objLocalize = Localize

    End Sub

    Public Function ReadFile() As DialogResult


        ' Close any event left from an earlier run so the worker and the timer share one new,
        ' unset event.
        If Not _manualEvent Is Nothing Then
            _manualEvent.Close()
            _manualEvent = Nothing
        End If

        pbReading.Style = ProgressBarStyle.Marquee
        pbReading.Maximum = 100

        _CurrentIndex = 0
        _manualEvent = New Threading.ManualResetEvent(False)

        Dim myThread As New Threading.Thread(AddressOf ThreadRead)
        myThread.Priority = Threading.ThreadPriority.BelowNormal
        ' The worker runs while ShowDialog blocks, until OnTimer sees the event set and closes the
        ' form.
        myThread.Start()

        'starts the Timer 
        Return ShowDialog()

    End Function

    Public Function UpdateList() As DialogResult

        If Not _manualEvent Is Nothing Then
            _manualEvent.Close()
            _manualEvent = Nothing
        End If

        pbReading.Style = ProgressBarStyle.Blocks

        _CurrentIndex = 0
        _manualEvent = New Threading.ManualResetEvent(False)
        ' Needs _arLogIdx from an earlier ReadFile; the bar advances one step per array entry.
        pbReading.Maximum = _arLogIdx.Length
        Dim myThread As New Threading.Thread(AddressOf ThreadUpdate)
        myThread.Start()

        Return ShowDialog()

    End Function

#Region "Properties"

    Public ReadOnly Property IndexArray() As System.Array
        Get
            Return _arLogIdx
        End Get
    End Property

#End Region

    Private Sub TDlg_ImprtProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        lbReading.Text = ""
        If Not _objLocalize Is Nothing Then
            lbReading.Text = _objLocalize.GetDCString("ID_MSG_WAIT_FOR_LOADING")
        End If

        ' Falls back to the fixed English message when there is no localizer or it returns an
        ' empty string.
        If lbReading.Text.Length = 0 Then
            lbReading.Text = "Loading log data from LGB file. Please wait for a moment!"
        End If

    End Sub

    Private Sub TDlg_ImprtProgress_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        'Instantiate _timer
        _timer = New Timer()

        'Hook up the Tick event for the _timer
        AddHandler _timer.Tick, New EventHandler(AddressOf OnTimer)

        'Set the Interval to half a second.
        _timer.Interval = 500
        ' Ticks begin only once the dialog is visible, and each one calls OnTimer.
        _timer.Enabled = True


    End Sub


#Region "Threads"

    Sub ThreadRead()

        _arLogIdx = _objData.ImportDataFile(_fileName, False)

        _manualEvent.Set()

    End Sub

    Sub ThreadUpdate()

        Dim iLogIdx As Integer
        Dim iSurfaceHour, iSurfaceMinute As Int32

        iSurfaceHour = 0
        iSurfaceMinute = 0

        iLogIdx = -1

        _CurrentIndex = 0

        For i As Integer = 0 To _arLogIdx.Length - 1

            iLogIdx = CInt(_arLogIdx.GetValue(i))
            ' Entries below zero are skipped but still advance the progress value.
            If (iLogIdx > -1) Then
                _objData.UpdatePGTList(iLogIdx, iSurfaceHour, iSurfaceMinute)
            End If
            _CurrentIndex = i
        Next

        _manualEvent.Set()

    End Sub

    Sub OnTimer(ByVal sender As Object, ByVal e As EventArgs)

        Dim bNotSignaled As Boolean

        pbReading.Value = _CurrentIndex
        pbReading.Refresh()

        ' The comparison makes this branch run only when WaitOne reports the event set within 100
        ' ms; otherwise the tick just refreshes the bar.
        If Not (bNotSignaled = _manualEvent.WaitOne(100, False)) Then

            ' One way or another, the thread is finished. We can stop the 
            ' _timer and close the splash screen.

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            ' A missing or empty index array makes the caller get Abort instead of OK.
            If (_arLogIdx Is Nothing) OrElse (0 = _arLogIdx.Length) Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Abort
            End If

            _timer.Stop()
            _timer.Dispose()
            _timer = Nothing
            Me.Close()
        End If

        ' In marquee mode the value only animates: it climbs by 10 per tick and wraps, so 100
        ' becomes 110, which exceeds Maximum 100 and resets to 0.
        If pbReading.Style = ProgressBarStyle.Marquee Then
            _CurrentIndex = _CurrentIndex + 10
            If _CurrentIndex > pbReading.Maximum Then
                _CurrentIndex = 0
            End If
        End If

    End Sub

#End Region


End Class
