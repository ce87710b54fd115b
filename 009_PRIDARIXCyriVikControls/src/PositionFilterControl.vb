' Base control that owns a position view broker and routes the filter calls of the view to it. The
' broker is built in LoadControl from the tool strip and the current position view held by the
' application context. Before that, the broker members below would fail on Nothing, and
' IsFilterBrokerReady reports False. Derived controls supply the strip through FilterToolStrip and
' extend the overridable members.
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.FilterStripControls
Imports PRIDARIX.CyriVik.DataAccessLayer

Partial Public Class PositionFilterControl
    Inherits MainViewBase
    Implements IFilterBrokerControl

    Private _PositionFilterBroker As PositionViewBroker

    Public Sub New()

    End Sub

#Region " Properties "

    Protected Property PositionFilterBroker() As PositionViewBroker
        Get
            Return _PositionFilterBroker
        End Get
        Set(ByVal value As PositionViewBroker)
            _PositionFilterBroker = value
        End Set
    End Property

    Protected Overridable ReadOnly Property FilterToolStrip() As FilterStrip
        Get
            ' Returns Nothing here, so the broker receives no strip unless a derived class
            ' overrides this.
            Return Nothing
        End Get
    End Property

    Protected Overridable Property EnableElectronicFilter() As Boolean
        Get
            Return PositionFilterBroker.CurrentlyShowElectronic
        End Get
        Set(ByVal value As Boolean)
            PositionFilterBroker.CurrentlyShowElectronic = value
        End Set
    End Property

    Protected Overridable ReadOnly Property IsFilterBrokerReady() As Boolean
        Get
            Return PositionFilterBroker IsNot Nothing
        End Get
    End Property

#End Region

#Region " Public Methods "

    Public Overrides Sub LoadControl()
        MyBase.LoadControl()

        ' The broker is created only after the base load; from here on IsFilterBrokerReady returns
        ' True.
        PositionFilterBroker = New PositionViewBroker(FilterToolStrip, CyriVikContext.CurrentPositionView)
    End Sub

    Public Overridable Sub SetOrderFilter(ByVal filter As OrderFilter) Implements IFilterBrokerControl.SetOrderFilter
        PositionFilterBroker.SetOrderFilter(filter)
    End Sub

#End Region

#Region " Protected Methods "

    Protected Overridable Sub RefreshFilterAppearance()
        PositionFilterBroker.RefreshFilterAppearance()
    End Sub

    Protected Overridable Sub RefreshFilterAppearance(ByVal auftragsKopf As DsAuftrag.AuftragsKopfRow, ByVal showElectronic As Boolean)
        PositionFilterBroker.RefreshFilterAppearance(auftragsKopf, showElectronic)
    End Sub

#End Region

End Class
