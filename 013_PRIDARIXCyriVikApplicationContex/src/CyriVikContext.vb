' Holds the client's application-wide state in one lazily created instance: the logged-in user,
' the order being edited with its position view, key filter and lockchart, the article database,
' the languages and the clipboard rows. Setting CurrentOrder is the central step: it normalizes
' the dataset, derives manufacturer and article values, resets the views that depend on the order
' and then raises CurrentOrderChanged. The article database can be loaded on a background thread
' started by LoadArticleDataBaseAsync, and the Articles property either waits for that thread or
' loads synchronously. LoadTaldetraCatalogAsync first copies newer catalog files from the resource
' folder and then hands them to ItemCatalog. The On* methods let other code raise this context's
' events, which subscribers reach through Current.
Imports System.IO
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog

Public Class CyriVikContext
    Inherits LogBase

#Region "Singleton and Constructor"

    ''' <summary>
    ''' The single shared instance, created on first access to Current.
    ''' </summary>
    Private Shared _current As CyriVikContext = Nothing

    ''' <summary>
    ''' Private, so Current is the only way to get an instance. The key filter starts non-null
    ''' because the CurrentOrder setter calls Reset on it without a null check.
    ''' </summary>
    Private Sub New()
        CurrentKeyFilter = New KeyFilter()
        Me.CurrentPositionView = Nothing
        Me.CurrentUserDs = Nothing
    End Sub

    Public Shared ReadOnly Property Current() As CyriVikContext
        Get
            ' Double-checked creation: the outer test avoids the lock once the instance exists,
            ' and the inner test stops two threads that both saw Nothing from each creating an
            ' instance.
            If _current Is Nothing Then
                SyncLock GetType(CyriVikContext)
                    If _current Is Nothing Then
                        _current = New CyriVikContext()
                    End If
                End SyncLock
            End If
            Return _current
        End Get
    End Property
#End Region

#Region "Instance Management"

#Region "Verbindung"
    Public ReadOnly Property ConnectionString() As CyriVikConnectionString
        Get
            Return CyriVikConfig.Current.ApplicationConfiguration.OnlineConnectionStringBuilder
        End Get
    End Property
#End Region

#Region "Current User"

    Private _CurrentUserDs As DsBenutzer
    Public Property CurrentUserDs() As DsBenutzer
        Get
            Return _CurrentUserDs
        End Get
        Set(value As DsBenutzer)
            _CurrentUserDs = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the first Benutzer row of the logged-in user's dataset, or Nothing when no dataset
    ''' is set or it has no rows.
    ''' </summary>
    Public ReadOnly Property CurrentUser() As DsBenutzer.BenutzerRow
        Get

            Dim ds As DsBenutzer = CurrentUserDs
            If (ds Is Nothing) OrElse (ds.Benutzer.Count = 0) Then
                Return Nothing
            Else
                Return ds.Benutzer(0)
            End If
        End Get
    End Property

    ''' <summary>
    ''' False when there is no user or the Admin column is DBNull; otherwise it returns the stored
    ''' flag.
    ''' </summary>
    Public ReadOnly Property IsCurrentUserAdmin() As Boolean
        Get
            Dim br As DsBenutzer.BenutzerRow = CurrentUser
            If br Is Nothing Then Return False

            If br.IsAdminNull Then Return False

            Return br.Admin
        End Get
    End Property
#End Region

#Region "Tracking"

    Private _orderTrackingInfo As dsOrderTracking = Nothing
    ''' <summary>
    ''' The context owns the assigned dataset. The previous value is disposed before the new one is
    ''' stored, so callers must not keep using a replaced instance.
    ''' </summary>
    Public Property OrderTrackingInfo() As dsOrderTracking
        Get
            Return _orderTrackingInfo
        End Get
        Set(value As dsOrderTracking)
            If _orderTrackingInfo IsNot Nothing Then
                _orderTrackingInfo.Dispose()
            End If
            _orderTrackingInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a carrier tracking link from a free-text remark by filling {0} of the configured URL
    ''' template. Empty or Nothing gives String.Empty, and so does text that names neither carrier.
    ''' </summary>
    Public ReadOnly Property TrackingUrl(orderTrackingRowBemerkung As String) As String
        Get
            If String.IsNullOrEmpty(orderTrackingRowBemerkung) Then Return String.Empty

            Dim s As String = orderTrackingRowBemerkung.Trim
            ' The DHL branch is chosen by the carrier name, case-insensitively, or by the shorter
            ' digit sequence. Only the exact "DHL:" prefix is then removed, along with surrounding
            ' spaces and commas. For example, "DHL: 123," becomes "123" and fills DhlUrl.
            If s.ToUpper.IndexOf("DHL") > -1 OrElse s.ToUpper.IndexOf("003404341672") > -1 Then
                s = s.Replace("DHL:", "").Trim.Trim(","c)
                ' Text containing the longer digit sequence uses the freight template instead of
                ' the standard DHL one.
                If s.IndexOf("00340434167279") > -1 Then
                    Return String.Format(CyriVikConfig.Current.UserConfiguration.DhlFreightUrl, s)
                Else
                    Return String.Format(CyriVikConfig.Current.UserConfiguration.DhlUrl, s)
                End If
            ElseIf s.ToUpper.IndexOf("UPS") > -1 Then
                ' Same cleanup as for DHL. For example, "UPS: 1Z9," becomes "1Z9" and fills
                ' UpsUrl.
                s = s.Replace("UPS:", "").Trim.Trim(","c)
                Return String.Format(CyriVikConfig.Current.UserConfiguration.UpsUrl, s)
            Else
                Return String.Empty
            End If

        End Get
    End Property
#End Region

#Region "Current Order"

#Region "CyriVikContext Events 'CurrentOrder'"
    Public Event BeginClosingCurrentOrder As EventHandler
    Public Event BeforeSaveCurrentOrder As EventHandler
    Public Event AfterSaveCurrentOrder As EventHandler
    Public Event BeginSavingCurrentOrder As EventHandler
    Public Event CurrentOrderChanged As EventHandler
#End Region

#Region "CyriVikContext Events 'Orders'"
    Public Event OrderListRefreshEvent As ThreadStart
#End Region

#Region "CyriVikContext Events 'Users'"
    Public Event UserMustReloginEvent(reason As Helper.LogoutReason)

    Public Event SwitchToViewEvent(viewToSwichTo As Integer)
#End Region

#Region "CyriVikContext Events 'Keys'"
    Public Event StartEditKeyEvent(keyId As Guid)
#End Region

#Region "CyriVik Events 'Other'"
    Public Event SuspendOrderChangeTrackingEvent()
    Public Event ResumeOrderChangeTrackingEvent()
#End Region

    ''' <summary>
    ''' Installation type taken from the current order. It is reset to Nothing whenever the order is
    ''' cleared.
    ''' </summary>
    Private _currentOrderAnlagenTyp As AnlagenTyp = Nothing

    Public ReadOnly Property CurrentOrderAnlagenTyp As AnlagenTyp
        Get
            Return _currentOrderAnlagenTyp
        End Get
    End Property

    Private _currentOrder As DsAuftrag
    ''' <summary>
    ''' Assigning a dataset refreshes every piece of state that depends on the order, in a fixed
    ''' order, and raises CurrentOrderChanged last so handlers see the updated views.
    ''' </summary>
    Public Property CurrentOrder() As DsAuftrag
        Get
            Return _currentOrder
        End Get
        Set(value As DsAuftrag)

            Dim dsTemp As DsAuftrag = value
            Dim posTableTemp As DsAuftrag.PositionenDataTable
            ' A dataset without header rows is treated like Nothing, so CurrentOrder is either
            ' Nothing or has at least one AuftragsKopf row.
            If (dsTemp Is Nothing) OrElse (dsTemp.AuftragsKopf Is Nothing) OrElse (dsTemp.AuftragsKopf.Rows Is Nothing) OrElse (dsTemp.AuftragsKopf.Rows.Count < 1) Then
                dsTemp = Nothing
                posTableTemp = Nothing
                _currentOrderAnlagenTyp = Nothing
            Else
                posTableTemp = dsTemp.Positionen
                _currentOrderAnlagenTyp = dsTemp.AnlagenTyp

                ' Undefined means no manufacturer could be derived from the installation, and in
                ' that case the header keeps its stored value.
                Dim tempHersteller = OrderManager.GetHerstellerByProfileType(dsTemp.Anlage)
                If tempHersteller <> Hersteller.Undefined AndAlso tempHersteller <> dsTemp.Kopf.Hersteller Then
                    dsTemp.Kopf.Hersteller = tempHersteller
                End If

                ' Each position linked to an installation gets its article value recomputed from
                ' order type, installation and manufacturer. This is skipped when there is no
                ' installation or the manufacturer is 0.
                If dsTemp.Anlage IsNot Nothing AndAlso dsTemp.Kopf.Hersteller <> 0 Then
                    For Each p In dsTemp.Positionen.Where(Function(pos) pos.AnlagenKopfRow IsNot Nothing)
                        p.ArtikelBU = OrderManager.GetArticleBuByOrderTypeAndInstallation(dsTemp.Kopf.AuftragsArt, p.AnlagenKopfRow, dsTemp.Kopf.Hersteller)
                    Next
                End If

            End If

            _currentOrder = dsTemp

            ' The position view is created once and afterwards only rebound, so objects holding a
            ' reference to it keep working. When the order is cleared, it is rebound to Nothing.
            If (CurrentPositionView Is Nothing) Then
                Me.CurrentPositionView = New PositionView(posTableTemp)
            Else
                Me.CurrentPositionView.ResetDataView(posTableTemp)
            End If

            ' Filter, scroll position, function short view and MGS list all belong to the previous
            ' order and are reset here.
            Me.CurrentKeyFilter.Reset(Me.CurrentOrderAnlagenTyp)
            _firstDisplayedScrollingRowIndex = 0

            CurrentFunctionShortView = Nothing
            CurrentMGS = Nothing

            ' A lockchart is kept only while every valid installation of the new order that has a
            ' number matches the lockchart's installation number. Clearing the order also drops
            ' it.
            If CurrentLockchart IsNot Nothing Then
                If _currentOrder Is Nothing OrElse _currentOrder.AnlagenKopf.Rows.Count < 0 OrElse _currentOrder.AnlagenKopf.Any(Function(a) a.IsValid AndAlso Not a.IsAnlagenNrNull AndAlso a.AnlagenNr <> CurrentLockchart.Anlage.AnlagenNr) Then
                    CurrentLockchart = Nothing
                End If
            End If

            RaiseEvent CurrentOrderChanged(Me, EventArgs.Empty)

        End Set
    End Property

    Private _currentLockchart As DsAuftrag
    ''' <summary>
    ''' The context owns the lockchart dataset, and replacing it disposes the previous instance.
    ''' </summary>
    Property CurrentLockchart() As DsAuftrag
        Get
            Return _currentLockchart
        End Get
        Set(value As DsAuftrag)
            If (_currentLockchart IsNot Nothing) Then
                _currentLockchart.Dispose()
            End If
            _currentLockchart = value
        End Set
    End Property


    Private _CurrentPositionView As InformationManager.PositionView
    Property CurrentPositionView() As InformationManager.PositionView
        Get
            Return Me._CurrentPositionView
        End Get
        Set(value As InformationManager.PositionView)
            Me._CurrentPositionView = value
        End Set
    End Property

    Private _CurrentFunctionShortView As DataView
    Public Property CurrentFunctionShortView() As DataView
        Get
            Return _CurrentFunctionShortView
        End Get
        Set
            _CurrentFunctionShortView = Value
        End Set
    End Property

    Private _CurrentMGS As StringCollection
    Public Property CurrentMGS() As StringCollection
        Get
            Return _CurrentMGS
        End Get
        Set(value As StringCollection)
            _CurrentMGS = value
        End Set
    End Property

    Private _IsCurrentOrderLocked As Boolean
    Public Property IsCurrentOrderLocked() As Boolean
        Get
            Return _IsCurrentOrderLocked
        End Get
        Set(value As Boolean)
            _IsCurrentOrderLocked = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False when there is no order header, for the Ewa order type, for MSP installations
    ''' and when the user lacks permission. Otherwise it returns True only if no linked installation
    ''' has ERestriktion set.
    ''' </summary>
    Public ReadOnly Property IsCurrentOrderElectronic() As Boolean
        Get
            Dim AKr As DsAuftrag.AuftragsKopfRow = CurrentAuftragsKopfRow
            If AKr Is Nothing Then
                Return False
            End If
            If AKr.AuftragsArt = AuftragsArt.Ewa Then
                Return False
            End If
            If AKr.AnlagenTyp = AnlagenTyp.MSP Then
                Return False
            End If

            If ContextSecurityHelper.MayCreateElectronicOrders Then
                Return Not AKr.GetAuftragsKopf_AnlagenKopfRows.Any(Function(a) a.AnlagenKopfRow.ERestriktion)
            Else
                Return False
            End If
        End Get
    End Property


    ''' <summary>
    ''' The header check guarantees that CurrentOrder is not Nothing before HasCylinderGroups is
    ''' read.
    ''' </summary>
    Public ReadOnly Property HasCurrentOrderCylindergroups() As Boolean
        Get
            If CurrentAuftragsKopfRow Is Nothing Then Return False

            Return CurrentOrder.HasCylinderGroups
        End Get
    End Property

    ''' <summary>
    ''' For order type 4 this is always False, and for any type other than 3 it is always True. Type
    ''' 3 depends on the positions. For example, a type-3 order whose valid positions all have empty
    ''' Bezeichnung1 and Bezeichnung2 and no "F" indicator gives False.
    ''' </summary>
    Public ReadOnly Property IsDesignationUsed() As Boolean
        Get
            If CurrentAuftragsKopfRow Is Nothing Then Return False

            If CurrentAuftragsKopfRow.AuftragsArt = 4 Then Return False

            If Not CurrentAuftragsKopfRow.AuftragsArt = 3 Then Return True

            If CurrentOrder.Positionen.Any(Function(p) p.IsValid AndAlso
                                                  Not p.IsAuftragskennzeichenIDNull AndAlso
                                                  p.AuftragskennzeichenID = "F") Then
                Return True
            End If
            'Generalschlüssel:
            If CurrentOrder.Positionen.Any(Function(p) p.IsValid AndAlso
                                                   (p.Bezeichnung1.Length > 0 OrElse
                                                    p.Bezeichnung2.Length > 0)) Then
                Return True


            End If
            Return False
        End Get
    End Property

    Private _IsCurrentOrderWriteable As Boolean
    Public Property IsCurrentOrderWriteable() As Boolean
        Get
            Return _IsCurrentOrderWriteable
        End Get
        Set(value As Boolean)
            _IsCurrentOrderWriteable = value
        End Set
    End Property

    ''' <summary>
    ''' The first AuftragsKopf row of the current order, or Nothing when there is no order or no
    ''' header row. Most order-dependent properties here guard on this.
    ''' </summary>
    Public ReadOnly Property CurrentAuftragsKopfRow() As DsAuftrag.AuftragsKopfRow
        Get
            If CurrentOrder Is Nothing Then
                Return Nothing
            Else
                If CurrentOrder.AuftragsKopf Is Nothing OrElse CurrentOrder.AuftragsKopf.Rows.Count = 0 Then
                    Return Nothing
                Else : Return CurrentOrder.AuftragsKopf(0)
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Nullable, so callers can tell "no order loaded" apart from a real ID.
    ''' </summary>
    Public ReadOnly Property CurrentAuftragsId() As Guid?
        Get
            If CurrentAuftragsKopfRow IsNot Nothing Then
                Return CurrentAuftragsKopfRow.ID
            End If
            Return Nothing
        End Get
    End Property

#End Region

#Region "Articles"
    Private _dsArticles As DsArtikel
    Private _asyncLoadArticleDatabaseThread As Thread = Nothing
    ''' <summary>
    ''' When no background load has been started, or a started one has already cleared its thread
    ''' field, the database is loaded synchronously here. A running load is waited on for up to
    ''' 300000 ms (five minutes), and if it has not finished by then an exception is thrown.
    ''' </summary>
    Public ReadOnly Property Articles() As DsArtikel
        Get
            If _dsArticles Is Nothing Then
                Dim loadThread As Thread = Nothing
                ' Reads the thread field into a local so the later IsAlive and Join checks act on
                ' one reference. The background thread may set the field to Nothing at any time.
                Interlocked.Exchange(loadThread, _asyncLoadArticleDatabaseThread)
                If (_dsArticles Is Nothing) Then
                    If loadThread Is Nothing Then
                        _dsArticles = InfoManager.Current.ArticleManager.LoadArticleDataBase()
                    ElseIf loadThread.IsAlive Then
                        If Not loadThread.Join(300000) Then
                            Throw New InvalidOperationException("dsArtikel cannot be loaded. Timeout occured.")
                        End If
                    End If

                End If

            End If


            Return _dsArticles
        End Get
    End Property

    ''' <summary>
    ''' Copies resource catalog zips into the catalog directory. Names are compared without their
    ''' extension, so "CatalogA.zip" matches "CatalogA.xml". A zip is copied when no match exists,
    ''' or when it is newer than the matching xml, which is then deleted.
    ''' </summary>
    Private Shared Sub UpdateUserCatalogDir()
        ' The search is recursive. If the same file name appears in several subfolders, each copy
        ' overwrites the previous one.
        Dim useTaldetraCatalogs As FileInfo() = CyriVikPath.CyriVikResourcePath.GetFiles("Catalog*.zip", SearchOption.AllDirectories)
        Dim systemTaldetraCatalogs As FileInfo() = CyriVikPath.TaldetraCatalogDirectory.GetFiles("*.xml")

        For Each fiU In useTaldetraCatalogs
            Dim fiS = systemTaldetraCatalogs.FirstOrDefault(Function(fiinfo) fiinfo.Name.Remove(fiinfo.Name.LastIndexOf("."c)) = fiU.Name.Remove(fiU.Name.LastIndexOf("."c)))
            If fiS Is Nothing Then
                fiU.CopyTo(Path.Combine(CyriVikPath.TaldetraCatalogDirectory.FullName, fiU.Name), True)
            ElseIf fiS.LastWriteTime < fiU.LastWriteTime Then
                fiU.CopyTo(Path.Combine(CyriVikPath.TaldetraCatalogDirectory.FullName, fiU.Name), True)
                fiS.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True if at least one catalog read was started. It passes the _dsArticles field
    ''' directly rather than the Articles property, so no article load is triggered from here.
    ''' </summary>
    Public Function LoadTaldetraCatalogAsync() As Boolean
        UpdateUserCatalogDir()
        Dim tdi As DirectoryInfo = CyriVikPath.TaldetraCatalogDirectory
        Dim isFileReadProcessStarted = False

        ' Each file is read, and the flag stays set once any read has started. The fallbacks
        ' below run only when no file started a read.
        For Each fi As FileInfo In tdi.GetFiles("*.zip")
            isFileReadProcessStarted = ItemCatalog.ReadFileAsync(fi, CurrentLanguage, _dsArticles) OrElse isFileReadProcessStarted
        Next fi
        For Each fi As FileInfo In tdi.GetFiles("*.xml")
            isFileReadProcessStarted = ItemCatalog.ReadFileAsync(fi, CurrentLanguage, _dsArticles) OrElse isFileReadProcessStarted
        Next fi

        If isFileReadProcessStarted = False Then
            ' First fallback: the single configured catalog file.
            isFileReadProcessStarted = ItemCatalog.ReadFileAsync(CyriVikPath.TaldetraCatalogFile, CurrentLanguage, _dsArticles)
        End If
        If isFileReadProcessStarted = False Then
            ' Last fallback: read the resource zips in place, without copying them.
            For Each fi As FileInfo In CyriVikPath.CyriVikResourcePath.GetFiles("Catalog*.zip", SearchOption.AllDirectories)
                isFileReadProcessStarted = ItemCatalog.ReadFileAsync(fi, CurrentLanguage, _dsArticles) OrElse isFileReadProcessStarted
            Next
        End If
        Return isFileReadProcessStarted
    End Function
#End Region

#End Region

#Region "Users"
    ''' <summary>
    ''' Any existing session is logged out first, so a failed login leaves no current user. Success
    ''' means the user manager returned a dataset.
    ''' </summary>
    Public Function LoginUser(loginName As String, password As String) As Boolean
        LogoutUser()
        CurrentUserDs = InfoManager.Current.UserManager.Login(loginName, password, True)
        Return (CurrentUserDs IsNot Nothing)
    End Function

    Public Sub LogoutUser()
        UserManager.Logout()
        CurrentUserDs = Nothing
    End Sub

#End Region


#Region "Einstellungen"

    ''' <summary>
    ''' Only an already configured InfoManager is reconfigured with the new connection string and
    ''' the current language ID.
    ''' </summary>
    Public Sub ConnectionStringChanged()

        If InfoManager.IsConfigured Then
            InfoManager.Configure(Me.ConnectionString.ConnectionString, Me.CurrentLanguage.Id)
        End If
    End Sub
#End Region

#Region "RaiseEvents"

#Region "CyriVikContext Events 'Orders'"
    Public Sub OnBeginClosingCurrentOrder()
        RaiseEvent BeginClosingCurrentOrder(Me, EventArgs.Empty)
    End Sub
    Public Sub OnBeforSaveCurrentOrder()
        RaiseEvent BeforeSaveCurrentOrder(Me, EventArgs.Empty)
    End Sub
    Public Sub OnAfterSaveCurrentOrder()
        RaiseEvent AfterSaveCurrentOrder(Me, EventArgs.Empty)
    End Sub
    Public Sub OnBeginSavingCurrentOrder()
        RaiseEvent BeginSavingCurrentOrder(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Starts the background load that Articles waits for. As a background thread it does not keep
    ''' the process alive.
    ''' </summary>
    Public Sub LoadArticleDataBaseAsync()
        _asyncLoadArticleDatabaseThread = New Thread(AddressOf LoadArticleDatabaseAsyncStart)
        _asyncLoadArticleDatabaseThread.IsBackground = True
        _asyncLoadArticleDatabaseThread.Start()
    End Sub

    Public Sub OnOrderListRefresh()
        RaiseEvent OrderListRefreshEvent()
    End Sub

#End Region

#Region "CyriVikContext Events 'Users'"
    Public Sub OnUserMustRelogin(reason As Helper.LogoutReason)
        RaiseEvent UserMustReloginEvent(reason)
    End Sub

    Public Sub OnSwitchToView(viewToSwichTo As Integer)
        RaiseEvent SwitchToViewEvent(viewToSwichTo)
    End Sub
#End Region

#Region "CyriVikContext Events 'Keys'"
    Public Sub OnStartEditKey(keyId As Guid)
        RaiseEvent StartEditKeyEvent(keyId)
    End Sub

#End Region

#Region "CyriVik Events 'Other'"
    Public Sub OnSuspendOrderChangeTracking()
        RaiseEvent SuspendOrderChangeTrackingEvent()
    End Sub

    Public Sub OnResumeOrderChangeTracking()
        RaiseEvent ResumeOrderChangeTrackingEvent()
    End Sub

#End Region

#End Region

#Region "Languages"
    Private _languages As Languages = Nothing
    ''' <summary>
    ''' Each access resolves the languages again through the database, so the value reflects the
    ''' current connection and configured language ID.
    ''' </summary>
    Public ReadOnly Property KnownLanguages() As Languages
        Get
            ResolveLanguages()
            Return _languages
        End Get
    End Property

    Private _currentLanguage As Language = Nothing
    Public ReadOnly Property CurrentLanguage() As Language
        Get
            ResolveLanguages()
            Return _currentLanguage
        End Get
    End Property

    ''' <summary>
    ''' On any failure, including a database error, this falls back to an empty Languages collection
    ''' and its default language instead of throwing.
    ''' </summary>
    Private Sub ResolveLanguages()
        Try
            Dim languageResolver As New LanguageResolver(Me.ConnectionString.ConnectionString)
            _languages = languageResolver.KnownLanguages
            _currentLanguage = languageResolver.ResolveCurrentLanguage(CyriVikConfig.Current.UserConfiguration.LanguageId)
        Catch ex As Exception
            _languages = New Languages()
            _currentLanguage = _languages.DefaultLanguage
        End Try
    End Sub

#End Region

#Region "Current view"

    Dim _firstDisplayedScrollingRowIndex As Integer = 0
    ''' <summary>
    ''' Negative values are clamped, so -3 is stored as 0. The CurrentOrder setter resets this to 0.
    ''' </summary>
    Public Property FirstDisplayedScrollingRowIndex() As Integer
        Get
            Return _firstDisplayedScrollingRowIndex
        End Get
        Set(value As Integer)
            _firstDisplayedScrollingRowIndex = value
            If _firstDisplayedScrollingRowIndex < 0 Then _firstDisplayedScrollingRowIndex = 0
        End Set
    End Property
