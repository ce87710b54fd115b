' Extends the position filter control with a second broker for the key filter, so each filter
' action that reaches the position broker is repeated on the key broker. Every override calls the
' base implementation first and then the key broker, which keeps both strips in step. LoadControl
' has to run before the other members, because the key broker is only created there and the
' overrides use it without a null check.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.FilterStripControls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Controls.Enumerations
Imports PRIDARIX.CyriVik.InformationManager

Partial Public Class PositionAndKeyFilterControl
    Inherits PositionFilterControl

    Private _keyfilterBroker As KeyViewBroker
    ''' <summary>
    ''' SetOrderFilter passes the filter to the key broker only when this handler collection is set;
    ''' nothing shown here assigns it, so it stays Nothing unless a derived class sets it.
    ''' </summary>
    Protected KeyCollectionHandler As ITreeViewHandlerCollection

    Public Sub New()

    End Sub

#Region " Properties "

    Protected ReadOnly Property KeyFilterBroker() As KeyViewBroker
        Get
            Return _keyfilterBroker
        End Get
    End Property

    Protected Overrides Property EnableElectronicFilter() As Boolean
        Get
            ' Reads only the key broker's flag; the setter writes both brokers, so the two
            ' normally agree.
            Return _keyfilterBroker.CurrentlyShowElectronic
        End Get
        Set(ByVal value As Boolean)
            MyBase.EnableElectronicFilter = value
            _keyfilterBroker.CurrentlyShowElectronic = value
        End Set
    End Property

    Protected Overrides ReadOnly Property IsFilterBrokerReady() As Boolean
        Get
            ' Both brokers must exist, so this stays False until LoadControl has run.
            Return MyBase.IsFilterBrokerReady AndAlso _keyfilterBroker IsNot Nothing
        End Get
    End Property

#End Region

#Region " Public Methods "

    Public Overrides Sub LoadControl()
        MyBase.LoadControl()

        _keyfilterBroker = New KeyViewBroker(FilterToolStrip, CyriVikContext.CurrentKeyFilter)
    End Sub

    Public Overrides Sub SetOrderFilter(ByVal filter As OrderFilter)
        MyBase.SetOrderFilter(filter)

        If Me.KeyCollectionHandler IsNot Nothing Then
            _keyfilterBroker.SetOrderFilter(filter, KeyCollectionHandler)
        End If
    End Sub

#End Region

#Region " Protected Methods "

    Protected Overrides Sub RefreshFilterAppearance()
        MyBase.RefreshFilterAppearance()

        _keyfilterBroker.RefreshFilterAppearance()
    End Sub

    Protected Overrides Sub RefreshFilterAppearance(ByVal auftragsKopf As DsAuftrag.AuftragsKopfRow, ByVal showElectronic As Boolean)
        MyBase.RefreshFilterAppearance(auftragsKopf, showElectronic)

        _keyfilterBroker.RefreshFilterAppearance(auftragsKopf, showElectronic)
    End Sub

#End Region

End Class
