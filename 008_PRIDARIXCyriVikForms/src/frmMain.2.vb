' Main-form logic that manages the tips and news windows and detaches event handlers when the form
' closes. The news window is created once and has a close handler attached. When it closes with a
' result other than Yes, and the user configuration enables tips, the tips window opens without
' blocking. The tips window is rebuilt whenever the previous one has been disposed.
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Threading
Imports PRIDARIX.ApplicationContext
Imports PRIDARIX.Common
Imports PRIDARIX.CyriVik
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Extensions
Imports PRIDARIX.CyriVik.Common.Tools
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DbModels.Customer_models
Imports PRIDARIX.CyriVik.DataAccessLayer.PRIDARIXWebAPI
Imports PRIDARIX.CyriVik.DBAccess
Imports PRIDARIX.CyriVik.DBChanges
Imports PRIDARIX.CyriVik.DBChanges.Common
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.DTS.ArnoldExport.Profile
Imports PRIDARIX.CyriVik.DTS.CMatrix.Profile
Imports PRIDARIX.CyriVik.DTS.CompuconExchange
Imports PRIDARIX.CyriVik.DTS.IkonizerExport
Imports PRIDARIX.CyriVik.DTS.IntermecExport
Imports PRIDARIX.CyriVik.DTS.PProSchedulerExport
Imports PRIDARIX.CyriVik.DTS.SageGuardianExport
Imports PRIDARIX.CyriVik.DTS.SilcaProductionOrderExport.Profile
Imports PRIDARIX.CyriVik.DTS.SilcaWebserviceExport.Profile
Imports PRIDARIX.CyriVik.DTS.SilcaXmlExport.Profile
Imports PRIDARIX.CyriVik.DTS.SimsExport
Imports PRIDARIX.CyriVik.DTS.SimsExport.Profile
Imports PRIDARIX.CyriVik.DTS.TagInfoExport
Imports PRIDARIX.CyriVik.DTS.VmxExport
Imports PRIDARIX.CyriVik.DTS.VmxExport.Profile
Imports PRIDARIX.CyriVik.DTS.VmxExport.Profile.Heimdal.Orderprepare
Imports PRIDARIX.CyriVik.DTS.VmxImportAE
Imports PRIDARIX.CyriVik.DTS.VmxImportAE.Profile
Imports PRIDARIX.CyriVik.DTS.WebPosterExport
Imports PRIDARIX.CyriVik.Export
Imports PRIDARIX.CyriVik.Forms.VmxImportException
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog
Imports PRIDARIX.CyriVik.Install
Imports PRIDARIX.CyriVik.Install.ChangeRegistrations
Imports PRIDARIX.CyriVik.Install.ChangeResources
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.Printing
Imports Factory = PRIDARIX.CyriVik.DTS.VmxExport.Profile.Factory
Imports PRIDARIX.CyriVik.DataAccessLayer.PRIDARIXWebAPI.dbModels
Imports PRIDARIX.CyriVik.DataAccessLayer.ExternOrder
Imports System.ComponentModel.Design

Partial Public Class frmMain
    Inherits CyriVikFormBase

#Region "Member"
    ''' <summary>
    ''' List(Of String) lookups compare strings case-sensitively by default, so the print task keys
    ''' checked against this set must be given in lowercase.
    ''' </summary>
    Private ReadOnly _printTasksUsingPositionView As New List(Of String) From {"all", "echart", "egroupchart", "electronicinstallationchart", "installationchart", "mchart", "orderhead", "positionlist", "productsummary"}

    ''' <summary>
    ''' A modeless form shown with Show is disposed when closed, so a disposed instance is dropped
    ''' and replaced. This keeps each access returning a form that can be shown again.
    ''' </summary>
    Private ReadOnly Property FrmTipps As FrmTipps
        Get
            If _frmTipps IsNot Nothing AndAlso _frmTipps.IsDisposed Then
                _frmTipps = Nothing
            End If
            If _frmTipps Is Nothing Then
                _frmTipps = New FrmTipps
            End If
            Return _frmTipps
        End Get
    End Property

    ''' <summary>
    ''' The FormClosed handler is attached only when the form is created, so it is registered once
    ''' per instance.
    ''' </summary>
    Private ReadOnly Property FrmNews As FrmNews
        Get
            If _newsForm Is Nothing Then
                _newsForm = New FrmNews()
                AddHandler _newsForm.FormClosed, AddressOf OnFormNewsClosing
            End If
            Return _newsForm
        End Get
    End Property

    ''' <summary>
    ''' Shared across all frmMain instances and read from application settings when the type
    ''' initialises, not per form.
    ''' </summary>
    Friend Shared Property WebsiteScheme As String = My.Settings.WebsiteAddressDefaultScheme

    ''' <summary>
    ''' DateTime.MinValue means the periodic task has not yet run, so the first time comparison
    ''' always finds it overdue.
    ''' </summary>
    Private _lastRunUpdateOrderStates As DateTime = DateTime.MinValue
    Private _lastRunCheckForNewFromExtern As DateTime = DateTime.MinValue

#End Region

#Region "Construction and Destruction"

    Public Sub New()
        InitializeComponent()

        ' The constructor does not return until this call completes, so the catalog wait happens
        ' before the form can be shown.
        ItemCatalog.WaitForReadCompletition(True)

    End Sub
#End Region

#Region "Instance Methods"

#Region "private Methods"

    ''' <summary>
    ''' Any exception is swallowed so that closing the news window never fails because of the tips
    ''' follow-up.
    ''' </summary>
    Private Sub OnFormNewsClosing(sender As Object, args As EventArgs)
        Try
            ' A Yes result suppresses tips even when the user has them enabled.
            If CType(sender, FrmNews).DialogResult <> DialogResult.Yes AndAlso CyriVikConfig.Current.UserConfiguration.ShowTips Then
                ShowTipps(False)
            End If
        Catch

        End Try
    End Sub

    Private Sub ShowTipps(ByVal showModal As Boolean)
        If InvokeRequired Then
            ' BeginInvoke queues the call on the UI thread and returns at once, so callers on
            ' other threads do not wait for the window.
            BeginInvoke(Sub() ShowTipps(showModal))
            Return
        End If

        ' Reading the property here already creates the tips form, so the load check runs against
        ' the instance about to be shown.
        If Not FrmTipps.SuccessfullyLoaded Then
            ExceptionHandler.ShowInformation(Resources.ErrorMessage_TipsHaventBeenLoaded, "", Nothing, MessageBoxButtons.OK, "")
            Return
        End If

        If showModal Then
            ' ShowDialog blocks the caller until the tips window closes. Show returns immediately.
            FrmTipps.ShowDialog()
        Else
            FrmTipps.Show()
        End If

    End Sub

    ''' <summary>
    ''' Handlers on CyriVikContext outlive this form; removing them stops calls into a closed
    ''' form and lets it be collected.
    ''' </summary>
    Private Sub WhenClosing(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closing

        RemoveHandler Controller.ViewChanged, AddressOf HandleViewChangedEvent
        RemoveHandler CyriVikContext.CurrentOrderChanged, AddressOf HandleCurrentOrderChanged
        RemoveHandler CyriVikContext.UserMustReloginEvent, AddressOf Controller.ReLogonUser
        RemoveHandler FrmNews.FormClosed, AddressOf OnFormNewsClosing
    End Sub

#End Region

#End Region

End Class
