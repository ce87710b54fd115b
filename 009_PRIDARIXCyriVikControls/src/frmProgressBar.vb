''' <summary>
''' Progress dialog that runs registered workers one after another on a single BackgroundWorker,
''' starting when the form is shown. Each worker's DoWork handler is attached to bgwRun only while
''' that worker is current. Its notifications are relayed through ReportProgress to update the label
''' and bar, and its result is stored under its name when it completes. Completion starts the next
''' worker, or stops early when a worker that exits on failure has failed, and the form closes once
''' no worker is left; the user cannot close it while one is running.
''' </summary>
Public Class frmProgressBar
    ''' <summary>
    ''' Workers keyed by name; _resultList has the same keys, each holding Nothing until that worker
    ''' completes.
    ''' </summary>
    Private ReadOnly _workerList As New Dictionary(Of String, ProgressBarDlg.ProgressBarDialogWorker)
    Private ReadOnly _resultList As New Dictionary(Of String, Object)
    Private _currentWorker As ProgressBarDlg.ProgressBarDialogWorker = Nothing

#Region " Properties "

    ''' <summary>
    ''' Gets/Sets the result Value
    ''' </summary>
    Public Property Result() As Object

    Public Property LastWorkerName As String

#End Region

    Public Sub New()
        InitializeComponent()
        LastWorkerName = Nothing
    End Sub

    Public Sub AddWorker(worker As ProgressBarDlg.ProgressBarDialogWorker)
        ' The default name counts existing workers, so a third worker becomes ProgressBarWorker3;
        ' if that name was already used explicitly, the worker is ignored.
        AddWorker("ProgressBarWorker" & (_workerList.Count + 1).ToString, worker)
    End Sub

    Public Sub AddWorker(workerName As String, worker As ProgressBarDlg.ProgressBarDialogWorker)
        ' Workers bound to another dialog, or registered under an existing name, are silently
        ' dropped.
        If worker.Dialog.Equals(Me) AndAlso Not _workerList.ContainsKey(workerName) Then
            AddHandler worker.Notification, AddressOf Worker_Notification
            _workerList.Add(workerName, worker)
            _resultList.Add(workerName, Nothing)
        End If
    End Sub

    Public Function GetWorkerResult(workerName As String) As Object
        If Not _resultList.ContainsKey(workerName) Then Return Nothing

        Return _resultList(workerName)
    End Function

    Public Sub IncreaseBar()
        ' From a background thread the call is marshalled to the UI thread, and EndInvoke blocks
        ' until the bar has been advanced.
        If Me.InvokeRequired Then
            Dim asyncResult As IAsyncResult = Me.BeginInvoke(New SubNoParametersDelegate(AddressOf IncreaseBar))
            Me.EndInvoke(asyncResult)
            Application.DoEvents()
            Return
        End If
        SetProgressBarValue(ProgressBar1.Value + 1)
    End Sub

#Region "Private"

    Private Sub SetInfoText(txt As String)
        SetInfoText(txt, True)
    End Sub

    Private Sub SetInfoText(txt As String, doEvents As Boolean)
        If lblInfo.Text = txt Then Return
        lblInfo.Text = txt
        If doEvents Then Application.DoEvents()
    End Sub

    Private Sub SetProgressBarValue(newValue As Integer)
        If ProgressBar1.Value = newValue Then Return
        ' Clamped to the bar's range, e.g. 105 on a 0–100 bar becomes 100, which avoids the
        ' exception ProgressBar throws for out-of-range values.
        ProgressBar1.Value = Math.Min(Math.Max(ProgressBar1.Minimum, newValue), ProgressBar1.Maximum)
        Application.DoEvents()
    End Sub

    Private Sub RunNextWorker()
        ' With no current worker the first entry is chosen; otherwise the entry after the current
        ' one. E.g. with A, B, C and B current, the loop flags B and picks C; after C nothing is
        ' picked and RunWorker closes the form.
        Dim doRunWorker As Boolean = (_currentWorker Is Nothing)
        Dim worker As ProgressBarDlg.ProgressBarDialogWorker = Nothing
        For Each item As KeyValuePair(Of String, ProgressBarDlg.ProgressBarDialogWorker) In _workerList
            If doRunWorker Then
                LastWorkerName = item.Key
                worker = item.Value
                Exit For
            End If
            If item.Value.Equals(_currentWorker) Then doRunWorker = True
        Next
        RunWorker(worker)
    End Sub

    Private Sub RunWorker(worker As ProgressBarDlg.ProgressBarDialogWorker)
        If _currentWorker IsNot Nothing Then
            ' Detaching the previous handler keeps a single DoWork handler on the shared bgwRun,
            ' so the next run does not execute earlier workers again.
            RemoveHandler bgwRun.DoWork, AddressOf _currentWorker.BackgroundWorker_DoWork
            _currentWorker = Nothing
        End If
        tmAutoProgress.Enabled = False

        If worker IsNot Nothing Then
            _currentWorker = worker
            _resultList(LastWorkerName) = Nothing
            AddHandler bgwRun.DoWork, AddressOf _currentWorker.BackgroundWorker_DoWork
            _currentWorker.InitControl(lblInfo, ProgressBar1)
            ' A positive TimerInterval lets the timer advance the bar by one step per tick instead
            ' of following reported percentages.
            If _currentWorker.TimerInterval > 0 Then
                tmAutoProgress.Interval = _currentWorker.TimerInterval
                tmAutoProgress.Enabled = (tmAutoProgress.Interval > 0)
            Else
                tmAutoProgress.Enabled = False
            End If
            bgwRun.RunWorkerAsync()
        Else
            ' _currentWorker is already Nothing here, so the FormClosing check lets this close go
            ' through.
            Close()
        End If
    End Sub

    Private Sub frmProgressBar_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        RunNextWorker()
    End Sub

    Private Sub frmProgressBar_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Refuses a user close while a worker is current.
        If e.CloseReason = CloseReason.UserClosing AndAlso _currentWorker IsNot Nothing Then
            e.Cancel = True
        End If
    End Sub

#End Region

#Region " BackgroundWorker "

    Private Sub tmAutoProgress_Tick(sender As Object, e As EventArgs) Handles tmAutoProgress.Tick
        IncreaseBar()
    End Sub

    Private Sub Worker_Notification(sender As Object, e As PRIDARIX.CyriVik.Common.NotificationEventArgs)
        Try
            ' Notifications are relayed only while bgwRun runs, with the event args passed as
            ' UserState for the ProgressChanged handler; any exception from ReportProgress is
            ' swallowed.
            If Me.bgwRun.IsBusy Then
                Me.bgwRun.ReportProgress(e.PercentComplete, e)
            End If
        Catch
            'Ignore
        End Try
    End Sub

    Private Sub bgwRun_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwRun.ProgressChanged
        _currentWorker.BackgroundWorker_ProgressChanged(sender, e)
        SetInfoText(DirectCast(e.UserState, PRIDARIX.CyriVik.Common.NotificationEventArgs).Notification)
        If tmAutoProgress.Enabled Then Return
        ' The percentage is scaled to the bar maximum and floored, e.g. 37% of a 200 maximum gives
        ' 74.
        SetProgressBarValue(Convert.ToInt32(Math.Floor(e.ProgressPercentage * (ProgressBar1.Maximum / 100))))
    End Sub

    Private Sub bgwRun_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRun.RunWorkerCompleted
        _currentWorker.BackgroundWorker_RunWorkerCompleted(sender, e)

        ' A cancelled or failed run stores Nothing. Result holds the value of the last completed
        ' worker, while the per-name copy is kept in _resultList.
        Result = If(e.Cancelled OrElse e.Error IsNot Nothing, Nothing, e.Result)

        _resultList(LastWorkerName) = Result

        ' A failed worker marked ExitOnFailure ends the sequence and closes the form, skipping the
        ' remaining workers.
        If _currentWorker.ExitOnFailure AndAlso _currentWorker.HasFailed Then
            RunWorker(Nothing)
        Else
            RunNextWorker()
        End If
    End Sub

#End Region

End Class
