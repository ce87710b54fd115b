' Runs the Excel export with the inputs the collect step left in the shared context and shows its
' progress. DoWork creates an ExcelManager, whose StatusChanged events drive the progress bar and
' label, and then calls ExportOrder. Any exception is recorded in the context instead of escaping.
' The wizard then always advances to the finish step, which reports the outcome.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.ExceptionHandler
Imports ResExt = PRIDARIX.CyriVik.Localisation.Properties.Resources

Public Class ctlExcelExportWizard_02_ImportProcess

#Region "Constructor / Destructor"
    ''' <summary>
    ''' Default-Konstruktor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' Dieser Aufruf ist von Windows Form Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu
    End Sub
#End Region

#Region "Fields"
    ''' <summary>
    ''' WithEvents makes assigning this field attach excelMgr_StatusChanged, so the instance has to
    ''' be assigned before ExportOrder starts.
    ''' </summary>
    Private WithEvents _excelMgr As ExcelManager = Nothing
#End Region


#Region "Properties"
    ''' <summary>
    ''' Back, Next and Cancel are all disabled and cancelling is refused, so the step is left only
    ''' through ShowNextControl at the end of DoWork.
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
            Return ResExt.ExcelExport_ExportInProcess
        End Get
    End Property

    Private ReadOnly Property InstallContext() As ctlExcelExportWizard_01_CollectData. _
                                                ExcelExportContext
        Get
            Return CType(Me.Context(ctlExcelExportWizard_01_CollectData.EXCELEXPORT_CONTEXT_KEY),  _
                         ctlExcelExportWizard_01_CollectData.ExcelExportContext)
        End Get
    End Property
#End Region

#Region "Methods"
    Public Overrides Sub DoWork()
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.prgProgress.Value = 0
            ' Lets the wait cursor and the reset bar paint before the export blocks the UI thread.
            Application.DoEvents()
            With Me.InstallContext
                _excelMgr = New ExcelManager()
                _excelMgr.ExportOrder(.Order, .PositionView, .FileName, _
                                      .Artikel, .Massenermittlungstyp)
            End With
        Catch ex As Exception
            ' The exception is kept for the finish step rather than rethrown; ShowNextControl
            ' below runs in both cases.
            Me.InstallContext.LastException = ex
        Finally
            Me.Cursor = Cursors.Default
        End Try
        MyBase.ContainerForm.ShowNextControl()
    End Sub
#End Region

#Region "Event Handler"
    Private Sub excelMgr_StatusChanged(ByVal sender As Object, ByVal e As StatusChangedEventArgs) Handles _excelMgr.StatusChanged
        ' GlobalPercentComplete must lie within the bar's range. The label shows the current step,
        ' the step count and the percent of the current step, e.g. step 2 of 5 at 40.
        Me.prgProgress.Value = e.GlobalPercentComplete
        Me.lblProgress.Text = String.Format(ResExt.Import_GenericProgress, _
                                                   e.ActualStep, _
                                                   e.NumberOfSteps, _
                                                   e.ActualStepPercentComplete)
        Application.DoEvents()
    End Sub
#End Region
End Class
