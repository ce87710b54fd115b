Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.Localisation.Properties

''' <summary>
''' Import step of the KWD import wizard: KwdManager fills the order from the chosen file. Errors are
''' kept in the context for the finish step; the wizard then moves on by itself.
''' </summary>
Public Class ctlKwdImportWizard_02_ImportProcess
    Inherits WizardControl

    ''' <summary>
    ''' WithEvents lets KwdManagerStatusChanged receive StatusChanged from the manager that DoWork
    ''' creates anew for each run.
    ''' </summary>
    Private WithEvents _kwdManager As KwdManager

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Overrides ReadOnly Property StepDescription As String
        Get
            Return Resources.ExcelImport_ImportInProcess
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonBackEnabled As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextEnabled As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCancelEnabled As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property CanCancel As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides Function CancelWork() As Boolean
        Return False
    End Function

    Private ReadOnly Property ImportContext As ctlKwdImportWizard_01_CollectData.KwdImportContext
        Get
            Return CType(Me.Context.Item(ctlKwdImportWizard_01_CollectData.KWDIMPORT_CONTEXT_KEY), ctlKwdImportWizard_01_CollectData.KwdImportContext)
        End Get
    End Property

    Public Overrides Sub DoWork()
        ' The first step's UnloadControl stores this context under KWDIMPORT_CONTEXT_KEY, so the
        ' import needs that step to have ended with an existing file.
        Dim info As ctlKwdImportWizard_01_CollectData.KwdImportContext = ImportContext
        Try
            Cursor = Cursors.WaitCursor
            prgProgress.Value = 0
            ' DoEvents paints the wait cursor and the emptied bar before the import holds the UI
            ' thread.
            System.Windows.Forms.Application.DoEvents()
            _kwdManager = New KwdManager
            ' The import runs on the UI thread. An exception is kept in the context and is not
            ' shown here, so the finish step decides between success and error.
            _kwdManager.Import(info.Order, info.FileName, info.Artikel)
        Catch ex As Exception
            info.LastException = ex
        Finally
            Cursor = Cursors.Default
        End Try
        ' This runs after Finally whether or not the import failed. Next and Back are disabled
        ' here, so this call is the only way the wizard moves on.
        MyBase.ContainerForm.ShowNextControl()
    End Sub

    Private Sub KwdManagerStatusChanged(sender As Object, e As StatusChangedEventArgs) Handles _kwdManager.StatusChanged
        ' ProgressBar.Value throws outside Minimum..Maximum, so the percentage is clamped. For
        ' example, with 0..100, a value of 105 gives 100 and -3 gives 0.
        prgProgress.Value = Math.Max(prgProgress.Minimum, Math.Min(prgProgress.Maximum, e.GlobalPercentComplete))
        lblProgress.Text = String.Format(Resources.Import_GenericProgress, e.ActualStep, e.NumberOfSteps, e.ActualStepPercentComplete)
        ' Status events arrive during the import's own run on the UI thread, so DoEvents is what
        ' repaints the bar and label.
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
