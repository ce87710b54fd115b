' Exposes the calculated state that the order-items view works from: the current order's type and
' system type, the selected position and its installation, per-grid column indexes, and
' column-visibility flags. Most values are read fresh from the shared CyriVikContext or from the
' user configuration on every access rather than being cached here. The CurrentItem setter keeps
' dependent UI in step: it moves the installation binding source to the position's installation,
' calls SetConfigurator, updates the stock/MKS radio buttons for the items grid, and then
' refreshes button availability.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports log4net
Imports PRIDARIX.CyriVik.Common.PermissionManager
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Properties
Imports PRIDARIX.CyriVik.Gnet
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Controls.MainView_OrderItems
Imports PRIDARIX.CyriVik.DTS
Imports System.Drawing.Printing
Imports PRIDARIX.CyriVik.Printing
Imports PRIDARIX.CyriVik.ExceptionHandler
Imports PRIDARIX.CyriVik.Install
Imports PRIDARIX.CyriVik.Trace

Partial Public Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl
    Implements ITriggerChanges


#Region "Properties"

#Region "Controls"

#End Region

#Region "Instance Variables"

#End Region

#Region "Calculated Properties"

    ''' <summary>
    ''' Read from the context's current order header on every access, so it follows whichever order
    ''' is currently loaded.
    ''' </summary>
    Private ReadOnly Property OrderType() As AuftragsArt
        Get
            Return CyriVikContext.CurrentAuftragsKopfRow.AuftragsArt
        End Get
    End Property


    ''' <summary>
    ''' Gets or sets the currently selected position.
    ''' </summary>
    Private Property CurrentItem As DsAuftrag.PositionenRow
        Get

            Return _currentItem
        End Get
        Set(ByVal value As DsAuftrag.PositionenRow)
            ' The body is skipped when an equal row is assigned again. While the backing field is
            ' Nothing it always runs, even when Nothing is assigned.
            If _currentItem Is Nothing OrElse Not _currentItem.Equals(value) Then

                _currentItem = value

                If _currentItem IsNot Nothing AndAlso Not _currentItem.IsAnlagenKopfIdNull Then
                    'Select auffinden und selectieren
                    Dim position As Integer = BsCurInstallation.Find(DsOrder.AnlagenKopf.IDColumn.ColumnName, _currentItem.AnlagenKopfId)
                    ' Position is written only when it differs, so an unchanged installation does
                    ' not trigger a redundant position change.
                    If BsCurInstallation.Position <> position Then BsCurInstallation.Position = position
                End If

                ' Called on every effective change, including a change to Nothing.
                SetConfigurator()

                ' Only the items grid re-syncs the installation and updates the stock/MKS choice;
                ' the group-key and electronic-key grids skip this block.
                If CurrentDataGrid Is dgvItems Then
                    If _currentItem IsNot Nothing AndAlso Not _currentItem.IsAnlagenKopfIdNull Then
                        Me.BsCurInstallation.Position = Me.BsCurInstallation.Find(DsOrder.AnlagenKopf.IDColumn.ColumnName, _currentItem.AnlagenKopfId)
                    End If

                    If Not CurrentItemConfig Is Nothing Then
                        Dim bu = CurrentItemConfig.ArticleBU
                        ' If ArticleBU is Stock, rbStock is checked and rbMks is cleared; any
                        ' other value checks rbMks. Exactly one of the two ends up checked.
                        ctlConfigTotal.rbStock.Checked = bu = ArtikelBu.Stock
                        ctlConfigTotal.rbMks.Checked = Not bu = ArtikelBu.Stock
                    End If
                End If

                ' Runs last, so button availability reflects the new selection, installation and
                ' configurator.
                RefreshButtons_Availability()

            End If
        End Set
    End Property


    Private ReadOnly Property CurrentItemInstallation() As DsAuftrag.AnlagenKopfRow
        Get
            ' In the electronic-key view, the installation comes from the closure access item, and
            ' the null-conditional yields Nothing when no item is selected. Otherwise it comes
            ' from CurrentItem.
            If InEKeyView() Then
                Return GetCurrentClosureAccessItem()?.InstallationRow
            Else
                ' Nothing when there is no selection or the position has no installation id.
                If CurrentItem Is Nothing OrElse CurrentItem.IsAnlagenKopfIdNull Then
                    Return Nothing
                Else
                    Return CurrentItem.AnlagenKopfRow
                End If
            End If

        End Get
    End Property

    ''' <summary>
    '''  Returns the article configuration for the currently selected position.
    ''' </summary>
    Private ReadOnly Property CurrentItemConfig As ArticleConfigurator
        Get
            ' Resolved anew on every read from the current position; it is Nothing-sensitive in
            ' the same way GetConfigForItem is.
            Return GetConfigForItem(Me.CurrentItem)
        End Get
    End Property


    Private ReadOnly Property SystemType As AnlagenTyp
        Get

            Dim currentSystemType = CyriVikContext.CurrentAuftragsKopfRow.AnlagenTyp

            ' Free-product orders with no system type are treated as iKS5. Other order types keep
            ' None.
            If currentSystemType = AnlagenTyp.None AndAlso CyriVikContext.CurrentAuftragsKopfRow.AuftragsArt = AuftragsArt.Free_Products Then
                currentSystemType = AnlagenTyp.iKS5
            End If

            Return currentSystemType
        End Get
    End Property


    Private ReadOnly Property ArticleColumns() As Integer()
        Get
            ' An empty array, never Nothing, is returned when no grid is active or the grid is
            ' unrecognised, so callers can loop over the result without a null check.
            If _activeGrid Is Nothing Then
                Return New Integer() {}
            ElseIf _activeGrid Is Me.dgvItems Then
                Return (New Integer() {colDI_ArtikelNr.Index, colDI_Oberflaeche.Index, colDI_LaengeA.Index, colDI_LaengeB.Index})
            ElseIf _activeGrid Is Me.dgvGroupKeys Then
                Return (New Integer() {colGK_ArtikelNr.Index})
            ElseIf _activeGrid Is Me.dgvElectronicKeys Then
                Return (New Integer() {colEK_Features.Index, colEK_Color.Index})
            End If
            Return New Integer() {}
        End Get
    End Property

    Private ReadOnly Property AnlNrColumn As Integer
        Get
            ' -1 signals that the active grid has no installation column. This applies to the
            ' electronic-key grid, to no active grid, and to any unrecognised grid.
            If _activeGrid Is Nothing Then
                Return -1

            ElseIf _activeGrid Is Me.dgvItems Then
                Return colDI_AnlagenKopfId.Index

            ElseIf _activeGrid Is Me.dgvGroupKeys Then
                Return colGK_AnlagenKopfId.Index

            ElseIf _activeGrid Is Me.dgvElectronicKeys Then
                Return -1
            End If
            Return -1
        End Get
    End Property

    Private ReadOnly Property DsOrder() As DsAuftrag
        Get
            ' Always the context's current order dataset, so it changes when another order is
            ' opened.
            Return CyriVikContext.CurrentOrder
        End Get
    End Property

    Private Property ShowSobezZ As Boolean
        Get
            ' Column flags read and write the user configuration directly, so a change takes
            ' effect wherever that configuration is read.
            Return CyriVikConfig.UserConfiguration.ViewMenuColumnsSobezZ
        End Get
        Set(value As Boolean)
            CyriVikConfig.UserConfiguration.ViewMenuColumnsSobezZ = value
        End Set
    End Property

    Private Property ShowSobezS As Boolean
        Get
            Return CyriVikConfig.UserConfiguration.ViewMenuColumnsSobezS
        End Get
        Set(value As Boolean)
            CyriVikConfig.UserConfiguration.ViewMenuColumnsSobezS = value
        End Set
    End Property

    Private Property ShowMarking As Boolean
        Get
            ' True only when the user enabled the column and the current order is electronic. The
            ' setter ignores assignments for non-electronic orders, which leaves the stored
            ' preference untouched.
            Return CyriVikConfig.UserConfiguration.ViewMenuColumnsMarking AndAlso CyriVikContext.IsCurrentOrderElectronic
        End Get
        Set(value As Boolean)
            If CyriVikContext.IsCurrentOrderElectronic Then CyriVikConfig.UserConfiguration.ViewMenuColumnsMarking = value
        End Set
    End Property

    Private Property ShowAltMarking As Boolean
        Get
            Return CyriVikConfig.UserConfiguration.ViewMenuColumnsAltMarking
        End Get
        Set(value As Boolean)
            CyriVikConfig.UserConfiguration.ViewMenuColumnsAltMarking = value
        End Set
    End Property

    Private Property ShowBezeichnung As Boolean
        Get
            Return CyriVikConfig.UserConfiguration.ViewMenuColumnsDesignations
        End Get
        Set(value As Boolean)
            CyriVikConfig.UserConfiguration.ViewMenuColumnsDesignations = value
        End Set
    End Property

    Private Property ShowLieferKlammer As Boolean
        Get
            ' Unlike the configuration-backed flags, this flag and ShowDeliveryDateOrderColumn
            ' live only in instance fields of this control.
            Return _ShowLieferKlammer
        End Get
        Set(value As Boolean)
            _ShowLieferKlammer = value
        End Set
    End Property

    Private Property ShowDeliveryDateOrderColumn As Boolean
        Get
            Return _ShowDeliveryDateOrderColumn
        End Get
        Set(value As Boolean)
            _ShowDeliveryDateOrderColumn = value
        End Set
    End Property

    ''' <summary>
    ''' Determines if the column AuftragsKennzeichen must be shown or not
    ''' </summary>
    Private ReadOnly Property ShowAuftragsKennzeichen() As Boolean
        Get
            ' This uses DsOrder.AnlagenTyp rather than SystemType, so None is not mapped to iKS5
            ' here. Example: Free_Products with iKSE gives False, while Free_Products with any
            ' other type gives True.
            If OrderType = AuftragsArt.Free_Products AndAlso DsOrder.AnlagenTyp <> AnlagenTyp.iKSE Then
                Return True
            ElseIf OrderType = AuftragsArt.Miscellaneous Then
                ' Miscellaneous orders show the column only when the header reports plan-position
                ' call-offs or "function as" positions. All other order types give False.
                If DsOrder.Kopf.ContainsPlanPositionsAbrufe OrElse DsOrder.Kopf.ContainsFunktionWie Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property FilterToolStrip() As FilterStripControls.FilterStrip
        Get
            ' Supplies tsSearch to the base filter control as its filter strip.
            Return Me.tsSearch
        End Get
    End Property

#End Region

#End Region

End Class
