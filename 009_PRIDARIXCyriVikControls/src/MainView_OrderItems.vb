' Declares the grid columns and the menu item of a control built on PositionAndKeyFilterControl
' that implements ITriggerChanges, along with the private state it keeps. That state covers the
' current order and item rows, a binding source, a closure-type lookup, cached column indices,
' display and read-only flags, and a cancellation source. The columns and the menu item are Friend
' WithEvents, so Visual Basic Handles clauses attached to them move to whatever instance the field
' is assigned.
#Region " Imports "

Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ExceptionHandler.ExceptionManager
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.LanguageFormConstant
Imports PRIDARIX.CyriVik.Localisation.LanguageProviders
Imports PRIDARIX.CyriVik.ApplicationContext.ApplicationVariableProvider
Imports PRIDARIX.CyriVik.Controls.Common.BooleanExtensionHelper
Imports PRIDARIX.CyriVik.Controls.Common.StringExtensionHelper
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.FilterStripControls
Imports System.ComponentModel

#End Region

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl
    Implements ITriggerChanges

#Region " Windows.Forms-Designer "

#Region " Windows.Forms-Designer-Generated Code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'KEY FILTER

    Friend WithEvents colDI_Bezeichnung1 As DataGridViewTextBoxColumn
    Friend WithEvents colDI_Bezeichnung2 As DataGridViewTextBoxColumn
    Friend WithEvents colDI_AnlagenKopfId As DataGridViewTextBoxColumn
    Friend WithEvents colDI_SPos As DataGridViewTextBoxColumn
    Friend WithEvents colDI_SchliessungsNr As DataGridViewTextBoxColumn
    Friend WithEvents colDI_CliqMarking As DataGridViewTextBoxColumn
    Friend WithEvents colDI_Serienprofil As DataGridViewTextBoxColumn
    Friend WithEvents colDI_CliqAltMarking As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Uses the custom DataGridViewEClosuresColumn type rather than a stock text column.
    ''' </summary>
    Friend WithEvents colDI_ESchliessung As DataGridViewEClosuresColumn
    Friend WithEvents colDI_OrgNr As DataGridViewTextBoxColumn
    Friend WithEvents colDI_ArtikelNr As DataGridViewTextBoxColumn
    Friend WithEvents colDI_AnzZylinder As DataGridViewTextBoxColumn
    Friend WithEvents colDI_AnzSchluessel As DataGridViewTextBoxColumn
    Friend WithEvents colDI_Oberflaeche As DataGridViewTextBoxColumn
    Friend WithEvents colDI_LaengeA As DataGridViewTextBoxColumn
    Friend WithEvents colDI_LaengeB As DataGridViewTextBoxColumn
    Friend WithEvents colDI_SobezZ As DataGridViewTextBoxColumn
    Friend WithEvents colDI_SobezS As DataGridViewTextBoxColumn
    Friend WithEvents colDI_PlusCliqMarking As DataGridViewTextBoxColumn
    Friend WithEvents colDI_AK As DataGridViewTextBoxColumn
    ''' <summary>
    ''' An image column, so its cells show an image instead of text.
    ''' </summary>
    Friend WithEvents colDI_SikaOK As DataGridViewImageColumn
    Friend WithEvents colDI_Lieferdatum As DataGridViewTextBoxColumn
    Friend WithEvents colDI_OrderNo As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A combo box column raises the grid's DataError event when a bound cell value is not among
    ''' its items.
    ''' </summary>
    Friend WithEvents colDI_ComplaintReason As DataGridViewComboBoxColumn
    Friend WithEvents colDI_LieferKlammer As DataGridViewTextBoxColumn
    Friend WithEvents colDI_Origin As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Being WithEvents, a Click handler declared with Handles follows this field when it is
    ''' reassigned.
    ''' </summary>
    Friend WithEvents tmiCreateCloneOrder As ToolStripMenuItem
#End Region

#End Region

#Region "Members"

    Private _displayMode As DisplayMode

    Private _bsCurInstallation As BindingSource

    ''' <summary>
    ''' The current item.
    ''' </summary>
    Private _currentItem As DsAuftrag.PositionenRow

    ''' <summary>
    ''' The current order.
    ''' </summary>
    Private _curOrder As DsAuftrag.AuftragsKopfRow

    ''' <summary>
    ''' Selectionlist for ClosureTypes if an installation is shown
    ''' </summary>
    Private _closureTypeDictionary As Dictionary(Of String, String)

    ''' <summary>
    ''' Starts as False until something sets it.
    ''' </summary>
    Private _isReadOnly As Boolean

    'Vermeide das wiederholte Suchen von Spalten durch eine Klassenvariable
    Private _dgvItemsIndexSnrOrCliqMarking As Integer

    ''' <summary>
    ''' An Integer field starts at 0, which is a valid column index, so reading it before assignment
    ''' silently refers to the first column.
    ''' </summary>
    Private _dgvItemsIndexSobezZ As Integer
    Private _dgvEKeysIndexSobezOrAltMarking As Integer

    Private _activeGrid As DataGridView
    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Private _initializing As Boolean

    Private _configControl As IConfiguratorControl

    Private _ekMenuRow As DataGridViewRow

    Private _dataGridHelper As PositionenDataGridViewHelper
    Private _ShowLieferKlammer As Boolean
    Private _ShowDeliveryDateOrderColumn As Boolean
    ''' <summary>
    ''' A CancellationTokenSource cannot be reset after Cancel, so cancelled work needs a new
    ''' instance.
    ''' </summary>
    Private _cancelToken As System.Threading.CancellationTokenSource
    ''' <summary>
    ''' If this holds a deferred LINQ query, every enumeration re-runs it.
    ''' </summary>
    Private _duplicateAltMarkings As IEnumerable(Of String)

#End Region

End Class
