' Handles the order list's menu and toolbar commands, turning a clicked item into either a direct
' operation on the selected orders or an event raised for the parent form. Selected order ids are
' always read from the first cell of the selected grid rows, and every operation works on that
' snapshot. Moving, marking done and archiving each ask for confirmation first, act on the orders
' one by one or as a batch, then refresh the grid so it reflects the changed data. Moving, marking
' done and archiving are guarded by role demands, so a caller without the named role gets a
' security exception before the method body runs.
Imports System.Security.Permissions
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Controls.Common.ExceptionHandler
Imports PRIDARIX.CyriVik.Controls.ProgressBarDlg
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class MainView_Orders
    Inherits MainViewBase

#Region "Event procesing"

    ''' <summary>
    ''' Moves the selected orders into the database whose connection entry is stored in the clicked
    ''' menu item's Tag. After the move, the user may switch the application to the target
    ''' connection, and any failure reasons the move reports are listed.
    ''' </summary>
    <PrincipalPermission(SecurityAction.Demand, Role:="DeleteOrders")>
    Private Sub MoveOrdersHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The Tag must hold an AppConfig.ConnectionString; DirectCast throws InvalidCastException
        ' for any other sender or Tag type.
        Dim connectionString As AppConfig.ConnectionString = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, AppConfig.ConnectionString)

        ' Taken once so that the confirmation count and the moved ids are the same snapshot of the
        ' selection.
        Dim ids = GetArrayOfSelectedIds()

        ' Anything but Yes, including closing the box, cancels before any data is touched.
        If (Common.ExceptionHandler.ShowQuestion(String.Format(Resources.MoveOrders_StartQuestion, ids.Length, connectionString.Name), "", MessageBoxButtons.YesNo, My.Resources.Resources.DBtoDB, "") <> DialogResult.Yes) Then
            Return
        End If

        ' The result is a flag set; the branches below test individual bits, so several outcomes
        ' can be reported at once.
        Dim result As MoveOrdersResult = ProgressBarDialog.MoveOrders(New List(Of Guid)(ids), connectionString.CyriVikConnectionString)

        ' Refreshed before any message is shown, so the grid no longer lists orders that have left
        ' this database while the user reads the outcome.
        RefreshView()

        Dim message As New System.Text.StringBuilder

        ' Integer values below 2 are treated as success; everything else goes to one of the two
        ' branches below.
        If (CInt(result) < 2) Then
            message.AppendLine(Resources.MoveOrders_Success)

            ' Adds the incomplete-success line only when all bits of SuccsessIncomplete are set;
            ' the user is still offered the switch.
            If ((result And MoveOrdersResult.SuccsessIncomplete) <> 0 AndAlso (result And MoveOrdersResult.SuccsessIncomplete) = MoveOrdersResult.SuccsessIncomplete) Then _
                message.AppendLine(Resources.MoveOrders_SuccessIncomplete)

            message.AppendLine(String.Format(Resources.MoveOrders_SuccessSwitchDb, connectionString.Name))

            ' Activating the target connection happens only after an explicit Yes; otherwise the
            ' current database stays active.
            If (ShowQuestion(message.ToString(), "", MessageBoxButtons.YesNo, My.Resources.Resources.DBtoDB, "") = DialogResult.Yes) Then
                CyriVikConfig.ConnectionStringManager.ActivateConnectionString(connectionString)
            End If
        ElseIf ((CInt(result) And 1538) <> 2) Then
            ' Results whose masked value differs from 2 are handled as version mismatches: a
            ' higher target version only informs, any other case offers to switch anyway.
            If ((result And MoveOrdersResult.TargetVersionHigh) = MoveOrdersResult.TargetVersionHigh) Then
                ShowInformation(Resources.MoveOrders_TargetVersionHigh, "", My.Resources.Resources.DBtoDB, MessageBoxButtons.OK, "")
            ElseIf (ShowQuestion(Resources.MoveOrders_TargetVersionLow, "", MessageBoxButtons.YesNo, My.Resources.Resources.DBtoDB, "") = DialogResult.Yes) Then
                CyriVikConfig.ConnectionStringManager.ActivateConnectionString(connectionString)
            End If
        Else
            ' Failure branch: the header line names the target, then one line is appended for each
            ' failure flag that is set, in the fixed order below.
            message.AppendLine(String.Format(Resources.MoveOrders_Failure, connectionString.Name))

            If (result And MoveOrdersResult.LoadOrdersFailure) = MoveOrdersResult.LoadOrdersFailure Then _
                message.AppendLine(Resources.MoveOrders_LoadOrdersFailure)
            If (result And MoveOrdersResult.NoOrdersLocked) = MoveOrdersResult.NoOrdersLocked Then _
                message.AppendLine(Resources.MoveOrders_NoOrdersLocked)
            If (result And MoveOrdersResult.NoTargetConnection) = MoveOrdersResult.NoTargetConnection Then _
                message.AppendLine(String.Format(Resources.MoveOrders_NotTargetConnection, connectionString.Name))
            If (result And MoveOrdersResult.OrdersReadOnly) = MoveOrdersResult.OrdersReadOnly Then _
                message.AppendLine(Resources.MoveOrders_OrdersReadonly)
            If (result And MoveOrdersResult.SourceOrderNotRemoved) = MoveOrdersResult.SourceOrderNotRemoved Then _
                message.AppendLine(Resources.MoveOrders_SourceOrderNotRemoved)
            If (result And MoveOrdersResult.TargetOrderLoaded) = MoveOrdersResult.TargetOrderLoaded Then _
                message.AppendLine(Resources.MoveOrders_TargetOrderExists)
            If (result And MoveOrdersResult.TargetOrderUnlocked) = MoveOrdersResult.TargetOrderUnlocked Then _
                message.AppendLine(Resources.MoveOrders_TargetOrderUnlocked)

            ' Shown as information with OK only; no connection switch is offered after a failure.
            Common.ExceptionHandler.ShowInformation(message.ToString(), "", My.Resources.Resources.DBtoDB, MessageBoxButtons.OK, "")
        End If

    End Sub

    ''' <summary>
    ''' Marks the selected orders as done. The order currently open in the application is updated on
    ''' its in-memory header row instead of through OrderManager.
    ''' </summary>
    <PrincipalPermission(SecurityAction.Demand, Role:="ChangeStatus")>
    Private Sub MarkOrdersAsDone(orders As Guid())
        ' An empty selection returns without asking anything.
        If orders.Length = 0 Then Return
        ' Any exception in the body is logged when error logging is on and rethrown wrapped in a
        ' UserErrorException with a generic save-error text.
        Try
            Dim activeOrdersDeleted As Boolean = False
            'message
            Dim deleteMessage As New System.Text.StringBuilder()
            deleteMessage.AppendFormat(String.Format(Resources.SelectedRowsCount, orders.Length))
            deleteMessage.AppendLine()
            deleteMessage.AppendLine()
            deleteMessage.AppendLine(Resources.MarkDoneSelectedOrders)
            If ShowQuestion(deleteMessage.ToString(), Localisation.Properties.Resources.MarkDone_DialogTitle, MessageBoxButtons.OKCancel, Nothing, "") = DialogResult.OK Then
                Dim activeOrderId As Guid? = CyriVikContext.CurrentAuftragsId

                ' Array.IndexOf returns the lower bound minus one when the id is absent, so this
                ' tests membership; e.g. the active id at index 2 of three orders gives 2 ≥ 0, an
                ' absent id gives -1.
                If (activeOrderId.HasValue AndAlso Array.IndexOf(orders, activeOrderId.Value) >= orders.GetLowerBound(0)) Then
                    Dim kopf As DsAuftrag.AuftragsKopfRow = CyriVikContext.CurrentAuftragsKopfRow
                    ' Sets the flag only when it is null or False, so an already done header row
                    ' is left untouched.
                    If (kopf.IsErledigtNull() OrElse Not kopf.Erledigt) Then
                        kopf.Erledigt = True
                    End If

                    ' True only when the active order is the sole selected order; then no other
                    ' rows changed and the refresh below is skipped.
                    activeOrdersDeleted = (orders.Length = 1)
                End If

                ' Excludes the active order, because it was handled above, then counts the orders
                ' for which MarkOrderAsDone returns a positive value. Count runs the filter and
                ' the calls exactly once, in selection order.
                Dim count As Integer = orders.Where(Function(ByVal order As System.Guid) Not activeOrderId.HasValue OrElse order <> activeOrderId.Value).Count(Function(ByVal order As System.Guid) (InfoManager.OrderManager.MarkOrderAsDone(order) > 0))
                ' The notification receives the counted orders and the total selected; e.g. three
                ' selected with two counted gives the arguments 2 and 3.
                If count > 0 Then SetNotificationText(String.Format(Resources.MarkDoneSelectedOrders_Error, count, orders.Length))
                If (Not activeOrdersDeleted) Then RefreshView()

            End If
        Catch ex As Exception
            ' Logging is conditional, but the rethrow below happens in every case.
            If (IsErrorEnabled) Then Log.[Error]("An error occured while marking orders as done.", ex)
            Throw New UserErrorException(Resources.SaveDataUnknownError, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Archives the selected orders: each one is exported as an .im2 file to a folder the user
    ''' picks, then deleted from the database.
    ''' </summary>
    <PrincipalPermission(SecurityAction.Demand, Role:="ArchiveOrders")>
    Private Sub ArciveOrders(orders As Guid())
        ' Returns silently on an empty selection or when the context security helper refuses
        ' archiving, in addition to the role demand.
        If orders.Length = 0 OrElse Not ApplicationContext.ContextSecurityHelper.MayArchiveOrder() Then Return
        Try
            'message
            Dim archiveMessage As New System.Text.StringBuilder
            archiveMessage.AppendFormat(Resources.SelectedRowsCount, orders.Length)
            archiveMessage.AppendLine()
            archiveMessage.AppendLine()
            archiveMessage.AppendLine(Resources.ArchiveSelectedOrders)

            ' The confirmation dialog uses the delete dialog's title.
            If ShowQuestion(archiveMessage.ToString(), Localisation.Properties.Resources.Delete_DialogTitle, MessageBoxButtons.OKCancel, Nothing, "") = DialogResult.OK Then
                Dim activeOrderId As System.Guid? = CyriVikContext.CurrentAuftragsId

                ' Same membership test as in MarkOrdersAsDone; the open order is closed before it
                ' is exported and deleted.
                If (activeOrderId.HasValue AndAlso Array.IndexOf(orders, activeOrderId.Value) >= orders.GetLowerBound(0)) Then
                    CloseCurrentOrder(False, True)
                End If

                Dim count As Integer = 0
                ' The dialog starts at the last export path saved in the user configuration.
                Dim folder As New FolderBrowserDialog()
                folder.SelectedPath = CyriVikConfig.UserConfiguration.LastIMDExportPath
                ' Cancelling returns without refreshing or saving the path, but after the active
                ' order may already have been closed above.
                If DialogResult.OK <> folder.ShowDialog() Then Return
                Dim path As String = folder.SelectedPath
                For Each order As System.Guid In orders
                    ' The name comes from the row in the loaded order table; if FindByID finds
                    ' none, GetBestOrderName returns Nothing and VB concatenation yields just
                    ' ".im2".
                    Dim fileName As String = GetBestOrderName(_dsOrders.AuftragsKopf.FindByID(order)) & ".im2"
                    Dim outPath As String = IO.Path.Combine(path, fileName)
                    ' Export precedes deletion for each order, so a throwing export stops the loop
                    ' before that order is deleted; earlier orders stay deleted.
                    IMDConvert.ExportImd(InfoManager.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(order), outPath)
                    ' Only a positive return from DeleteOrder counts as deleted.
                    If InfoManager.OrderManager.DeleteOrder(order) > 0 Then count += 1
                Next
                ' Stored after the loop, so the next archive run starts in this folder; it is not
                ' reached if the loop throws.
                CyriVikConfig.UserConfiguration.LastIMDExportPath = folder.SelectedPath
                If count > 0 Then SetNotificationText(String.Format(Resources.DeleteSelectedOrders_Error, count, orders.Length))
                'Refresh View
                RefreshView()
            End If
        Catch ex As Exception
            ' Any exception is logged when error logging is enabled and rethrown as a
            ' UserErrorException.
            If (IsErrorEnabled) Then Log.[Error]("An error occured while archiving an order.", ex)
            Throw New UserErrorException(Resources.SaveDataUnknownError, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a file name for an order: the first non-empty value of trimmed Kommission, trimmed
    ''' HBN or PRIDARIXAuftragsNr, plus the first eight characters of the ID. With none of these
    ''' values, the full ID is used. Returns Nothing for a missing row. Example: Kommission " Lager
    ''' A " gives "Lager A_" plus the first eight ID characters. Characters not allowed in file
    ''' names are removed at the end.
    ''' </summary>
    Private Shared Function GetBestOrderName(kopfRow As DsAuftrag.AuftragsKopfRow) As String
        If kopfRow Is Nothing Then Return Nothing

        Dim orderName As String = String.Empty

        If Not kopfRow.IsKommissionNull() AndAlso kopfRow.Kommission.Trim.Length > 0 Then
            orderName = kopfRow.Kommission.Trim
        ElseIf Not kopfRow.IsHBNNull() AndAlso kopfRow.HBN.Trim.Length > 0 Then
            orderName = kopfRow.HBN.Trim
        ElseIf Not kopfRow.IsPRIDARIXAuftragsNrNull Then
            orderName = kopfRow.PRIDARIXAuftragsNr.ToString()
        End If

        ' The ID suffix keeps orders with the same Kommission or HBN from overwriting each other's
        ' export file.
        If (orderName = String.Empty) Then
            orderName = kopfRow.ID.ToString()
        Else
            orderName &= "_" & kopfRow.ID.ToString().Substring(0, 8) 'concat id to avoid overwrites
        End If
        orderName = PRIDARIX.CyriVik.Common.IoHelper.RemoveIllegalCharsFromFilename(orderName)
        Return orderName
    End Function


    ''' <summary>
    ''' Central Click handler for the order list's menu and toolbar items; it dispatches on the
    ''' sender's Name, so an item must be listed in one Case to do anything besides showing the
    ''' not-implemented message.
    ''' </summary>
    Private Sub HandleEvents(ByVal sender As Object, ByVal e As System.EventArgs)

        Select Case DirectCast(sender, ToolStripItem).Name

            ' Print and preview items share one pattern: the name minus its three-character prefix
            ' (e.g. "tmiPrintAll" gives "PrintAll") is translated into a print view, then raised
            ' with all selected ids.
            Case tmiPrintAll.Name, tmiPrintEGroupList.Name, tmiPrintElectronicGroupChart.Name, tmiPrintElectronicKeyList.Name, tmiPrintElectronicInstallationChart.Name, tmiPrintFunctionSummary.Name, tmiPrintFunctionchart.Name, tmiPrintInstallationChart.Name, tmiPrintKeyBook.Name, tmiPrintMasterKeyList.Name, tmiPrintOrderHead.Name, tmiPrintPositionList.Name, tmiPrintProductSummary.Name, tmiPrintProductionPapers.Name, tmiPrintShippingList.Name, tmiPrintTechValues.Name, tmiPrintProductionPapers2.Name
                Dim argsp As New PRIDARIX.CyriVik.Controls.Events.PrintOrderEventArgs(Printing.PrintManager.TranslateDruckAnsichten(DirectCast(sender, ToolStripItem).Name.Substring(3)), Printing.PrintManager.PrintActions.Print, GetArrayOfSelectedIds())
                OnMethodInvokedPrintOrder(Me, argsp)
                ' Drucken

            Case tmiPreviewAll.Name, tmipreviewegrouplist.Name, tmiPreviewegroupchart.Name, tmiPreviewElectronicKeyList.Name, tmiPreviewElectronicInstallationChart.Name, tmiPreviewFunctionSummary.Name, tmiPreviewFunctionchart.Name, tmiPreviewInstallationChart.Name, tmiPreviewKeyBook.Name, tmiPreviewMasterKeyList.Name, tmiPreviewOrderHead.Name, tmiPreviewPositionList.Name, tmiPreviewProductSummary.Name, tmiPreviewProductionPapers.Name, tmiPreviewShippingList.Name, tmiPreviewTechValues.Name
                ' Druckansicht öffnen

                Dim argspr As New PRIDARIX.CyriVik.Controls.Events.PrintOrderEventArgs(Printing.PrintManager.TranslateDruckAnsichten(DirectCast(sender, ToolStripItem).Name.Substring(3)), Printing.PrintManager.PrintActions.Preview, GetArrayOfSelectedIds())
                OnMethodInvokedPrintOrder(Me, argspr)

            ' Cases using SelectedRows(0) or GetCurrentSelectedRow(0) act on a single row and need
            ' at least one selected row.
            Case tmiOpenOrder.Name

                LoadOrder(dgvOrders.SelectedRows(0))

            Case tmiNewLockingExtension.Name

                Dim row As DsAuftrag.AuftragsKopfRow = Me.GetCurrentSelectedRow(0)
                Dim args As New PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs(PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs.Method.NewLockingExtension, row)
                OnMethodInvokedNewLockingExtension(Me, args)

            Case tmiSAMLockchartdata.Name

                Dim args2 As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.ExportSamData)
                OnMethodInvoked(Me, args2)

            Case tmiNewPlusCliqExtension.Name

                Dim row As DsAuftrag.AuftragsKopfRow = Me.GetCurrentSelectedRow(0)
                Dim args As New PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs(PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs.Method.NewPlusCliqExtension, row)
                OnMethodInvokedNewLockingExtension(Me, args)

            Case tmiNewMKSasCopy.Name

                Dim row As DsAuftrag.AuftragsKopfRow = Me.GetCurrentSelectedRow(0)
                Dim args As New PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs(PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs.Method.NewMKSAsCopy, row)
                OnMethodInvokedNewLockingExtension(Me, args)

            Case tmiPlanpositionenAbrufen.Name

                Dim row As DsAuftrag.AuftragsKopfRow = Me.GetCurrentSelectedRow(0)
                Dim args As New PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs(PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs.Method.PlanpositionenAbrufen, row)
                OnMethodInvokedNewLockingExtension(Me, args)

            Case tsmiCliqCloneWizard.Name

                Dim args As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.CliqCloneWizard)
                Dim row As DataGridViewRow = dgvOrders.SelectedRows(0)
                ' The system number is read from the selected row's cell for that column and
                ' converted with ToString, so the cell must hold a value.
                args.Anlagennummer = row.Cells(_anlagenNrColumn.ColumnName).Value.ToString()
                OnMethodInvoked(Me, args)

            Case tsmiCliqReturnAnnouncement.Name

                Dim args As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.CliqReturnAnnouncementWizard)
                Dim row As DataGridViewRow = dgvOrders.SelectedRows(0)
                args.Anlagennummer = row.Cells(_anlagenNrColumn.ColumnName).Value.ToString()
                OnMethodInvoked(Me, args)

            Case tmiCreateDocuOnlyOrder.Name

                Dim row As DsAuftrag.AuftragsKopfRow = Me.GetCurrentSelectedRow(0)
                Dim args As New PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs(PRIDARIX.CyriVik.Controls.Events.NewLockingExtensionEventArgs.Method.CreateNewDocuOnlyOrder, row)
                OnMethodInvokedNewLockingExtension(Me, args)

            ' The context-menu item and the toolbar button share the same delete action.
            Case tmiDeleteOrder.Name, tsbDeleteOrder.Name

                DeleteOrders(GetArrayOfSelectedIds)

            Case tmiMarkDoneOrder.Name

                MarkOrdersAsDone(GetArrayOfSelectedIds())

            Case tmiArchiveOrder.Name

                ArciveOrders(GetArrayOfSelectedIds())

            Case tmiSendOrder.Name

                Dim args2 As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.SendOrders)
                ' getArrayOfSelectedIds is the same method as GetArrayOfSelectedIds, since VB
                ' names are case-insensitive.
                args2.OrderIds = getArrayOfSelectedIds()
                OnMethodInvoked(Me, args2)

            Case tsbFileImport.Name

                Dim args2 As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.ImportFile)
                OnMethodInvoked(Me, args2)

            Case tsbReadSika.Name

                Dim args As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.FetchSecurityCard)
                OnMethodInvoked(Me, args)

            Case tsbSchlExpress.Name

                Dim args2 As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.ShowSchlExpress)
                OnMethodInvoked(Me, args2)

            Case tsbZylExpress.Name

                Dim args2 As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.ShowZylExpress)
                OnMethodInvoked(Me, args2)

            Case tsbNeuExpress.Name

                Dim args2 As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.ShowNeuExpress)
                OnMethodInvoked(Me, args2)

            Case tmiCreateSilcaDATfile.Name
                Dim args As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.CreateSilcaDat)
                args.OrderIds = getArrayOfSelectedIds()
                OnMethodInvoked(Me, args)

            ' Any sender name not matched above only shows a not-implemented message.
            Case Else
                MessageBox.Show(Resources.Message_NotImplemented)
        End Select
    End Sub

    ''' <summary>
    ''' Returns the id in the first cell of each selected row, in SelectedRows order, or an empty
    ''' array when nothing is selected; DirectCast throws if a cell does not hold a Guid.
    ''' </summary>
    Public Function GetArrayOfSelectedIds() As System.Guid()
        Return dgvOrders.SelectedRows().OfType(Of DataGridViewRow).[Select](Of System.Guid)(Function(ByVal r As DataGridViewRow) DirectCast(r.Cells(0).Value, System.Guid)).ToArray()
    End Function

    ''' <summary>
    ''' The projection is deferred by LINQ, so GetCurrentRow runs and the selection is read only
    ''' when the result is enumerated, not when this method returns.
    ''' </summary>
    Public Function GetSelectedOrderHeader() As IEnumerable(Of DsAuftrag.AuftragsKopfRow)
        Return dgvOrders.SelectedRows().OfType(Of DataGridViewRow)().Select(Function(row) GetCurrentRow(row))
    End Function

#End Region

End Class
