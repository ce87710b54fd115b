' Declares the designer-side state of an order list view built on MainViewBase. It holds the text
' columns of a DataGridView, tool strip buttons, labels, text boxes, menu items, separators,
' filter-strip controls and a Windows Forms timer, plus private fields for a typed dataset, a
' BindingSource, the current OrderFilter, status flags and cached column positions. Every control
' field is Friend WithEvents, so handlers elsewhere in the partial class can attach to it with
' Handles clauses. Dispose releases the designer component container first and then lets the base
' view clean up.
Imports PRIDARIX.CyriVik
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.DataAccessLayer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainView_Orders
    Inherits MainViewBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose runs even if disposing the component container
        ' throws, so the base view's resources are released in every case.
        Try
            ' Components are released only on an explicit Dispose call, where disposing is True. A
            ' finalizer call passes False, and at that point other managed objects may already be
            ' gone. The Nothing check covers a view whose designer never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed on, so the base class follows the same
            ' managed/unmanaged split as this override.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are text box columns of the view's DataGridView. Because they are declared WithEvents,
    ''' column-level events can be handled by name instead of being wired by hand.
    ''' </summary>
    Friend WithEvents MatrixAuftragsNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kommission As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AnlagenNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuftragsDatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Hinweis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuftragsArtID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRIDARIXAuftrStatusID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KundenNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents abwKdNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BestellDatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PRIDARIXAuftragsNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PridarixStatusHinweis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tsbSchlExpress As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmiMoveOrders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tslFilterTechnology As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' Unlike the stock ToolStrip items around it, this field and TddDocOnly use the project's own
    ''' FilterStrip control types. Any behaviour beyond a normal ToolStrip item comes from those
    ''' classes.
    ''' </summary>
    Friend WithEvents tscbFilterTechnology As PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripComboBox
    Friend WithEvents tsbZylExpress As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmiPlanpositionenAbrufen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewegroupchart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmipreviewegrouplist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewElectronicKeyList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintElectronicGroupChart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintElectronicKeyList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintEGroupList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiSAMLockchartdata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstbAnlNrSuche As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsbSaveFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmiSendOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstbAdressSuche As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiPreviewShippingList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintShippingList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbFileImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbReadSika As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbNeuExpress As System.Windows.Forms.ToolStripButton
    Friend WithEvents tslblMatrixShare As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tmiPreviewTechValues As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintTechValues As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmShowPendingDocuOnly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmShowReadyForProdDocuOnly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TsmShowFinishedDocuOnly As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewProductionPapers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintProductionPapers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiCreateDocuOnlyOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPreviewFunctionchart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintFunctionchart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TddDocOnly As PRIDARIX.CyriVik.Controls.FilterStripControls.FilterStripDropDownButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiFinishDocuOnlyOrder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiPrintProductionPapers2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiCreateSilcaDATfile As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread. A handler for it can therefore
    ''' read and change grid rows directly, without marshalling.
    ''' </summary>
    Friend WithEvents tmrValidateRows As System.Windows.Forms.Timer
    Friend WithEvents tsmiCliqCloneWizard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCliqReturnAnnouncement As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The private state below is declared without WithEvents, so no Handles clause can bind to the
    ''' dataset or the binding source. Any event handling on them has to be wired with AddHandler.
    ''' </summary>
    Private _dsOrders As DsAuftrag
    Private _bsOrders As BindingSource

    Private _currentOrderFilter As OrderFilter

    ''' <summary>
    ''' Both Boolean flags, _initializing and _currentlyLoaded, start as False until code sets them.
    ''' </summary>
    Private _initializing As Boolean

    Private _savedCellStyle As DataGridViewCellStyle
    Private _currentlyLoaded As Boolean

    ''' <summary>
    ''' The index fields start at 0, which is also a valid column position. An index read before it
    ''' has been assigned therefore points at the first grid column rather than failing.
    ''' </summary>
    Private _indexPRIDARIXAuftrStatusId As Integer
    Private _indexAuftragsArtId As Integer

    ' Index of the PridarixStatusHinweis column in the grid
    Private _indexPridarixStatusHinweis As Integer

    ' Index of the PridarixAuftragsNr column in the grid
    Private _indexPridarixAuftragsNr As Integer

    ' Reference to the Anlagennr column within the dataset
    Private _anlagenNrColumn As DataColumn

End Class
