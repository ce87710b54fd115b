' Runs the main form's startup, maintenance and background work: it acts on command-line
' parameters, clears old temporary PDFs and folders, optimises the database off the UI thread, and
' drives several BackgroundWorkers. A timer tick starts the locking-plan check and, for permitted
' users, the check for new external entries. Completion of the locking-plan check, an order upload
' or a lock-chart download each asks for an order-state refresh. Both the order-state refresh and
' the external check are throttled by last-run timestamps, which are set only when a run
' completes.
Imports System.ComponentModel
Imports System.Threading
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.MainForm
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class frmMain
    Inherits CyriVikFormBase

    Private Delegate Sub GetAnzahlSpl(ByVal o As Object)
    Private Delegate Sub OptimizeDatabaseCompleteMainThreadEventHandler(ByVal ex As Exception)
#Region "Member"
#End Region

#Region "Methods"
    ''' <summary>
    ''' Handles only the first parameter that matches a keyword, an existing file of a known type,
    ''' or a Guid. If the app or catalog update fails to start, the loop stops and any remaining
    ''' parameters are ignored. If the update starts, the form closes.
    ''' </summary>
    Private Sub HandleStartParameter()

        For Each s As String In InfoManager.StartParameter.CommandLine
            If s.ToLower().Equals("udapp") Then
                If Not My.Application.StartUpdate(True) Then
                    Exit For
                End If
                Close()
                Exit Sub
            End If
            If s.ToLower().Equals("uddata") Then
                If Not My.Application.StartCatalogUpdate() Then
                    Exit For
                End If
                Close()
                Exit Sub
            End If
            If s.ToLower().Equals("key") Then
                Controller.ShowZylExpressWizard(CyriVikContext.Current.Articles, Nothing, Nothing, Nothing, True)
                Exit Sub
            End If
            If s.ToLower().Equals("cyl") Then
                Controller.ShowZylExpressWizard(CyriVikContext.Current.Articles, Nothing, Nothing, Nothing, False)
                Exit Sub
            End If
            If s.ToLower().Equals("neu") Then
                Controller.ShowNeuExpressWizard()
                Exit Sub
            End If
            ' File.Exists returns False for directories, so a folder path is treated like any
            ' other unmatched text.
            Dim file As IO.FileInfo = Nothing
            If IO.File.Exists(s) Then
                file = New IO.FileInfo(s)
            End If
            If IsNothing(file) = False Then

                If file.Exists Then
                    Select Case True

                        ' Files with an unmatched extension leave the Select and still reach the
                        ' Guid attempt below.
                        Case {".im2"}.Contains(file.Extension.ToLower())
                            Controller.ImportImd(file.FullName)
                            Exit Sub
                        Case BasicHelper.ExcelFileExtensions.Contains(file.Extension.ToLower())
                            Controller.ShowExcelImportWizard(CyriVikContext.Current.Articles, Nothing, file.FullName)
                            Exit Sub
                        Case {".json"}.Contains(file.Extension.ToLower())
                            Controller.ImportNaaJson(file.FullName)
                            Exit Sub
                        Case Else
                    End Select
                End If
            End If
            ' Any text that is not a valid Guid makes the constructor throw, and that error is
            ' swallowed, so unknown parameters are skipped silently.
            Try
                Controller.ShowOrderByID(New Guid(s))
            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub ShowNewsScreen()
        ' The news dialog is shown only to users outside that role, and only when a web connection
        ' is available.
        If My.User.IsInRole("IKONintern") = False Then
            If MainFormController.CheckWebConnection() Then FrmNews.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Each of the three cleanup steps has its own Try, so a failure in one does not stop the
    ''' others. Within a step, the first error ends that step's loop.
    ''' </summary>
    Private Shared Sub RemoveTmpPdfs()
        Try
            For Each file In IO.Directory.GetFiles(Application.StartupPath, "*.pdf").ToList
                IO.File.Delete(file)
            Next
        Catch
        End Try
        Try
            For Each directory In IO.Directory.GetDirectories(Configuration.CyriVikPath.CyriVikTempPath).ToList
                ' The print folder is excluded here because its PDFs are aged one file at a time
                ' in the third step.
                If directory.Equals(Configuration.CyriVikPath.CyriVikTempPrintPath, StringComparison.OrdinalIgnoreCase) Then
                    Continue For
                End If
                ' DateDiff with DateInterval.Day counts calendar-day boundaries. A folder created
                ' on the 1st is removed from the 11th onward, whatever the time of day.
                If DateDiff(DateInterval.Day, IO.Directory.GetCreationTime(directory), Date.Today) >= 10 Then
                    IO.Directory.Delete(directory, True)
                End If
            Next
        Catch
        End Try
        Try
            Dim pdfFiles As List(Of String) = IO.Directory.GetFiles(Configuration.CyriVikPath.CyriVikTempPrintPath, "*.pdf").ToList
            For Each pdfFile In pdfFiles
                If DateDiff(DateInterval.Day, IO.File.GetCreationTime(pdfFile), Date.Today) >= 10 Then
                    IO.File.Delete(pdfFile)
                End If
            Next
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The menu item stays disabled until OptimizeDatabaseCompleteMainThread re-enables it, which
    ''' prevents a second concurrent run.
    ''' </summary>
    Private Sub OptimizeDatabase()
        If ExceptionHandler.ShowQuestion(Resources.OptimizeDatabaseWarning, "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            tmiOptimizeDatabase.Enabled = False
            Dim optimizeDatabaseDelegate As ThreadStart = New ThreadStart(AddressOf InfoManager.OptimizeDatabase)
            ' Delegate BeginInvoke runs InfoManager.OptimizeDatabase on a thread-pool thread.
            ' OptimizeDatabaseComplete is then called on that worker thread, not the UI thread.
            optimizeDatabaseDelegate.BeginInvoke(AddressOf OptimizeDatabaseComplete, Nothing)
        End If
    End Sub

    Private Sub OptimizeDatabaseComplete(ByVal result As IAsyncResult)
        Dim asyncResult As Runtime.Remoting.Messaging.AsyncResult = CType(result, Runtime.Remoting.Messaging.AsyncResult)
        Dim d As ThreadStart = CType(asyncResult.AsyncDelegate, ThreadStart)
        Try
            ' EndInvoke rethrows any exception raised by the optimisation, so the Catch receives
            ' it. Either outcome is marshalled to the UI thread through the form's BeginInvoke.
            d.EndInvoke(result)
            BeginInvoke(New OptimizeDatabaseCompleteMainThreadEventHandler(AddressOf OptimizeDatabaseCompleteMainThread), New Object() {Nothing})
        Catch ex As Exception
            BeginInvoke(New OptimizeDatabaseCompleteMainThreadEventHandler(AddressOf OptimizeDatabaseCompleteMainThread), New Object() {ex})
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. A Nothing argument means success.
    ''' </summary>
    Private Sub OptimizeDatabaseCompleteMainThread(ByVal ex As Exception)
        If ex Is Nothing Then
            ExceptionHandler.ShowInformation(Resources.OptimizeDatabaseSuccess)
        Else
            ExceptionHandler.ShowError(ex.Message, ex.InnerException)
        End If
        tmiOptimizeDatabase.Enabled = True
    End Sub

    Private Sub StartCheckingAnzahlSpl()
        ' Ticks that arrive while a check is still running are dropped, so ticks do not queue up.
        If bgwGetAnzahlSPL.IsBusy Then Return
        bgwGetAnzahlSPL.RunWorkerAsync()
    End Sub
    Private Sub bgwGetAnzahlSPL_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwGetAnzahlSPL.DoWork
        ' The default 0 stays in place if the check throws. SetAnzahlSplLogo then shows the normal
        ' icon.
        e.Result = 0
        Try
            e.Result = MainFormController.CheckForLockingPlans
        Catch
        End Try
    End Sub

    Private Sub bgwGetAnzahlSPL_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwGetAnzahlSPL.RunWorkerCompleted
        ' StartUpdateOrderStates is requested after every check, but its own throttle decides
        ' whether it actually runs.
        SetAnzahlSplLogo(e.Result)
        StartUpdateOrderStates()
    End Sub

    Private Sub tmrGetAnzahlSPL_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGetAnzahlSPL.Tick
        StartCheckingAnzahlSpl()
        If ContextSecurityHelper.MaySeePridarixIntern Then
            StartCheckForNewFromExtern()
        End If
    End Sub

    Private Sub SetAnzahlSplLogo(ByVal anzahl As Object)
        ' RunWorkerCompleted normally arrives on the UI thread already. This guard covers calls
        ' from other threads by re-posting the same call through the GetAnzahlSpl delegate.
        If InvokeRequired = True Then
            BeginInvoke(New GetAnzahlSpl(AddressOf SetAnzahlSplLogo), New Object() {anzahl})
            Exit Sub
        End If

        Dim _anzahlSPL As Integer
        ' The result is parsed from its text form. For example, 3 gives the available-plans icon,
        ' while 0, a negative number, Nothing or non-numeric text gives the default icon.
        Dim _success As Boolean = anzahl IsNot Nothing AndAlso Integer.TryParse(anzahl.ToString, _anzahlSPL)
        If (_anzahlSPL <= 0) OrElse _success = False Then
            tsbGetLockingPlans.Image = My.Resources.GetLockingPlans_16x16.ToBitmap
            Exit Sub
        End If
        tsbGetLockingPlans.Image = My.Resources.LockingPlansAvailableGross_16x16.ToBitmap
    End Sub

    Private Sub bgwSendOrder_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSendOrder.DoWork
        e.Result = 0
        ' _sendOrderEx is shared with the completion handler and tells it whether e.Result holds a
        ' success message or an error message.
        _sendOrderEx = Nothing
        Try
            e.Result = Controller.SendOrder()
        Catch ex As Exception
            _sendOrderEx = ex
            e.Result = ex.Message
        End Try
    End Sub

    Private Sub bgwSendOrder_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwSendOrder.RunWorkerCompleted
        If Not _sendOrderEx Is Nothing Then
            ExceptionHandler.ShowError(e.Result.ToString, _sendOrderEx)
        Else
            ExceptionHandler.ShowInformation(e.Result.ToString)
        End If
        Controller.CurrentView.SetNotificationText(Resources.NotificationText_UploadingOrderFinished)
        StartUpdateOrderStates()
    End Sub


    ''' <summary>
    ''' This handler is Shared because it touches no form state. If the download throws, the result
    ''' stays 0 and the completion handler shows "0".
    ''' </summary>
    Private Shared Sub bgwLoadLockcharts_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLoadLockcharts.DoWork
        e.Result = 0
        Try
            e.Result = MainFormController.DownloadLockingPlans
        Catch
        End Try
    End Sub

    Private Sub bgwLoadLockcharts_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwLoadLockcharts.RunWorkerCompleted
        ExceptionHandler.ShowInformation(e.Result.ToString)
        Controller.CurrentView.SetNotificationText(Resources.NotificationText_DownloadingLockchartsFinished)
        Try
            ' After a download, an open orders view is switched to a template filter. Any error
            ' from the cast or the filter is swallowed, so the order-state refresh below still
            ' runs.
            If Controller.CurrentView.ViewType = MainViewBase.View.Orders Then
                Dim orderView = CType(Controller.CurrentView, MainView_Orders)
                Dim f As New OrderFilter
                f.OrderType = OrderType.Template
                orderView.SetOrderFilter(f)
            End If
        Catch ex As Exception

        End Try

        StartUpdateOrderStates()
    End Sub

    Private Sub tmiFile_Click(sender As Object, e As EventArgs) Handles tmiFile.Click
        RefreshMenuItemStates()
    End Sub

    ''' <summary>
    ''' Runs on every Shown event. Authentication is checked with False as its argument.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Controller.CheckForCatalogUpdates()
        MainFormController.CheckAuthentication(False)
    End Sub

