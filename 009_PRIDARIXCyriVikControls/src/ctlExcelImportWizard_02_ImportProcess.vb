' Runs the import step of the Excel import wizard on the UI thread. DoWork reads the import
' context shared under a key in the wizard's Context, creates an ExcelManager and imports the file
' either directly or, when a template name is set, through the plan editor dialog. The manager's
' progress events drive the bar and label. Failures are stored in the context's LastException for
' the finish step, not thrown. At the end the step moves the wizard on itself, or back and closed
' when the plan dialog returns a Result.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.ApplicationContext

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Public Class ctlExcelImportWizard_02_ImportProcess : Inherits AdvancedControls.WizardControl

#Region "Private Members"
    Private WithEvents excelMgr As ExcelManager = Nothing
#End Region

#Region "WizardControl Overrides"

    ''' <summary>
    ''' Back, Next and Cancel stay disabled while this step runs, because DoWork navigates the
    ''' wizard itself when it ends.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCancelEnabled() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Always refuses cancelling, matching CanCancel below.
    ''' </summary>
    Public Overrides Function CancelWork() As Boolean
        Return False
    End Function

    Public Overrides ReadOnly Property CanCancel() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return (Resources.ExcelImport_ImportInProcess)
        End Get
    End Property

    ''' <summary>
    ''' Casts the entry stored under "ExcelExportContext" to the import context written by the
    ''' collecting step.
    ''' </summary>
    Private ReadOnly Property InstallContext() As ctlExcelImportWizard_01_CollectData.ExcelImportContext
        Get
            Return CType(Me.Context.Item("ExcelExportContext"), ctlExcelImportWizard_01_CollectData.ExcelImportContext)
        End Get
    End Property

    Public Overrides Sub DoWork()
        Dim cancelWizard As Boolean = False
        Try
            Cursor = Cursors.WaitCursor
            ' DoEvents paints the wait cursor and the reset bar before the import blocks the UI
            ' thread.
            Me.prgProgress.Value = 0
            System.Windows.Forms.Application.DoEvents()
            Dim infoContext As ctlExcelImportWizard_01_CollectData.ExcelImportContext = InstallContext

            ' Assigning the WithEvents field hooks ExcelMgrStatusChanged to this manager, so
            ' progress arrives during the import calls.
            excelMgr = New ExcelManager
            If infoContext.VorlagenName = "" Then
                'Import ist vom Benutzer selber erstellt worden. Kann also nicht auf Vorlagen aufsetzen.
                excelMgr.ImportOrder(infoContext.Order, infoContext.FileName, infoContext.OrderType, infoContext.KundenNr, CyriVikContext.Current.CurrentUser, infoContext.UnderlyingSpl)
                ' A failure while marking the order is kept in LastException, but navigation at
                ' the end still happens.
                Try
                    infoContext.Order.Kopf.ImportSource = DataAccessLayer.DsAuftrag.ImportSources.SimpleExcelImport
                    If infoContext.UnderlyingSpl IsNot Nothing Then
                        infoContext.Order.MarkAsSystemBasedExtension()
                    End If
                Catch ex As Exception
                    Me.InstallContext.LastException = ex
                End Try
            Else
                ' Import ist von ICWeb erstellt worden (via xls Vorlagen).
                Dim ds As dsExcelImport = excelMgr.ImportOrderMitVorlage(infoContext.FileName, infoContext.OrderType, infoContext.KundenNr, CyriVikContext.Current.CurrentUserDs, infoContext.DictSchlNr, infoContext.VorlagenName, infoContext.AnlagenNr)

                ' The dialog edits the dataset imported from the template against the context's
                ' order and customer number.
                Dim planFrm As New frmExcelPlan(ds, infoContext.Order, infoContext.KundenNr)
                ' Both dictionaries keep the keys of DictSchlNr and are only built when the
                ' context has one.
                If infoContext.DictSchlNr IsNot Nothing Then
                    ' The editor reads a group key's SPos with its mark ("A1"), as the plan's FullSPos gives it.
                    planFrm.BestSchlNrSPos = infoContext.DictSchlNr.ToDictionary(Function(kvp) kvp.Key, Function(kvp) kvp.Value.FullSPos)
                    planFrm.BestSchlArt = infoContext.DictSchlNr.ToDictionary(Function(kvp) kvp.Key, Function(kvp) kvp.Value.SchliessungsArtID)
                End If
                planFrm.IsErweiterung = infoContext.OrderType = Enums.AuftragsArt.Erweiterung

                ' If ShowDialog throws, the dataset is written to a backup file under
                ' MatrixUserPath and the user is asked to reload. Yes shows the dialog again, and
                ' No ends the loop.
                Dim preventException As Boolean = False
                While Not preventException
                    Try
                        planFrm.ShowDialog()
                        preventException = True
                    Catch ex As Exception
                        ds.WriteXml(Configuration.CyriVikPath.MatrixUserPath & "BackUpDSExcel")
                        preventException = Common.ExceptionHandler.ShowQuestion("Sorry, unerwarete Ausnahme:" & vbNewLine & ex.Message & vbNewLine & vbNewLine & "Soll das Formulat neu geladen werden?", "ProgrammFehler", MessageBoxButtons.YesNo, Nothing, "") = Windows.Forms.DialogResult.No
                        Me.InstallContext.LastException = ex
                    End Try
                    ' This is set after every pass, so the last pass decides. Any non-empty Result
                    ' cancels the wizard.
                    cancelWizard = planFrm.Result <> ""
                End While
                planFrm.Dispose()
                Try
                    infoContext.Order.Kopf.ImportSource = DataAccessLayer.DsAuftrag.ImportSources.ExcelImport
                Catch ex As Exception
                End Try


            End If
        Catch ex As Exception
            ' Any failure is kept for the finish step. Finally restores the cursor in every case.
            Me.InstallContext.LastException = ex
        Finally
            Cursor = Cursors.Default
        End Try

        ' A cancel shows the previous page and then closes the form. Otherwise the finish step
        ' follows, even after an error, and it reports LastException.
        If cancelWizard Then
            MyBase.ContainerForm.ShowPreviousControl()
            MyBase.ContainerForm.Close()
        Else
            MyBase.ContainerForm.ShowNextControl()
        End If
    End Sub


    ''' <summary>
    ''' The bar takes the overall percent. The label shows the step number, the step count and the
    ''' step's percent. DoEvents repaints because the import runs on this thread.
    ''' </summary>
    Private Sub ExcelMgrStatusChanged(ByVal sender As Object, ByVal e As StatusChangedEventArgs) Handles excelMgr.StatusChanged
        Me.prgProgress.Value = e.GlobalPercentComplete
        Me.lblProgress.Text = String.Format(Resources.Import_GenericProgress, e.ActualStep, e.NumberOfSteps, e.ActualStepPercentComplete)
        System.Windows.Forms.Application.DoEvents()
    End Sub

#End Region


End Class