#End Region


#Region "Clipboard"

    Private _copiedPositions As DataGridViewSelectedRowCollection
    Public Property CopiedPositions() As DataGridViewSelectedRowCollection
        Get
            Return _copiedPositions
        End Get
        Set(value As DataGridViewSelectedRowCollection)
            _copiedPositions = value
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 when nothing has been copied, so callers need no null check.
    ''' </summary>
    Public ReadOnly Property CopiedPositionsCount() As Integer
        Get
            If _copiedPositions Is Nothing Then Return 0
            Return _copiedPositions.Count
        End Get
    End Property


#End Region

#Region "Keys"

    Private _CurrentKeyFilter As KeyFilter
    Public Property CurrentKeyFilter() As KeyFilter
        Get
            Return _CurrentKeyFilter
        End Get
        Set(value As KeyFilter)
            _CurrentKeyFilter = value
        End Set
    End Property

#End Region

#Region "Privates"
    ''' <summary>
    ''' Runs on the loader thread. A failure is only logged, which leaves _dsArticles as Nothing.
    ''' </summary>
    Private Sub LoadArticleDatabaseAsyncStart()
        Try
            Interlocked.Exchange(_dsArticles, InfoManager.Current.ArticleManager.LoadArticleDataBase())
            ItemCatalog.SetSystemData(_dsArticles)
        Catch ex As Exception
            If IsErrorEnabled Then
                Log.[Error]("Error while loading dsArtikel asyncron.", ex)
            End If
        Finally
            ' Clearing the thread field in Finally lets Articles fall back to a synchronous load
            ' after a failed background load.
            Interlocked.Exchange(_asyncLoadArticleDatabaseThread, Nothing)
        End Try
    End Sub

#End Region

End Class