#Region "Update Order States"

    Private Sub StartUpdateOrderStates()
        If bgwUpdateOrderStates.IsBusy Then Exit Sub
        ' The interval is measured from the last completion. For example, a run finishing at 9:00
        ' blocks requests made at 9:05, and the next request after 9:10 starts a new run.
        If _lastRunUpdateOrderStates.AddMinutes(10) > Date.Now Then Exit Sub
        bgwUpdateOrderStates.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' The True argument is passed on to Controller.UpdateOrderStates unchanged.
    ''' </summary>
    Private Sub bgwUpdateOrderStates_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwUpdateOrderStates.DoWork
        Controller.UpdateOrderStates(True)
    End Sub

    Private Sub bgwUpdateOrderStates_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUpdateOrderStates.RunWorkerCompleted
        _lastRunUpdateOrderStates = Date.Now
    End Sub

#End Region

#Region "Check for new From Extern"

    Private Sub StartCheckForNewFromExtern()
        If bgwCheckForNewFromExtern.IsBusy Then Exit Sub
        If _lastRunCheckForNewFromExtern.AddMinutes(3D) > Date.Now Then Exit Sub
        ' Whether the orders view is showing is read here on the UI thread and handed to the
        ' worker as its argument, so DoWork does not touch the view.
        bgwCheckForNewFromExtern.RunWorkerAsync(Controller IsNot Nothing AndAlso Controller.CurrentView IsNot Nothing AndAlso
            Controller.CurrentView.ViewType = MainViewBase.View.Orders)
    End Sub

    Private Sub bgwCheckForNewFromExtern_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwCheckForNewFromExtern.DoWork
        ' AndAlso short-circuits, so CheckForNewFromExtern is called only when the permission
        ' check passes and the orders view was showing. Otherwise the result is False.
        e.Result = ContextSecurityHelper.MaySeePridarixIntern AndAlso
            CBool(e.Argument) AndAlso
            MainFormController.CheckForNewFromExtern
    End Sub

    Private Sub bgwCheckForNewFromExtern_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCheckForNewFromExtern.RunWorkerCompleted
        ' Both menu items are reset to the normal colour first. They are highlighted only when the
        ' worker finished without error and reported True.
        _lastRunCheckForNewFromExtern = Date.Now
        tmiPRIDARIX.BackColor = SystemColors.Control
        tmiShowNewFromExtern.BackColor = SystemColors.Control
        If e.Error Is Nothing AndAlso CBool(e.Result) Then
            tmiPRIDARIX.BackColor = Color.PaleGoldenrod
            tmiShowNewFromExtern.BackColor = Color.PaleGoldenrod
        End If
    End Sub

#End Region

#End Region

End Class
