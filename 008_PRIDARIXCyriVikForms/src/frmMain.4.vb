' Routes every menu and toolbar click on the main form to its action, keyed by the clicked item's
' Name. Most branches hand off at once to the Controller, its current view, MainFormController,
' the InfoManager's OrderManager or a dialog. The current order comes from CyriVikContext, and
' several branches do nothing when no order head row is loaded. Sending orders and downloading
' lockcharts start background workers, and both first check that no worker is already running. The
' VMatrix branches save and close the order, then launch an external executable with the order ID.
' Print and preview branches first call OnPrintingWarnUserIfFilterIsActive, which shows a notice
' when a position filter is active.
Imports System.IO
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.Printing

Partial Public Class frmMain
    Inherits CyriVikFormBase

    ''' <summary>
    ''' Handles all event from menu and toolbar
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Overloads Sub HandleEvents(ByVal sender As Object, ByVal e As EventArgs)
        ' The cast throws InvalidCastException if the handler is wired to a sender that is not a
        ' ToolStripItem, so only ToolStrip items may be attached. Dispatch uses the Name string
        ' alone, so a menu item and its toolbar button can share one case.
        Dim name As String = CType(sender, ToolStripItem).Name
        ' Each Case compares against the controls' Name properties at run time, and the first
        ' match wins, so every item name must be unique across the form's menus and toolbars.
        Select Case name
            ' ************************************************************************
            '           Printing (Context)
            ' ************************************************************************
            Case tmiPrintAll.Name, _
                 tmiPrintEGroupList.Name, _
                 tmiPrintElectronicGroupChart.Name, _
                 tmiPrintElectronicKeyList.Name, _
                 tmiPrintElectronicInstallationChart.Name, _
                 tmiPrintFunctionSummary.Name, _
                 tmiPrintFunctionchart.Name, _
                 tmiPrintInstallationChart.Name, _
                 tmiPrintKeyBook.Name, _
                 tmiPrintMasterKeyList.Name, _
                 tmiPrintOrderHead.Name, _
                 tmiPrintPositionList.Name, _
                 tmiPrintProductSummary.Name, _
                 tmiPrintProductionPapers.Name, _
                 tmiPrintShippingList.Name, _
                 tmiPrintTechValues.Name
                ' Cuts the three-character prefix from the item name to get the print view key,
                ' e.g. "tmiPrintKeyBook" becomes "PrintKeyBook".
                ' PrintManager.TranslateDruckAnsichten maps that key to a print task, so renaming
                ' a print menu item changes the key it passes.
                Dim DruckAnsicht As String = name.Substring(3)
                Me.OnPrintingWarnUserIfFilterIsActive(DruckAnsicht)
                ' Prints straight away, which is the only difference from the preview branch
                ' below.
                Controller.CurrentView.PrintOrderCurrentOrder(PrintManager.TranslateDruckAnsichten(DruckAnsicht), PrintManager.PrintActions.Print)

            Case tmiPreviewAll.Name, tmipreviewegrouplist.Name, _
                 tmiPreviewegroupchart.Name, _
                 tmiPreviewElectronicKeyList.Name, _
                 tmiPreviewElectronicInstallationChart.Name, _
                 tmiPreviewFunctionSummary.Name, _
                 tmiPreviewFunctionchart.Name, _
                 tmiPreviewInstallationChart.Name, _
                 tmiPreviewKeyBook.Name, _
                 tmiPreviewMasterKeyList.Name, _
                 tmiPreviewOrderHead.Name, _
                 tmiPreviewPositionList.Name, _
                 tmiPreviewProductSummary.Name, _
                 tmiPreviewProductionPapers.Name, _
                 tmiPreviewShippingList.Name, _
                 tmiPreviewTechValues.Name
                ' Uses the same prefix cut as for printing, so "tmiPreviewKeyBook" gives
                ' "PreviewKeyBook". Preview keys therefore differ from print keys, and
                ' TranslateDruckAnsichten must know both forms.
                Dim DruckAnsicht As String = name.Substring(3)
                Me.OnPrintingWarnUserIfFilterIsActive(DruckAnsicht)
                Controller.CurrentView.PrintOrderCurrentOrder(PrintManager.TranslateDruckAnsichten(DruckAnsicht), PrintManager.PrintActions.Preview)

                ' ************************************************************************
                ' order actions ( submenu order -> including toolbar )
                ' ************************************************************************
            Case tmiNewOrder.Name, tsbNewOrder.Name
                ' The menu command and the toolbar button both start a new order through the
                ' controller with the same arguments.
                Controller.NewOrder(True, Nothing)

            Case tmiCloseOrder.Name, tsbCloseOrder.Name
                Controller.CurrentView.CloseCurrentOrder(True, True)

            Case tmiSaveOrder.Name, tsbSaveOrder.Name
                Controller.CurrentView.SaveCurrentOrder(True, True)

            Case tmiDuplicateOrder.Name
                ' Builds a new order from the current one by passing an empty position list with
                ' the same-order/new-article target and the Copy paste type.
                Controller.NewOrderFromDeliveryItems(CyriVikContext.Current.CurrentOrder, New SortedList(Of Guid, DsAuftrag.PositionenRow), _
                                                     PasteTarget.SamePRIDARIXOrderNewArticle, PasteType.Copy)

            Case tmiOrderParts.Name
                Controller.NewOrderECliq2CliqGo(PRIDARIX.CyriVik.ApplicationContext.CyriVikContext.Current.CurrentOrder)
            Case tmiSendOrder.Name, tsbSendOrder.Name
                ' user wants to send an order, so as first check that user's credentials supports sending...

                If Not Me.CyriVikContext.CurrentAuftragsKopfRow Is Nothing Then
                    ' The send runs on bgwSendOrder, and RunWorkerAsync throws
                    ' InvalidOperationException when the worker is busy, so a running worker only
                    ' triggers an information box here.
                    If Me.CheckForActiveBackgroundworker Then
                        ExceptionHandler.ShowInformation(Resources.BackgroundWorkerActive, "", Nothing, MessageBoxButtons.OK, "")
                    Else
                        ' The permission check uses the order type and PRIDARIX status ID of the
                        ' first head row, so it assumes AuftragsKopf holds at least one row
                        ' whenever a head row is current.
                        If Not ContextSecurityHelper.MaySendOrder(CyriVikContext.Current.CurrentOrder.AuftragsKopf(0).AuftragsArtID, CyriVikContext.Current.CurrentOrder.AuftragsKopf(0).PRIDARIXAuftrStatusID) Then
                            ExceptionHandler.ShowInformation(Resources.SendOrder_PermissionMissed, "", Nothing, MessageBoxButtons.OK, "")
                            Exit Sub
                        End If

                        ' Only the two IKONizer-without-structure order types are checked before
                        ' sending; all other types go straight to the upload.
                        If New AuftragsArt() {AuftragsArt.SVA5IKONizerOhneStruktur, AuftragsArt.SVAIKONizerOhneStruktur}.Contains(CyriVikContext.Current.CurrentOrder.AuftragsKopf(0).AuftragsArt) Then
                            Dim checkres As CheckResult.ResultCollection
                            checkres = OrderManager.CheckOrder(CyriVikContext.Current.CurrentOrder, _
                                                               CyriVikContext.Current.CurrentPositionView.CurrentView, _
                                                               CyriVikContext.Current.Articles, Nothing, _
                                                               ContextSecurityHelper.MayDocumentSVA())

                            If Not checkres Is Nothing Then
                                ' AndAlso means the question appears only when errors exist.
                                ' Answering Yes sends the order despite the errors, while any
                                ' other answer opens the order check and cancels the send. A
                                ' Nothing result from CheckOrder skips this and sends.
                                If checkres.Errors.Any = True AndAlso ExceptionHandler.ShowQuestion(Resources.SendOrder_OrderCheck_Errors, Resources.SendOrder_Title, MessageBoxButtons.YesNo, Nothing, "") <> DialogResult.Yes Then

                                    Controller.CheckOrder()
                                    Exit Sub
                                End If
                            End If

                        End If

                        ' Stores the order on the controller before it is closed in the next step,
                        ' then closes it with both flags False, unlike the True, True used by the
                        ' other close calls here.
                        Controller.OrderToSend = CyriVikContext.Current.CurrentOrder
                        Controller.CurrentView.CloseCurrentOrder(False, False)
                        Controller.CurrentView.SetNotificationText(Resources.NotificationText_UploadingOrder)
                        Me.bgwSendOrder.RunWorkerAsync()
                        ' Starts the periodic count check after the upload worker has begun; the
                        ' states update and lockchart download below do the same.
                        StartCheckingAnzahlSpl()
                    End If
                End If

            ' Updates order states synchronously through the controller with False, and then
            ' starts the same count check as after a send.
            Case tmiUpdateOrderStates.Name, tsbUpdateOrderStates.Name
                Controller.UpdateOrderStates(False)

                StartCheckingAnzahlSpl()

            Case tmiGetLockingPlans.Name, tsbGetLockingPlans.Name
                ' Same busy check as for sending, but it also writes the warning to the
                ' notification bar.
                If Me.CheckForActiveBackgroundworker Then
                    ExceptionHandler.ShowInformation(Resources.BackgroundWorkerActive, "", Nothing, MessageBoxButtons.OK, "")
                    Controller.CurrentView.SetNotificationText(Resources.BackgroundWorkerActive)
                Else
                    Controller.CurrentView.SetNotificationText(Resources.NotificationText_DownloadingLockcharts)
                    Me.bgwLoadLockcharts.RunWorkerAsync()

                    StartCheckingAnzahlSpl()
                End If
            Case tsbPrintCurrentView.Name
                ' Takes the print task from the view being shown instead of from the item name.
                ' ToString gives the enum member's name for the filter notice.
                Dim druckAnsicht As PrintManager.PrintTasks = Controller.CurrentView.DruckAnsicht
                Me.OnPrintingWarnUserIfFilterIsActive(druckAnsicht.ToString)
                Controller.CurrentView.PrintOrderCurrentOrder(druckAnsicht, PrintManager.PrintActions.Print)

            Case tsbPreviewCurrentView.Name
                Dim druckAnsicht As PrintManager.PrintTasks = Controller.CurrentView.DruckAnsicht
                Me.OnPrintingWarnUserIfFilterIsActive(druckAnsicht.ToString)
                Controller.CurrentView.PrintOrderCurrentOrder(druckAnsicht, PrintManager.PrintActions.Preview)


            Case tmiPrintAllDocuOnlyOrders.Name
                Controller.PrintAllDocuOnlyOrders()

            Case tmiCreateSilcaDatFile.Name
                If Not Me.CyriVikContext.CurrentAuftragsKopfRow Is Nothing Then
                    ' The Silca file is built only when an order head row is loaded; otherwise the
                    ' click does nothing.
                    Controller.CreateSilcaDatFile(Me.CyriVikContext.CurrentOrder)
                End If
            Case tmiDeleteOrder.Name
                Controller.DeleteCurrentOrder()

            Case tsbOpenAddressBook.Name
                frmAddressBook.ShowAddressBook()

                ' ************************************************************************
                ' order import / export
                ' ************************************************************************
            Case tmiImdImport.Name
                Controller.ImportImd()

            Case tmiOrderImportExcel.Name
                ' The Excel import wizard gets the loaded articles and the current user's customer
                ' number.
                Controller.ShowExcelImportWizard(CyriVikContext.Articles, CyriVikContext.CurrentUser.KundenNr, Nothing)

            Case tmiOrderImportExcelTemplates.Name
                ' Using disposes the template dialog when it closes, because ShowDialog does not
                ' dispose it by itself.
                Using frm As New frmExcelVorlagen
                    frm.ShowDialog(Me)
                End Using

            Case tmiOrderImportKwd.Name
                Controller.ShowKwdImportWizard(CyriVikContext.Articles, Nothing)

            Case TmiImportDatabase.Name
                Try

                    ' Suggests a backup file name that contains today's short date in the current
                    ' culture's format, with the .imbu extension and the resource filter.
                    Dim SpeicherOrt As New OpenFileDialog With {.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop), .FileName = String.Format("Matrix_Backup_{0}.imbu", Date.Today.ToShortDateString), .DefaultExt = "imbu", .Filter = Resources.Import_FileFilter_IMBU}
                    If SpeicherOrt.ShowDialog = DialogResult.OK Then
                        ' The wait cursor is set only after a file is chosen, and Finally restores
                        ' the default cursor even if the import throws.
                        Cursor.Current = Cursors.WaitCursor
                        MainFormController.DoImportDatabase(New FileInfo(SpeicherOrt.FileName))
                        ' Refreshes the form after the import so the views show the imported data.
                        Me.RefreshView()
                    End If
                Finally
                    Cursor.Current = Cursors.Default
                End Try

            Case tmiImdExport.Name
                Controller.ExportOrder(MainFormController.ExportFormat.Imd, False, 1)

            Case tmiOrderExportExcel.Name
                ' CurIndex stays 0 when the current view is not MainView_MassDetermination,
                ' because the failed cast is caught and ignored. The other export branches pass 1
                ' instead.
                Dim CurIndex As Integer = 0
                Try
                    CurIndex = CType(Controller.CurrentView, MainView_MassDetermination).GetCurrentSubView
                Catch ex As Exception
                End Try

                ' Without a loaded order the overload without an order is used; otherwise the
                ' current order is passed in explicitly.
                If CyriVikContext.CurrentOrder Is Nothing Then
                    Controller.ExportOrder(MainFormController.ExportFormat.Excel, False, CurIndex)
                Else
                    Controller.ExportOrder(Me.CyriVikContext.CurrentOrder, MainFormController.ExportFormat.Excel, False, CurIndex)
                End If

            Case tmiXMLExport.Name
                If Not CyriVikContext.CurrentOrder Is Nothing Then
                    ' Writes the mass determination of the current order as XML to the configured
                    ' export path, using the current position view. The call returns an empty
                    ' string on success or an error message.
                    Dim resString As String = Me.InfoManager.OrderManager.ExportMassDeterminationAsXml(CyriVikContext.CurrentOrder, Me.CyriVikContext.Articles, Me.CyriVikContext.CurrentPositionView.CurrentView, CyriVikConfig.Current.UserConfiguration.XmlExportPath)

                    ' Zero length means success and shows only a notification. Any returned text
                    ' is shown as an error.
                    If resString.Length <= 0 Then
                        Controller.CurrentView.SetNotificationText(Resources.ExcelExport_ExportReady)
                    Else
                        ExceptionHandler.ShowError(resString)
                    End If
                End If

            Case tmiSAMLockchartdata.Name
                ' The SAM, WIN, KWD and IKONizer-KWD exports differ only in format and in the
                ' boolean flag, which is True only for the IKONizer variant.
                Controller.ExportOrder(MainFormController.ExportFormat.Sam, False, 1)

            Case tmiExportWinFile.Name
                Controller.ExportOrder(MainFormController.ExportFormat.Win, False, 1)

            Case tmiExportKWD.Name
                Controller.ExportOrder(MainFormController.ExportFormat.Kwd, False, 1)

            Case tmiExportKWDIkonizer.Name
                Controller.ExportOrder(MainFormController.ExportFormat.Kwd, True, 1)

            Case TmiExportDatabase.Name
                Dim Dlg As New SaveFileDialog With {.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop), .FileName = String.Format("Matrix_Backup_{0}.imbu", Date.Today.ToShortDateString), .DefaultExt = "imbu", .Filter = Resources.Import_FileFilter_IMBU}
                If Dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    Dim BackUpWithContent As DialogResult

                    Try
                        Cursor.Current = Cursors.WaitCursor
                        ' The wait cursor is already shown while this question is open. Yes
                        ' exports the database with content and No exports it without. Cancel
                        ' matches no Case, so nothing is written.
                        BackUpWithContent = ExceptionHandler.ShowQuestion(Resources.Export_Database_Question_Start, Resources.Export_Database_Question_Titel, MessageBoxButtons.YesNoCancel, Nothing, "")
                        Select Case BackUpWithContent
                            Case DialogResult.Yes
                                MainFormController.DoExportDatabase(True, New FileInfo(Dlg.FileName))
                            Case DialogResult.No
                                MainFormController.DoExportDatabase(False, New FileInfo(Dlg.FileName))
                        End Select
                    Finally
                        Cursor.Current = Cursors.Default
                    End Try

                End If

                ' ************************************************************************
                ' other actions
                ' ************************************************************************
            Case tmiExit.Name
                ' Closing the form runs its normal closing handlers; no order is closed here
                ' first.
                Me.Close()
            Case tmiRefresh.Name
                Me.RefreshView()
                ' ************************************************************************
                ' switch view (menu and toolbar)
                ' ************************************************************************
            Case tmiOrders.Name, tsbOrders.Name
                ' Only the switch to the order list closes the current order first; the other view
                ' switches keep it open and pass 0 as the second argument.
                Controller.CurrentView.CloseCurrentOrder(True, True)
                Controller.SwitchToView(MainViewBase.View.ViewOrders, 0)
            Case tmiOrderHead.Name, tsbOrderHead.Name
                Controller.SwitchToView(MainViewBase.View.ViewOrderHead, 0)

            Case tmiOrderItems.Name, tsbOrderItems.Name
                Controller.SwitchToView(MainViewBase.View.ViewOrderItems, 0)
            Case tmiFunctions.Name, tsbFunctions.Name
                Controller.SwitchToView(MainViewBase.View.ViewFunctions, 0)
            Case tmiClosures.Name, tsbClosures.Name
                Controller.SwitchToView(MainViewBase.View.ViewClosures, 0)
            Case tmiMassDetermination.Name, tsbMassDetermination.Name
                Controller.SwitchToView(MainViewBase.View.ViewMassDetermination, 0)
            Case tmiSummary.Name, tsbSummary.Name
                Controller.SwitchToView(MainViewBase.View.ViewSummary, 0)
            Case tmiOrderTracking.Name, tsbOrderTracking.Name
                Controller.SwitchToView(MainViewBase.View.ViewOrderTracking, 0)

            Case tmiFactoryExport.Name
                ' Asks for a Yes/No confirmation with a fixed German text before the Ikn export;
                ' any answer other than Yes cancels it.
                If MessageBox.Show("Der Export von hier aus ist unvollständig. Bitte ggf. 'Export VMX' benutzen. Trotzdem fortfahren?", "Achtung", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Controller.ExportOrder(MainFormController.ExportFormat.Ikn, False, 1)
                End If

            Case tmiHeimdalExport.Name

                ' exports the order for cmatrix and marks it as delivered to cmatrix
            Case tmiCMatrixExport.Name
                ' The status is changed only when ExportOrder reports success. The order is closed
                ' before ChangePridarixOrderState_V2 records the "clc" state dated today.
                If Controller.ExportOrder(Me.CyriVikContext.CurrentOrder, MainFormController.ExportFormat.Cmatrix, False, 1) Then
                    ' The head row ID is read here, before the order is closed on the next line.
                    Dim auftragsstatus As New AuftragsStatus_V2(Me.CyriVikContext.CurrentAuftragsKopfRow.ID, "clc", Date.Today, "an CMatrix.", String.Empty)
                    Controller.CurrentView.CloseCurrentOrder(True, True)
                    Me.InfoManager.OrderManager.ChangePridarixOrderState_V2(auftragsstatus)
                End If

            Case tmiTaldetraExport.Name
                Controller.ExportOrder(MainFormController.ExportFormat.Taldetra, False, 1)

            Case tmiTaldetraImport.Name
                Controller.ImportTaldetra()

            Case tmiImportAEfile.Name
                Try
                    ' A PRIDARIX order number is passed only when an order is loaded and its
                    ' number is set and positive; otherwise the import gets an empty string. For
                    ' example, a number of 0 or a null column both give String.Empty.
                    If Not Me.CyriVikContext.CurrentOrder Is Nothing AndAlso Not CyriVikContext.CurrentOrder.Kopf.IsPRIDARIXAuftragsNrNull AndAlso CyriVikContext.CurrentOrder.Kopf.PRIDARIXAuftragsNr > 0 Then
                        Controller.ImportAE(CyriVikContext.CurrentOrder?.Kopf.PRIDARIXAuftragsNr.ToString)
                    Else
                        Controller.ImportAE(String.Empty)
                    End If
                Catch ex As Exception
                    ' On any failure the loaded order is closed with flags False, True, and then
                    ' the message is shown, so the user does not go on with a half-imported order.
                    If Not Me.CyriVikContext.CurrentOrder Is Nothing Then
                        Controller.CurrentView.CloseCurrentOrder(False, True)
                    End If
                    ExceptionHandler.ShowError(ex.Message, ex)
                End Try

                ' ************************************************************************
                ' VMatrix actions
                ' ************************************************************************
            Case tmiProcessOrder.Name, tmiFactoryExportVmx.Name, tmiHeimdalExportVmx.Name, tmiCMatrixExportVmx.Name, tmiImportAEfileVmx.Name
                ' The five VMatrix commands share one path: check readiness, build the start info,
                ' save, close, launch. Each differs only in the command word of the arguments.
                If CheckOrderIsReadyForVmatrix() Then
                    Dim vmpi As New ProcessStartInfo
                    ' The executable is expected next to the application's startup path.
                    ' UseShellExecute False makes Process.Start run it directly as a file, not
                    ' through the shell.
                    vmpi.FileName = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "Vertriebsmatrix.exe")
                    vmpi.UseShellExecute = False
                    Select Case name
                        Case tmiProcessOrder.Name
                            ' Builds two quoted arguments: a head row ID of 17 gives "NoUI"
                            ' "processmatrixorder 17", so the command and the ID arrive together
                            ' as the second argument.
                            vmpi.Arguments = String.Format("""{0}"" ""{1} {2}""", "NoUI", "processmatrixorder", Me.CyriVikContext.CurrentAuftragsKopfRow.ID)
                        Case tmiFactoryExportVmx.Name
                            vmpi.Arguments = String.Format("""{0}"" ""{1} {2}""", "NoUI", "export2factory", Me.CyriVikContext.CurrentAuftragsKopfRow.ID)
                        Case tmiHeimdalExportVmx.Name
                            vmpi.Arguments = String.Format("""{0}"" ""{1} {2}""", "NoUI", "export2heimdal", Me.CyriVikContext.CurrentAuftragsKopfRow.ID)
                        Case tmiCMatrixExportVmx.Name
                            vmpi.Arguments = String.Format("""{0}"" ""{1} {2}""", "NoUI", "export2cmatrix", Me.CyriVikContext.CurrentAuftragsKopfRow.ID)
                        Case tmiImportAEfileVmx.Name
                            vmpi.Arguments = String.Format("""{0}"" ""{1} {2}""", "NoUI", "importaefile", Me.CyriVikContext.CurrentAuftragsKopfRow.ID)
                    End Select

                    Try
                        ' The launch goes ahead only when saving returns Succeed. If the save
                        ' fails or is cancelled, the sub exits without closing the order or
                        ' starting the process.
                        Dim resSaveOrder As Logging.Helper.FunctionResult = Controller.CurrentView.SaveCurrentOrder(True, True)
                        If resSaveOrder <> Logging.Helper.FunctionResult.Succeed Then
                            Exit Sub
                        Else
                            Controller.CurrentView.CloseCurrentOrder(True, True)
                            Process.Start(vmpi)
                            ' Only the AE file import closes the main form after the external
                            ' process is started.
                            If name = tmiImportAEfileVmx.Name Then
                                Me.Close()
                            End If
                        End If
                    Catch ex As Exception
                        ExceptionHandler.ShowError(ex.Message, ex)
                    End Try

                End If

            Case tmiRelease2Supplier.Name   ' this marks the order as delivered to supplier and closes it
                If Not Me.CyriVikContext.CurrentAuftragsKopfRow Is Nothing Then
                    ' Records the "2spl" state dated today. The order is closed first, using the
                    ' head row ID taken just before.
                    Dim deliveryDate As DateTime = Date.Today
                    Dim auftragsstatus As New AuftragsStatus_V2(Me.CyriVikContext.CurrentAuftragsKopfRow.ID, "2spl", deliveryDate, "an PRIDARIX.", String.Empty)
                    Controller.CurrentView.CloseCurrentOrder(True, True)
                    Me.InfoManager.OrderManager.ChangePridarixOrderState_V2(auftragsstatus)
                End If

            Case tmiShowNewFromExtern.Name
                Try
                    ' The inbox filter ("inbx" order state) is applied only while the orders list
                    ' is shown; in other views, and on any exception, the click has no effect.
                    If Controller.CurrentView.ViewType = MainViewBase.View.ViewOrders Then
                        Dim myView As MainView_Orders = DirectCast(Controller.CurrentView, MainView_Orders)
                        Dim myFilter As New OrderFilter
                        myFilter.OrderState = "inbx"
                        myView.SetOrderFilter(myFilter)
                    End If
                Catch ex As Exception
                End Try

            Case tmiCIPExport.Name
                If Not Me.CyriVikContext.CurrentAuftragsKopfRow Is Nothing Then
                    ' The CIP export uses the full default view of the order's positions rather
                    ' than the filtered position view, and writes to the configured CIP path.
                    MainFormController.ExportMassDeterminationAsCip(Me.CyriVikContext.CurrentOrder, Nothing, Me.CyriVikContext.CurrentOrder.Positionen.DefaultView, CyriVikConfig.Current.UserConfiguration.CipExportPath)
                End If

                ' ************************************************************************
                ' services
                ' ************************************************************************
            Case tsmQrCodeReader.Name
                Dim QrCode As New frmQrCodeReader
                ' Opens the QR reader as a modal dialog.
                QrCode.ShowDialog()


                ' ************************************************************************
                ' tools
                ' ************************************************************************
            Case tmiCheckOrder.Name
                Controller.CheckOrder()

            Case tmiUnlockOrder.Name
                Dim frm As New frmUnlockOrder
                frm.ShowDialog()

            Case tmiSetStartForOrder.Name
                ' The input box starts with "1". The number is used only after OK and when the
                ' text is numeric.
                Dim inp As New frmInputBox With {.Value = "1"}
                inp.Text = Resources.Dialog_Text_SetStartNumber
                With inp
                    .ShowDialog()
                    ' And does not short-circuit, so IsNumeric runs even after Cancel. CInt rounds
                    ' to the nearest even integer, so "2.5" becomes 2 and "3.5" becomes 4.
                    If .DialogResult = Windows.Forms.DialogResult.OK And IsNumeric(.Value) Then
                        MainFormController.SetNewStartNumber(CInt(.Value))
                    End If
                End With


            Case tmiSendSecCardCopy.Name
                Controller.SendSecurityCard(Nothing)

            Case tmiCopySika.Name
                MainFormController.ShowSikaImportForm()

            Case tmiSaveSika.Name
                Controller.SaveSecurityCard()

            Case tmiShowSikas.Name
                Controller.ShowStoredSikasForm()

            Case tmiShowSikaReplacement.Name, tmiShowSikaReplacementMech.Name
                ' Combines the WebsiteScheme value with the configured website host and a resource
                ' path, then opens the URI through the shell. If no program can open it, the
                ' manual error text is shown.
                Dim uriBuilder As New UriBuilder(WebsiteScheme, My.Settings.WebsiteMatrix)
                uriBuilder.Path = Resources.Website_Path_SikaReplacementFormMech

                Try
                    System.Diagnostics.Process.Start(uriBuilder.Uri.ToString)
                Catch ex As Exception
                    ExceptionHandler.ShowError(Resources.Error_NoPDFViewerForManual, ex)
                End Try

            Case tmiShowSikaReplacementCliq.Name
                ' Same as above, with the CLIQ replacement-form path.
                Dim uriBuilder As New UriBuilder(WebsiteScheme, My.Settings.WebsiteMatrix)
                uriBuilder.Path = Resources.Website_Path_SikaReplacementFormCLIQ

                Try
                    System.Diagnostics.Process.Start(uriBuilder.Uri.ToString)
                Catch ex As Exception
                    ExceptionHandler.ShowError(Resources.Error_NoPDFViewerForManual, ex)
                End Try

            Case tmiUserManagement.Name
                MainFormController.ShowUserManagementForm()

            Case tmiOptimizeDatabase.Name
                OptimizeDatabase()

            Case tmiCheckAuthenticationState.Name
                MainFormController.CheckAuthentication(True)

            Case tmiResendAuthenticationOrder.Name
                Try
                    Me.SendAuthenticationOrder()
                Catch ex As Exception
                    ExceptionHandler.ShowError(ex.Message, ex)
                End Try

            Case tmiOptions.Name
                Dim dlgOptions As New FrmOptions()
                If dlgOptions.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Logs the user on again after OK; UserMustLoginAgain from the dialog decides
                    ' whether a new login is required.
                    Controller.ReLogonUser(dlgOptions.UserMustLoginAgain)
                    If dlgOptions.KundenNrChanged Then
                        ' Offers to resend the authentication order only when the customer number
                        ' changed in the options; a failed send is reported and not rethrown.
                        If ExceptionHandler.ShowQuestion(Resources.Question_CustNoChangedResendAuthOrder, "", MessageBoxButtons.YesNo, Nothing, "") = DialogResult.Yes Then
                            Try
                                Me.SendAuthenticationOrder()
                            Catch ex As Exception
                                ExceptionHandler.ShowError(ex.Message, ex)
                            End Try
                        End If
                    End If

                    ' Runs after every OK in the options dialog, re-registering the
                    ' database-changing handler and rebuilding the recent-connections menu from
                    ' the connection manager.
                    CyriVikConfig.Current.ConnectionStringManager.AddDatabaseChangingHandler(New AppConfig.DatabaseChangingDelegate(AddressOf Me.HandleDatabaseChanging))
                    CyriVikConfig.Current.ConnectionStringManager.AssignConnectionChangeMenu(Me.tmiLastDbConnections)
                End If

                ' ************************************************************************
                ' websites
                ' ************************************************************************

            Case tmiGoToMySolriRex.Name
                ' The four portal entries each open a URL from the user configuration through
                ' ShowWebsite.
                ShowWebsite(CyriVikConfig.Current.UserConfiguration.UrlKundenportal)

            Case tmiGoToWebshop.Name
                ShowWebsite(CyriVikConfig.Current.UserConfiguration.UrlKundenportalWebshop)

            Case tmiGoToComplaintForm.Name
                ShowWebsite(CyriVikConfig.Current.UserConfiguration.UrlKundenportalReturnForm)

            Case tmiGoToOrdertracking.Name
                ShowWebsite(CyriVikConfig.Current.UserConfiguration.UrlKundenportalOrdertracking)

                ' ************************************************************************
                ' about
                ' ************************************************************************

            Case tmiHelpTopics.Name
                Dim helpFile As String = CyriVikPath.CyriVikHelpFile
                ' Opens the help file on its table of contents, with this form as the parent.
                System.Windows.Forms.Help.ShowHelp(Me, helpFile, HelpNavigator.TableOfContents)
            Case tmiManuel.Name
                Dim uriBuilder As New UriBuilder(WebsiteScheme, My.Settings.WebsiteMatrix)
                ' The manual opens through the shell, and a failure shows an information box
                ' rather than an error, unlike the replacement-form entries.
                uriBuilder.Path = Resources.Website_Path_Manual

                Try
                    System.Diagnostics.Process.Start(uriBuilder.Uri.ToString)
                Catch ex As Exception
                    ExceptionHandler.ShowInformation(Resources.Error_NoPDFViewerForManual, "", Nothing, MessageBoxButtons.OK, "")
                End Try
            Case tmiShowFAQs.Name
                ' The FAQ and training links use WebsiteAddressDefaultScheme and go through
                ' ShowWebsite instead of Process.Start.
                Dim uriBuilder As New UriBuilder(My.Settings.WebsiteAddressDefaultScheme, My.Settings.WebsiteMatrix)
                uriBuilder.Path = Resources.Website_Path_FAQs_LandingPage
                ShowWebsite(uriBuilder.Uri.ToString)

            Case tmiTeamViewer.Name
                Dim procStartInfo As New ProcessStartInfo
                ' Starts the TeamViewer executable from the application's resource folder.
                ' UseShellExecute False needs a real executable path, and no exception is caught
                ' here.
                procStartInfo.FileName = System.IO.Path.Combine(CyriVikPath.CyriVikResourcePath.FullName, Resources.TeamViewerExecuteName)
                procStartInfo.UseShellExecute = False
                System.Diagnostics.Process.Start(procStartInfo)


            Case tsmShowTips.Name
                ' Tips are shown only when the web connection check passes.
                If MainFormController.CheckWebConnection() Then
                    Me.ShowTipps(True)
                End If

            Case tsmShowShortcuts.Name
                MainFormController.ShowArtcleShortCuts()

            Case tmiSearchForUpdatesApplication.Name
                Try
                    ' True checks for application updates and False for data updates. When
                    ' StartUpdate returns True the main form closes, and any exception is wrapped
                    ' and rethrown to the caller.
                    If My.Application.StartUpdate(True) Then
                        Me.Close()
                    End If
                Catch ex As Exception
                    Throw New Exception("Fehler bei tmiSearchForUpdatesApplication", ex)
                End Try

            Case tmiSearchForUpdatesData.Name
                Try
                    If My.Application.StartUpdate(False) = True Then
                        Me.Close()
                    End If
                Catch ex As Exception
                    Throw New Exception("Fehler bei tmiSearchForUpdatesData", ex)
                End Try

            Case tmiAbout.Name
                Dim aboutBox As New frmAbout
                aboutBox.ShowDialog()

            Case tmiCallWebsite.Name
                ' Opens the site root: the UriBuilder is turned into a string with no path set.
                ShowWebsite(New UriBuilder(My.Settings.WebsiteAddressDefaultScheme, My.Settings.WebsiteMatrix).ToString)

            Case tmiTrainingVideos.Name
                Dim trainingURI As New UriBuilder(My.Settings.WebsiteAddressDefaultScheme, My.Settings.WebsiteMatrix)
                trainingURI.Path = Resources.Website_TrainingVideos
                ShowWebsite(trainingURI.Uri.ToString)

            Case Else
                ' Any item that is wired to this handler but matches no Case shows the
                ' not-implemented message.
                MessageBox.Show(Resources.Message_NotImplemented)
        End Select
    End Sub

    ''' <summary>
    ''' Before a print or preview: tells the user when a position filter is active, as the print then
    ''' holds only the positions the filter shows.
    ''' </summary>
    Private Sub OnPrintingWarnUserIfFilterIsActive(ByVal druckAnsicht As String)
        Dim positionView = Me.CyriVikContext.CurrentPositionView
        ' Each part is checked for Nothing before IsFilterActive is read, and AndAlso stops at the
        ' first Nothing, so printing with no position view loaded shows no notice.
        If positionView IsNot Nothing AndAlso positionView.Filter IsNot Nothing AndAlso positionView.Filter.IsFilterActive Then
            ExceptionHandler.ShowInformation(Resources.FilterIsActive)
        End If
    End Sub

End Class
