Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog
Imports PRIDARIX.CyriVik.Install
Imports PRIDARIX.CyriVik.Controls.Common

''' <summary>
''' Dialog that runs the program and catalog updates on a background worker and closes with OK or
''' Cancel, or hands over to a re-login when a restart reason is set.
''' </summary>
Public Class frmUpdate
    Inherits Controls.CyriVikFormBase

#Region "Fields"
    ''' <summary>
    ''' Downloadmanager to check for updates and trigger them
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents _updater As New DownloadManager

    ''' <summary>Application Context</summary>
    Private ReadOnly _context As CyriVikContext = CyriVikContext.Current
    Private _UpdateResult As Boolean
    Private _HasUpdatedCatalogFiles As Boolean
#End Region

#Region "Properties"

    ''' <summary>
    ''' True only when an application update was started and the worker finished without error.
    ''' </summary>
    Public Property UpdateResult() As Boolean
        Get
            Return _UpdateResult
        End Get
        Set(ByVal Value As Boolean)
            _UpdateResult = Value
        End Set
    End Property

    ''' <summary>
    ''' This property implements an access to the RunApplicationUpdate Property
    ''' of the DownloadManager.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RunApplicationUpdate() As Boolean
        Get
            ' When False, DoWork skips the application update and only checks the catalog.
            Return _updater.RunApplicationUpdate
        End Get
        Set(ByVal Value As Boolean)
            _updater.RunApplicationUpdate = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by the worker when new catalog files were downloaded and reset at the start of each run.
    ''' </summary>
    Public Property HasUpdatedCatalogFiles() As Boolean
        Get
            Return _HasUpdatedCatalogFiles
        End Get
        Set(ByVal value As Boolean)
            _HasUpdatedCatalogFiles = value
        End Set
    End Property
#End Region

#Region "Form Functions"
    Private Sub frmUpdate_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The worker does not support cancellation, so closing is refused until it finishes.
        If bgwUpdate.IsBusy Then
            ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Wizard_CannotCancel)
            e.Cancel = True
        End If
    End Sub
#End Region

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub frmUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Localisation.Properties.Resources.Update_SearchForUpdates

        'Explain what's happening
        lblInfo.Text = String.Format("{0} {1}", _
                                     Localisation.Properties.Resources.Update_SearchForUpdates, _
                                     Localisation.Properties.Resources.Install_PleaseWait)

        'Bring the window to front before starting the installation
        Me.Activate()
        ' Lets the form paint its text and come to front before progress messages start.
        Application.DoEvents()

        'Start the update process
        bgwUpdate.RunWorkerAsync()
    End Sub

    Private Sub _updater_Notification(ByVal sender As Object, ByVal e As NotificationEventArgs) Handles _updater.Notification
        ' Runs on the worker thread for both managers; ReportProgress hands the message to the UI
        ' thread, and notifications outside a run are dropped.
        If bgwUpdate.IsBusy Then
            bgwUpdate.ReportProgress(e.PercentComplete, e)
        End If
    End Sub

    ''' <summary>
    ''' Do the actual update in a background thread
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Currently with updates to the PRIDARIX.Matrix application there
    ''' will also be updates to the Taldetra Catalog files, they will be installed
    ''' to the Catalog directory.
    ''' In order to release the used files an event must be raised to tell the
    ''' Application to reload the values in the catalog.
    '''
    ''' We have to temporarly store the HasUpdatedCatalogFiles variable in order
    ''' to access the value in the RunWorkerCompleted event. Due to multi threading
    ''' the value has to be provided by the BackGround Worker (by it's e.result)</remarks>
    Private Sub bgwUpdate_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwUpdate.DoWork
        ' Reset so a previous run does not leak into this one; a False result means no application
        ' update was started.
        HasUpdatedCatalogFiles = False
        e.Result = False
        'Do an update if updates are available and enabled on this instance of PRIDARIX.Matrix
        If RunApplicationUpdate Then
            If _updater.CheckUpdates() Then
                _updater.StartUpdate()
                e.Result = True
            End If
        End If

        'Update the catalog files if an update is available
        Dim catalogManager As New TaldetraCatalogManager(_context.CurrentUser, CyriVikPath.TaldetraCatalogDirectory)
        ' Catalog progress goes through the same handler, so both stages drive the same bar and
        ' label.
        AddHandler catalogManager.Notification, AddressOf _updater_Notification
        If catalogManager.CheckCatalogUpdate() Then
            'There is an update: get the latest catalog files
            catalogManager.DownloadCatalogFiles()
            'Get the latest catalog into the non persistent cache
            'Note: The previous refresh is required because the persistent cache is
            'an image of the database and will be destroyed if we don't refresh the
            'database first!
            If _updater.RestartApplicationReason = Logging.Helper.LogoutReason.NotSet Then
                ' Skipped when the application update requested a restart; RunWorkerCompleted then
                ' only triggers the re-login.
                catalogManager.RefreshCatalogFiles(ItemCatalog.Current, _context.CurrentLanguage)
            End If
            ' Set even when the refresh was skipped.
            HasUpdatedCatalogFiles = True
        End If
    End Sub

    Private Sub bgwUpdate_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwUpdate.ProgressChanged
        ' The percentage must lie within the bar's Minimum and Maximum, otherwise setting Value
        ' throws.
        ProgressBar1.Value = e.ProgressPercentage
        ' UserState is always the NotificationEventArgs passed by _updater_Notification, the only
        ' caller of ReportProgress.
        Dim notification = CType(e.UserState, NotificationEventArgs).Notification
        'Display notification
        lblInfo.Text = String.Format("{0} {1}", notification, Localisation.Properties.Resources.Install_PleaseWait)
        Me.Text = notification
    End Sub

    Private Sub bgwUpdate_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwUpdate.RunWorkerCompleted
        ' A pending restart reason takes precedence: no error is shown and neither UpdateResult
        ' nor DialogResult is set here.
        If _updater.RestartApplicationReason = Logging.Helper.LogoutReason.NotSet Then
            If (e.Error IsNot Nothing) Then
                UpdateResult = False
                ' Exceptions from DoWork arrive here through e.Error and are shown as a user error
                ' before the dialog closes with Cancel.
                ExceptionHandler.Current.HandleException(New UserErrorException(Localisation.Properties.Resources.WebService_UnknownError, e.Error), False)
                'Something went wrong...
                Me.DialogResult = DialogResult.Cancel
            Else
                ' e.Result is the Boolean set in DoWork.
                UpdateResult = CBool(e.Result)
                'Everything ok.
                'Note that the actual update is handled by the FormIntegratedApplicationContext.
                Me.DialogResult = DialogResult.OK
            End If
        Else
            _context.OnUserMustRelogin(_updater.RestartApplicationReason)
        End If
    End Sub
End Class
