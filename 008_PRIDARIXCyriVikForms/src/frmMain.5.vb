' Part of the main form that decides whether the current order may go on to the Vmatrix step,
' takes part in switching databases, and keeps menus and toolbar buttons matched to the loaded
' order, the active view and the user's rights. When the current order changes, the menus are
' refreshed first, and then HandleDatabaseChange is added or removed so that its save and close
' prompts run only while an order exists. HandleDatabaseChanging and HandleDatabaseChange both
' step through the Check, Question and Commit stages of the same argument object. On closing, the
' form first closes the order, then saves its window position, and it stays open while a
' background worker is busy, mirroring RestoreWindowPosition.
Imports log4net
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.TableValues
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.MainViewBase
Imports PRIDARIX.CyriVik.Controls.ProgressBarDlg
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.ApplicationContext

Partial Public Class frmMain
    Inherits CyriVikFormBase

#Region " Open Documentation "

    ''' <summary>
    ''' Runs its checks in order and returns False with a message at the first one that fails. A
    ''' True result also means the order date has been set if it was missing, so the function
    ''' changes the order head as well as checking it.
    ''' </summary>
    Private Function CheckOrderIsReadyForVmatrix() As Boolean
        If CyriVikContext.CurrentAuftragsKopfRow Is Nothing Then
            ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Message_OpenOrderPerDoubleClic)
            Return False
        ElseIf CyriVikContext.CurrentAuftragsKopfRow.IsReadOnlySpl Then
            ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Message_NotAllowdForLockcharts)
            Return False
        ElseIf CyriVikContext.CurrentAuftragsKopfRow.KundenNr = "9999" AndAlso CyriVikContext.CurrentAuftragsKopfRow.AbweichendeKdNr <> "2" AndAlso CyriVikContext.CurrentAuftragsKopfRow.AbweichendeKdNr.Length < 5 Then
            ExceptionHandler.ShowInformation("Abweichende Kundennummer muss angegeben werden")
            Return False
        End If

        ' Only Cliq and Standby orders get the full order check. The type is read from the first
        ' head row of the current order.
        If {AuftragsArt.Cliq, AuftragsArt.Standby}.Contains(CyriVikContext.Current.CurrentOrder.AuftragsKopf(0).AuftragsArt) Then
            'Hier jetzt noch überprüfen ob alle Positionen die letzte Änderungsversion benuzten.
            Dim resArgs = OrderManager.CheckOrder(CyriVikContext.Current.CurrentOrder, CyriVikContext.Current.CurrentPositionView.CurrentView, CyriVikContext.Current.Articles, Nothing, ContextSecurityHelper.MayDocumentSVA())
            ' Or evaluates both collections, so a warning alone is enough to ask the user.
            If resArgs IsNot Nothing AndAlso (resArgs.Errors.Any() Or resArgs.Warnings.Any()) Then
                ' Any answer other than Yes hands control back to the controller's order check and
                ' refuses the step. Yes carries on despite the findings.
                If ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.SendOrder_OrderCheck_Errors, Localisation.Properties.Resources.SendOrder_Title, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
                    Controller.CheckOrder()
                    Return False
                End If
            End If
        End If

        ' Reached only after every check passed. An order date that already exists is kept.
        If CyriVikContext.CurrentAuftragsKopfRow.IsBestellDatumNull Then
            CyriVikContext.CurrentAuftragsKopfRow.BestellDatum = DateTime.Now
        End If

        Return True
    End Function


#End Region

    ''' <summary>
    ''' Reacts to each stage of a database switch. AbortandRestart only clears the restart request.
    ''' Every other stage is skipped once the switch is cancelled.
    ''' </summary>
    Friend Sub HandleDatabaseChanging(ByVal e As AppConfig.DatabaseChangingArgs)
        If e.State = AppConfig.DatabaseChangingState.AbortandRestart Then
            e.RestartAfterCommit = False
        ElseIf Not e.Cancel Then
            If e.State = AppConfig.DatabaseChangingState.Check Then
                e.SetMessageHandlerIfEmpty(ExceptionHandler.Current)
                e.QuestionCaptionIcon = My.Resources.DBswitch
                e.AddInfo(Localisation.Properties.Resources.DbSwitch_ForceRestart)
                ' The new connection string is tested right away. A failed test only adds a note
                ' to the question and does not stop the switch.
                If ProgressBarDialog.CheckConnectionString(e.NewConnection.CyriVikConnectionString.ConnectionString) <> ConnectionStringWorkerResult.Connected Then
                    e.AddInfo(Localisation.Properties.Resources.DbSwitch_ConnectionFailed)
                End If
            ElseIf e.State = AppConfig.DatabaseChangingState.Question Then
                If e.Answer <> DialogResult.Yes Then
                    e.StopProcess(True)
                Else
                    ' The chosen connection is recorded as last used as soon as the user agrees,
                    ' before the Commit stage.
                    CyriVikConfig.Current.UserConfiguration.LastUsedConnection = e.NewConnection.Name
                End If
            ElseIf e.State = AppConfig.DatabaseChangingState.Commit Then
                ' Commit asks for a restart, which the Check stage's note told the user about.
                e.RestartAfterCommit = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the URL to the shell through Process.Start. Any failure, such as no registered
    ''' handler, is shown as an error instead of being thrown.
    ''' </summary>
    Private Sub ShowWebsite(ByVal url As String)
        Try
            System.Diagnostics.Process.Start(url)
        Catch ex As Exception
            PRIDARIX.CyriVik.Controls.Common.ExceptionHandler.ShowError(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the button and menu item whose name after its three-character prefix matches the new
    ''' view's name, ignoring case. For example, view OrderHead becomes "orderhead", and
    ''' "tsbOrderHead" minus "tsb" matches it.
    ''' </summary>
    Private Sub HandleViewChangedEvent(ByVal sender As Object, ByVal e As ViewChangedEventArgs)
        Dim mainView As String = e.NewView.ToString.ToLower
        ' The loop converts each item in the main strip to ToolStripButton, so the strip is
        ' expected to hold only buttons.
        For Each tsbx As System.Windows.Forms.ToolStripButton In Me.tsMainFunctions.Items
            tsbx.Checked = (tsbx.Name.Substring(3).ToLower = mainView)
        Next
        ' TryCast skips separators and other items that are not menu items in the View drop-down.
        For Each tsmiX As System.Windows.Forms.ToolStripItem In tmiView.DropDownItems
            Dim tsmi = TryCast(tsmiX, Windows.Forms.ToolStripMenuItem)
            If tsmi IsNot Nothing Then
                tsmi.Checked = (tsmiX.Name.Substring(3).ToLower = mainView)
            End If
        Next
        ' Ctrl+N belongs to New Order only in the NewOrder view and is removed in every other
        ' view.
        If e.NewView = View.NewOrder Then
            tmiNewOrder.ShortcutKeys = Keys.N Or Keys.Control
        Else
            tmiNewOrder.ShortcutKeys = Keys.None
        End If
    End Sub

    ''' <summary>
    ''' With no order, the form falls back to the NewOrder view and stops listening for database
    ''' changes, because HandleDatabaseChange reads CurrentOrder without a null check.
    ''' </summary>
    Private Sub HandleCurrentOrderChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RefreshMenuItemStates()
        If Me.CyriVikContext.CurrentOrder Is Nothing Then
            Controller.SwitchToView(View.NewOrder, 0)
            Me.CyriVikConfig.ConnectionStringManager.RemoveDatabaseChangingHandler(AddressOf HandleDatabaseChange)
        Else
            Me.CyriVikConfig.ConnectionStringManager.AddDatabaseChangingHandler(AddressOf HandleDatabaseChange)
        End If
    End Sub

    ''' <summary>
    ''' Registered only while an order is loaded. At Check it explains that the order will be saved
    ''' if changed and then closed. At Question it does exactly that after a Yes.
    ''' </summary>
    Private Sub HandleDatabaseChange(ByVal e As AppConfig.DatabaseChangingArgs)
        If e.Cancel Then Exit Sub

        If e.State = AppConfig.DatabaseChangingState.Check Then
            e.SetMessageHandlerIfEmpty(ExceptionHandler.Current)
            If Me.CyriVikContext.CurrentOrder.HasChanges Then
                e.AddInfo(Localisation.Properties.Resources.DbSwitch_SaveOrder)
            End If
            e.AddInfo(Localisation.Properties.Resources.DbSwitch_CloseOrder)
        ElseIf e.State = AppConfig.DatabaseChangingState.Question Then
            If e.Answer <> DialogResult.Yes Then
                e.StopProcess(True)
            Else
                If Me.CyriVikContext.CurrentOrder.HasChanges Then
                    ' Saving comes before closing so that unsaved changes are written before the
                    ' order is closed.
                    Controller.CurrentView.SaveCurrentOrder(True, False)
                End If
                Controller.CurrentView.CloseCurrentOrder(False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recalculates the enabled and visible state of every order-related command from whether an
    ''' order is loaded and from ContextSecurityHelper rights. myValue is reused from group to
    ''' group, so each group sets it before its items read it.
    ''' </summary>
    Private Sub RefreshMenuItemStates()
        Dim myValue As Boolean
        Dim orderIsLoaded = (Me.CyriVikContext.CurrentOrder IsNot Nothing)
        Me.CyriVikContext.IsCurrentOrderWriteable = ContextSecurityHelper.MayChangeOrder
        Me.Text = MainFormController.GetTitleString

        myValue = ContextSecurityHelper.MayCreateOrder
        Me.tmiNewOrder.Enabled = myValue
        Me.tsbNewOrder.Enabled = myValue

        myValue = ContextSecurityHelper.MaySave
        Me.tsbSaveOrder.Enabled = myValue
        Me.tmiSaveOrder.Enabled = myValue

        myValue = ContextSecurityHelper.MayDuplicate
        Me.tmiDuplicateOrder.Enabled = myValue


        ' Order parts need a loaded Cliq order, the right to create such orders and at least one
        ' AnlagenKopf row.
        myValue = orderIsLoaded AndAlso ContextSecurityHelper.MayCreateCliqGoOrders AndAlso
              Me.CyriVikContext.CurrentAuftragsKopfRow.AuftragsArt = AuftragsArt.Cliq AndAlso
              Me.CyriVikContext.CurrentOrder.AnlagenKopf IsNot Nothing AndAlso
              Me.CyriVikContext.CurrentOrder.AnlagenKopf.Count <> 0
        ' Only show orderParts for PINS
        myValue = myValue AndAlso orderIsLoaded AndAlso
                (Me.CyriVikContext.CurrentOrder.AnlagenKopf.Item(0).AnlagenTyp = AnlagenTyp.Pin OrElse Me.CyriVikContext.CurrentOrder.AnlagenKopf.Item(0).AnlagenTyp = AnlagenTyp.PinGK)
        ' Because AndAlso stops at a False first part, Item(0) below is read only when AnlagenKopf
        ' has rows.
        Me.tmiOrderParts.Visible = myValue

        Me.tsbCloseOrder.Enabled = orderIsLoaded
        Me.tmiCloseOrder.Enabled = orderIsLoaded

        ' holds for mail sending process as well
        myValue = orderIsLoaded AndAlso ContextSecurityHelper.MaySendOrder(Me.CyriVikContext.CurrentAuftragsKopfRow.AuftragsArtID, Me.CyriVikContext.CurrentAuftragsKopfRow.PRIDARIXAuftrStatusID)
        ' The row is read only when an order is loaded. The send right depends on the order's type
        ' ID and status ID.
        Me.tsbSendOrder.Enabled = myValue
        Me.tmiSendOrder.Enabled = myValue
        myValue = ContextSecurityHelper.MayUpdateOrderStates
        Me.tsbUpdateOrderStates.Enabled = myValue
        Me.tmiUpdateOrderStates.Enabled = myValue

        myValue = ContextSecurityHelper.MayGetLockingPlans
        Me.tsbGetLockingPlans.Enabled = myValue
        Me.tmiGetLockingPlans.Enabled = myValue

        myValue = orderIsLoaded
        Me.tsbPrintCurrentView.Enabled = myValue
        SetEnabledPropertyForMenuItem(Me.tmiPrintOrder, myValue)

        Me.tsbPreviewCurrentView.Enabled = myValue
        SetEnabledPropertyForMenuItem(Me.tmiPreviewOrder, myValue)

        ' The installation chart stays enabled with no order loaded. With an order, it needs an
        ' Anlage whose system is not "E": a null Anlage or system "E" gives False.
        Me.tmiPreviewInstallationChart.Enabled = (Not orderIsLoaded) OrElse (orderIsLoaded AndAlso Me.CyriVikContext.CurrentOrder.Anlage IsNot Nothing AndAlso Me.CyriVikContext.CurrentOrder.Anlage.AnlagenSystem <> "E")
        Me.tmiPrintInstallationChart.Enabled = (Not orderIsLoaded) OrElse (orderIsLoaded AndAlso Me.CyriVikContext.CurrentOrder.Anlage IsNot Nothing AndAlso Me.CyriVikContext.CurrentOrder.Anlage.AnlagenSystem <> "E")

        'no check for electronical installtion chart, because report itself defines if electronical installationchart can be printed
        If ContextSecurityHelper.MayCreateElectronicOrders Then
            ' Equivalent to orderIsLoaded, so electronic charts need both the right and a loaded
            ' order.
            myValue = True And orderIsLoaded
        Else
            myValue = False
        End If
        tmiPrintElectronicInstallationChart.Enabled = myValue
        tmiPreviewElectronicInstallationChart.Enabled = myValue

        'Filter by Template and Kundenauftragsstatus
        myValue = orderIsLoaded AndAlso Me.CyriVikContext.CurrentAuftragsKopfRow.IsReadOnlySpl AndAlso Me.CyriVikContext.CurrentOrder.Anlage IsNot Nothing AndAlso Me.CyriVikContext.CurrentOrder.Anlage.IsSVA AndAlso Me.CyriVikContext.CurrentOrder.Kopf.ContainsTechVals
        ' The myValue computed just above requires a read-only order with an SVA installation and
        ' technical values. Visibility depends on rights alone, while Enabled also needs the
        ' export right.
        Me.tmiPreviewTechValues.Visible = ContextSecurityHelper.MayCreateSVAInstallations()
        Me.tmiPrintTechValues.Visible = ContextSecurityHelper.MayCreateSVAInstallations()
        Me.tmiPreviewTechValues.Enabled = myValue AndAlso ContextSecurityHelper.MayExportTechVals()
        Me.tmiPrintTechValues.Enabled = myValue AndAlso ContextSecurityHelper.MayExportTechVals()

        ' Function Chart
        Me.tmiPreviewFunctionchart.Visible = ContextSecurityHelper.MayDocumentSVA() OrElse ContextSecurityHelper.MaySeePridarixIntern()
        Me.tmiPrintFunctionchart.Visible = ContextSecurityHelper.MayDocumentSVA() OrElse ContextSecurityHelper.MaySeePridarixIntern()
        ' The function chart reuses the technical-values myValue, so it has the same preconditions
        ' as the technical-values items.
        Me.tmiPreviewFunctionchart.Enabled = myValue AndAlso ContextSecurityHelper.MayExportTechVals()
        Me.tmiPrintFunctionchart.Enabled = myValue AndAlso ContextSecurityHelper.MayExportTechVals()

        ' NEW docu only stuff
        Me.tmiPreviewProductionPapers.Visible = ContextSecurityHelper.MayDocumentSVA
        Me.tmiPrintProductionPapers.Visible = ContextSecurityHelper.MayDocumentSVA

        Me.tmiFinishDocuOnlyOrders.Visible = ContextSecurityHelper.MayDocumentSVA

        ' Production papers and the Silca file are enabled only while the customer status is
        ' PreviewProductionPaper or ProductionPaperPrinted, together with both rights.
        myValue = orderIsLoaded AndAlso ContextSecurityHelper.MayExportTechVals AndAlso ContextSecurityHelper.MayDocumentSVA AndAlso
                Me.CyriVikContext.CurrentAuftragsKopfRow IsNot Nothing AndAlso
                    {KundenAuftragsStatus.PreviewProductionPaper, KundenAuftragsStatus.ProductionPaperPrinted}.Contains(Me.CyriVikContext.CurrentAuftragsKopfRow.CustomerStatus)
        Me.tmiPreviewProductionPapers.Enabled = myValue
        Me.tmiPrintProductionPapers.Enabled = myValue
        Me.tmiCreateSilcaDatFile.Enabled = myValue


        ' Queries OrderManager on every refresh. The item stays disabled when no order is waiting
        ' for production.
        tmiPrintAllDocuOnlyOrders.Enabled = ContextSecurityHelper.MayDocumentSVA AndAlso
            InfoManager.OrderManager.GetOrdersForProduction().AuftragsKopf.Any()

        'END new docu only stuff

        Me.tmiDeleteOrder.Enabled = orderIsLoaded AndAlso ContextSecurityHelper.MayDeleteOrder

        ' The export items below are updated only while exporting is allowed. Otherwise they keep
        ' their earlier states under the disabled parent.
        Me.tmiExport.Enabled = ContextSecurityHelper.MayExportData
        If Me.tmiExport.Enabled Then
            ' Excel export works either on the loaded order or on a selection in the order list.
            Me.tmiOrderExportExcel.Enabled = orderIsLoaded OrElse Controller.GetSelectedOrderHeader() IsNot Nothing
            Me.tmiXMLExport.Enabled = orderIsLoaded AndAlso ContextSecurityHelper.MayExportMassDetermination
            ' If every selected header allows the export, the item is enabled. Otherwise,
            ' including when some selected header refuses, the loaded order's flag decides, and
            ' with no loaded order the result is False. KWD export is allowed by its flag or by
            ' technical values, as ExportKwdFile allows it.
            Me.tmiSAMLockchartdata.Enabled = If(Controller.GetSelectedOrderHeader() IsNot Nothing AndAlso Controller.GetSelectedOrderHeader().All(Function(a) a.MayExportSam), True, If(orderIsLoaded, Me.CyriVikContext.CurrentAuftragsKopfRow.MayExportSam, False))
            Me.tmiExportKWD.Enabled = If(Controller.GetSelectedOrderHeader() IsNot Nothing AndAlso Controller.GetSelectedOrderHeader().All(Function(a) a.MayExportKwd OrElse a.ContainsTechVals), True, If(orderIsLoaded, Me.CyriVikContext.CurrentAuftragsKopfRow.MayExportKwd OrElse Me.CyriVikContext.CurrentAuftragsKopfRow.ContainsTechVals, False))
            ' Uses the same rule as KWD export.
            Me.tmiExportKWDIkonizer.Enabled = If(Controller.GetSelectedOrderHeader() IsNot Nothing AndAlso Controller.GetSelectedOrderHeader().All(Function(a) a.MayExportKwd OrElse a.ContainsTechVals), True, If(orderIsLoaded, Me.CyriVikContext.CurrentAuftragsKopfRow.MayExportKwd OrElse Me.CyriVikContext.CurrentAuftragsKopfRow.ContainsTechVals, False))
            Me.tmiExportWinFile.Visible = ContextSecurityHelper.MayCreateSVAInstallations AndAlso ContextSecurityHelper.MayExportTechVals
            ' With no loaded order, every selected header needs technical values, and no selection
            ' gives False. With a loaded order, only its head decides and the selection is
            ' ignored.
            Me.tmiExportWinFile.Enabled = If(Not orderIsLoaded, If(Controller.GetSelectedOrderHeader() IsNot Nothing, Controller.GetSelectedOrderHeader().All(Function(a) a.ContainsTechVals), False), Me.CyriVikContext.CurrentOrder.Kopf.ContainsTechVals)
            ' The MayExportData part repeats the outer condition, so inside this block admin
            ' status decides.
            Me.TmiExportDatabase.Enabled = ContextSecurityHelper.MayExportData AndAlso CyriVikContext.Current.IsCurrentUserAdmin
        End If

        ' The order list is always reachable, whatever the rights.
        Me.tmiOrders.Enabled = True
        Me.tsbOrders.Enabled = True

        myValue = ContextSecurityHelper.MayViewOrderHead
        tmiOrderHead.Enabled = myValue
        tsbOrderHead.Enabled = myValue

        myValue = ContextSecurityHelper.MayViewOrderItems
        tmiOrderItems.Enabled = myValue
        tsbOrderItems.Enabled = myValue

        myValue = ContextSecurityHelper.MayViewFunctions
        tmiFunctions.Enabled = myValue
        tsbFunctions.Enabled = myValue

        myValue = ContextSecurityHelper.MayViewFunctions
        tmiClosures.Enabled = myValue
        tsbClosures.Enabled = myValue

        myValue = ContextSecurityHelper.MayViewMassDetermination
        tmiMassDetermination.Enabled = myValue
        tsbMassDetermination.Enabled = myValue

        myValue = ContextSecurityHelper.MayViewSummary
        tmiSummary.Enabled = myValue
        tsbSummary.Enabled = myValue

        myValue = ContextSecurityHelper.MayViewOrderTracking()
        tmiOrderTracking.Enabled = myValue
        tsbOrderTracking.Enabled = myValue

        'not usefull for our customer, so hide buttons
        tmiPRIDARIX.Visible = ContextSecurityHelper.MaySeePridarixIntern

        SetEnabledPropertyForMenuItem(tmiImport, ContextSecurityHelper.MayCreateOrder)

        tmiOptimizeDatabase.Enabled = ContextSecurityHelper.MayOptimizeDatabase

        tmiUnlockOrder.Enabled = ContextSecurityHelper.MayOpenOrder()

        tmiSaveSika.Enabled = ContextSecurityHelper.MaySaveSikas()
        tmiShowSikas.Enabled = ContextSecurityHelper.MayUseSavedSikas()

        If Me.CyriVikConfig.UserConfiguration.CurrentProgramVersion <> New Version("0.0.0.0") AndAlso CyriVikVersion.CompareWithoutRevision(Me.CyriVikConfig.UserConfiguration.CurrentProgramVersion, CyriVikVersion.ProductVersion) = 1 Then
            Me.tmiSearchForUpdates.Image = My.Resources.Achtung
            Me.tmiSearchForUpdates.ToolTipText = Localisation.Properties.Resources.Update_ProgramUpdateAvailable & vbCrLf & Localisation.Properties.Resources.RunUpdateAsAdmin
        End If

        ' Runs last, so the Enabled value of tmiImport set here replaces the one given earlier
        ' from the create-order right.
        myValue = CyriVikConfig.Current.UserConfiguration.IsSupportedVersion
        tmiCopySika.Enabled = myValue
        tmiSendSecCardCopy.Enabled = myValue
        tmiImport.Enabled = myValue
    End Sub

    ''' <summary>
    ''' Does nothing until a controller and a view exist.
    ''' </summary>
    Private Sub RefreshView()
        If Controller IsNot Nothing AndAlso Controller.CurrentView IsNot Nothing Then
            Controller.CurrentView.RefreshView()
        End If
    End Sub

    ''' <summary>
    ''' A CancelAction result from closing the order keeps the form open. Only a real close saves
    ''' the window position.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' MAtrix 2.5.0
            If Controller.CurrentView.CloseCurrentOrder(Not AbnormalShutdown, True) = FunctionResult.CancelAction Then
                e.Cancel = True
            Else
                e.Cancel = False
                Me.SaveWindowPosition()
            End If

            ' The worker check comes after the order is closed, so a busy worker keeps the form
            ' open even when the order has already been closed. An exception leaves e.Cancel as it
            ' was set up to that point.
            If Me.CheckForActiveBackgroundworker Then
                ExceptionHandler.ShowInformation(Localisation.Properties.Resources.BackgroundWorkerActive)
                e.Cancel = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' True while either the order sending worker or the lock chart loading worker is still
    ''' running.
    ''' </summary>
    Private Function CheckForActiveBackgroundworker() As Boolean
        Return Me.bgwSendOrder.IsBusy OrElse Me.bgwLoadLockcharts.IsBusy
    End Function

    ''' <summary>
    ''' A stored state is applied only if it is a defined FormWindowState value, so a value such as
    ''' 7 leaves the state unchanged. Stored bounds are applied only in Normal state and when not
    ''' empty, so a maximized window keeps its default bounds.
    ''' </summary>
    Private Sub RestoreWindowPosition()
        Try
            Dim storedWindowState As Integer = Me.CyriVikConfig.UserConfiguration.MainWindowState
            If [Enum].IsDefined(GetType(FormWindowState), storedWindowState) Then
                Me.WindowState = CType(storedWindowState, FormWindowState)
            End If

            If Me.WindowState = FormWindowState.Normal Then
                Dim windowBounds = Me.CyriVikConfig.UserConfiguration.MainWindowRectangle
                If Not windowBounds.IsEmpty Then
                    Me.Location = windowBounds.Location
                    Me.Size = windowBounds.Size
                End If
            End If
        Catch ex As Exception
            ' Errors are logged only when debug logging is on. The form then opens with its
            ' defaults.
            If IsDebugEnabled Then
                Me.Log.Debug("Error while restoring window position.", ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' The state is always stored, but the bounds only in Normal state. That way a maximized or
    ''' minimized window does not overwrite the last normal size that RestoreWindowPosition applies.
    ''' </summary>
    Private Sub SaveWindowPosition()
        Try
            Me.CyriVikConfig.UserConfiguration.MainWindowState = CInt(Me.WindowState)

            If Me.WindowState = FormWindowState.Normal Then
                Dim windowBounds As New Rectangle(Me.Location, Me.Size)
                Me.CyriVikConfig.UserConfiguration.MainWindowRectangle = windowBounds
            End If
        Catch ex As Exception
            If IsDebugEnabled Then
                Me.Log.Debug("Error while saving window position.", ex)
            End If
        End Try
    End Sub

End Class
