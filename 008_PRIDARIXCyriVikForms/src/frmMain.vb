' Declares the fields of a designer-generated form class: menu items, separators, a timer and
' three background workers, plus private state for a tips window, a news window, a controller, an
' abnormal-shutdown flag and a stored exception. Each field from the export menu item through the
' QR code reader item is declared WithEvents, so any method in this class with a matching Handles
' clause is wired to it automatically. Assigning a new instance to such a field detaches those
' handlers from the old object and attaches them to the new one.
Imports System.ComponentModel
Imports System.Threading
Imports PRIDARIX.Globals
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Constants
Imports PRIDARIX.CyriVik.Common.Enumerations
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Printing
Imports log4net
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Install
Imports PRIDARIX.CyriVik.Controller

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits CyriVikFormBase

    'Wird vom Windows Form Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets any code in the same assembly reach these items directly, not only this
    ''' form.
    ''' </summary>
    Friend WithEvents tmiExportWinFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiExportKWD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewShippingList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintShippingList As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, and only while Enabled is True, so its
    ''' handler may touch controls without marshalling.
    ''' </summary>
    Friend WithEvents tmrGetAnzahlSPL As System.Windows.Forms.Timer
    Friend WithEvents tmiShowSikaReplacement As ToolStripMenuItem
    Friend WithEvents tmiShowSikas As ToolStripMenuItem
    Friend WithEvents tsmShowShortcuts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiShowFAQs As ToolStripMenuItem
    Friend WithEvents tmiShowSikaReplacementMech As ToolStripMenuItem
    Friend WithEvents tmiShowSikaReplacementCliq As ToolStripMenuItem
    Friend WithEvents TmiExportDatabase As ToolStripMenuItem
    Friend WithEvents TmiImportDatabase As ToolStripMenuItem
    Friend WithEvents tmiCIPExport As ToolStripMenuItem
    Friend WithEvents tmiExportKWDIkonizer As ToolStripMenuItem
    Friend WithEvents tmiOrderParts As ToolStripMenuItem
    Friend WithEvents tmiPreviewProductionPapers As ToolStripMenuItem
    Friend WithEvents tmiPrintProductionPapers As ToolStripMenuItem
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so controls such as these menu items must not be
    ''' touched there; UI updates belong in ProgressChanged or RunWorkerCompleted. Calling
    ''' RunWorkerAsync while IsBusy is True throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents bgwSendOrder As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwLoadLockcharts As System.ComponentModel.BackgroundWorker
    Friend WithEvents tmiPreviewFunctionchart As ToolStripMenuItem
    Friend WithEvents tmiPrintFunctionchart As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator20 As ToolStripSeparator
    Friend WithEvents tmiProcessOrder As ToolStripMenuItem
    Friend WithEvents tmiImportAEfile As ToolStripMenuItem
    Friend WithEvents tmiTrainingVideos As ToolStripMenuItem
    Friend WithEvents tmiFinishDocuOnlyOrders As ToolStripMenuItem
    Friend WithEvents tmiPrintAllDocuOnlyOrders As ToolStripMenuItem
    Friend WithEvents tmiCreateSilcaDatFile As ToolStripMenuItem
    ''' <summary>
    ''' Same threading rules as the other workers: only its completion and progress events may
    ''' safely update controls.
    ''' </summary>
    Friend WithEvents bgwUpdateOrderStates As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripSeparator21 As ToolStripSeparator
    Friend WithEvents tmiGoToMySolriRex As ToolStripMenuItem
    Friend WithEvents tmiGoToWebshop As ToolStripMenuItem
    Friend WithEvents tmiGoToComplaintForm As ToolStripMenuItem
    Friend WithEvents tmiGoToOrdertracking As ToolStripMenuItem
    Friend WithEvents tmiHeimdalExport As ToolStripMenuItem
    Friend WithEvents bgwCheckForNewFromExtern As BackgroundWorker
    Friend WithEvents tmiFactoryExportVmx As ToolStripMenuItem
    Friend WithEvents tmiHeimdalExportVmx As ToolStripMenuItem
    Friend WithEvents tmiCMatrixExportVmx As ToolStripMenuItem
    Friend WithEvents tmiImportAEfileVmx As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As ToolStripSeparator
    Friend WithEvents AuthenticationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tmiCheckAuthenticationState As ToolStripMenuItem
    Friend WithEvents tmiResendAuthenticationOrder As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents tsmQrCodeReader As ToolStripMenuItem

    ''' <summary>
    ''' Starts as Nothing, so any use must check for Nothing until an instance is assigned.
    ''' </summary>
    Private _frmTipps As FrmTipps
    Private _newsForm As FrmNews

#Region "Declarations"

#End Region

    ''' <summary>
    ''' Nothing until assigned, so calls through it must come after it is set.
    ''' </summary>
    Private _Controller As MainFormController
    ''' <summary>
    ''' A Boolean field starts as False and stays so until code in this class sets it.
    ''' </summary>
    Private _AbnormalShutdown As Boolean
    ''' <summary>
    ''' Starts as Nothing; a Nothing check tells whether an exception has been stored.
    ''' </summary>
    Private _sendOrderEx As Exception

End Class
