' Drives the main window's content through one controller bound to a single frmMain. It swaps view
' controls in pnlContent, caches or disposes them, and lends each view's tool strip items and
' menus to the main form while that view is shown. Around this it runs the order workflows that
' replace the open order: new orders from a dialog, a copy or a lockchart, wizards, file imports
' and exports, and sending orders to the web service. All of them share the Context and Config
' singletons (CurrentOrder, IsCurrentOrderLocked, IsCurrentOrderWriteable, CurrentLockchart). The
' usual order of calls is EnsureCurrentOrderIsClosed or a close question, then building a
' DsAuftrag, then making it current and calling SwitchToView(OrderHead), and only then
' ReadInSecurityCard, which acts only while the order head view is shown. Views call back through
' the three EventSelector overloads and NewOrderDelegate, and context and order-manager events
' reach the handlers subscribed in the constructor.
Imports System.Security.Permissions
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.Events
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.Events
Imports PRIDARIX.CyriVik.Printing
Imports log4net
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.DTS
Imports System.IO

Partial Friend NotInheritable Class MainFormController
    Inherits LogBase

    ''' <summary>
    ''' Raised by SwitchToView once a different view has been activated and its menus and tool strip
    ''' items merged into the main form. It carries the new view's ViewType and is raised before the
    ''' per-view follow-up steps (sub view, version notices, filter hand-over) run.
    ''' </summary>
    Public Event ViewChanged(ByVal sender As Object, ByVal args As ViewChangedEventArgs)

#Region "Ausdrucksvariablen"

    ''' <summary>
    ''' The only instance handed out by GetInstance. It is replaced, not reused, when GetInstance
    ''' gets a different frmMain.
    ''' </summary>
    Private Shared _singleton As MainFormController

    ''' <summary>
    ''' Views whose CacheStrategy is Cache, keyed by view type. A view enters this dictionary only
    ''' when SwitchToView leaves it, so GetView finds a newly created view only after the first
    ''' switch away from it. The same dictionary object is handed to every new view as
    ''' ParentCollection.
    ''' </summary>
    Private ReadOnly _cachedViews As Dictionary(Of MainViewBase.View, MainViewBase)
    ''' <summary>
    ''' The view shown in pnlContent. It stays Nothing until the first SwitchToView call that passes
    ''' the order guard.
    ''' </summary>
    Private _currentView As MainViewBase

    ''' <summary>
    ''' The form whose pnlContent, tsMainMenu and menu items this controller fills. GetInstance
    ''' compares it by reference to decide whether the singleton can be reused.
    ''' </summary>
    Private ReadOnly _mainForm As frmMain

    ''' <summary>
    ''' Count of tsMainMenu items before the current view appended its separator and tool strip
    ''' items. SwitchToView records it after activating a view and uses it when leaving that view to
    ''' know which trailing items to hand back.
    ''' </summary>
    Private _tsItemCount As Integer

    ''' <summary>
    ''' Logger for this concrete type. Some methods log through this field and others through the
    ''' Log member inherited from LogBase.
    ''' </summary>
    Private ReadOnly _log As ILog = Nothing

    Private ReadOnly _dicAnf As New Dictionary(Of String, DateTime)

#End Region

    ''' <summary>
    ''' Private, so instances come only from GetInstance. Each instance subscribes its handlers once
    ''' here, and GetInstance detaches them before it builds a replacement.
    ''' </summary>
    Private Sub New(ByVal mainForm As frmMain)
        _mainForm = mainForm
        _currentView = Nothing
        _cachedViews = New Dictionary(Of MainViewBase.View, MainViewBase)

        _log = LoggingManager.GetLogger(MyBase.GetType())

        ' These subscriptions are made once per instance and are removed in GetInstance when the instance is replaced.
        AddHandler Context.SwitchToViewEvent, AddressOf OnSwitchToView
        AddHandler Context.StartEditKeyEvent, AddressOf OnStartEditKey
        AddHandler Context.AfterSaveCurrentOrder, AddressOf OnAfterSaveCurrentOrder

        AddHandler InfoManager.OrderManager.ConfirmCertificateEvent, AddressOf OnConfirmCertificate

        AddHandler InfoManager.OrderManager.UpdateErrorEvent, AddressOf OnUpdateError
    End Sub

    ''' <summary>
    ''' Writes the order that failed to update into the temp print folder as an .im2 file named
    ''' after its first header ID, e.g. header ID g gives "&lt;g&gt;.im2". The handler returns at
    ''' once when there is no order or no header, and it only logs its own failures, so nothing is
    ''' thrown back into the order manager that raised the event.
    ''' </summary>
    Private Sub OnUpdateError(ByVal sender As Object, ByVal e As UpdateErrorEventArgs)
        If e Is Nothing OrElse e.Order Is Nothing OrElse e.Order.AuftragsKopf.Count = 0 Then Return
        Try
            Dim fileName As String = Path.Combine(CyriVikPath.CyriVikTempPrintPath, $"{e.Order.AuftragsKopf(0).ID}.im2")
            IMDConvert.ExportImd(e.Order, fileName)
        Catch ex As Exception
            If Log.IsErrorEnabled Then Log.Error(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the existing controller while the same form is passed in. For a different form, the
    ''' old instance's handlers are detached from the context and order-manager events first, so
    ''' only the new instance reacts to them.
    ''' </summary>
    Friend Shared Function GetInstance(ByVal mainForm As frmMain) As MainFormController
        If _singleton Is Nothing Then
            'Keine Instanz vorhanden --> neue erzeugen
            _singleton = New MainFormController(mainForm)
        ElseIf Not ReferenceEquals(_singleton._mainForm, mainForm) Then
            'Als Hauptfenster wurde anderes Formular übergeben --> neue Instanz erzeugen
            RemoveHandler Context.SwitchToViewEvent, AddressOf _singleton.OnSwitchToView
            RemoveHandler Context.StartEditKeyEvent, AddressOf _singleton.OnStartEditKey
            ' OnAfterSaveCurrentOrder and OnConfirmCertificate are Shared, so their delegates do
            ' not depend on the instance. Removing them here before the new constructor adds them
            ' again leaves a single subscription of each.
            RemoveHandler Context.AfterSaveCurrentOrder, AddressOf OnAfterSaveCurrentOrder
            RemoveHandler InfoManager.OrderManager.ConfirmCertificateEvent, AddressOf OnConfirmCertificate
            RemoveHandler InfoManager.OrderManager.UpdateErrorEvent, AddressOf _singleton.OnUpdateError
            _singleton = New MainFormController(mainForm)
        End If

        Return _singleton
    End Function

    ''' <summary>
    ''' All order operations go through the current InfoManager. The Shared property gives it a
    ''' short name and reads Current on every access.
    ''' </summary>
    Private Shared ReadOnly Property InfoManager As InfoManager
        Get
            Return InfoManager.Current
        End Get
    End Property

#Region "Settings"

    ''' <summary>
    ''' Read on every access, so every method sees the context that is current at the time of the
    ''' call.
    ''' </summary>
    Private Shared ReadOnly Property Context As CyriVikContext
        Get
            Return CyriVikContext.Current
        End Get
    End Property

    Private Shared ReadOnly Property Config As CyriVikConfig
        Get
            Return CyriVikConfig.Current
        End Get
    End Property

    ''' <summary>
    ''' Nothing until the first view has been shown. Many methods below call members on CurrentView
    ''' without checking, so they need SwitchToView to have run at least once.
    ''' </summary>
    Public ReadOnly Property CurrentView As MainViewBase
        Get
            Return _currentView
        End Get
    End Property

#End Region

#Region "View-handling"

    ''' <summary>
    ''' Builds the window title from the open order's header row. For example, with MatrixAuftragsNr
    ''' 123, Kommission "Hall", an order type named "Order", a writeable order and no positive
    ''' external order number, the result is "&lt;ProductName&gt; - (123) Hall / Order". With no
    ''' open order the result is the product name alone.
    ''' </summary>
    Public Shared Function GetTitleString() As String
        Dim title As New Text.StringBuilder
        Dim ktr As DsAuftrag.AuftragsKopfRow = Context.CurrentAuftragsKopfRow
        title.Append(My.Application.Info.ProductName)
        If ktr IsNot Nothing Then
            title.Append(" - (")
            ' A header without a matrix order number still gets its brackets, filled with "??".
            If Not ktr.IsMatrixAuftragsNrNull Then
                title.Append(ktr.MatrixAuftragsNr.ToString)
            Else
                title.Append("??")
            End If
            title.Append(") ")
            If Not ktr.IsKommissionNull Then title.Append(ktr.Kommission)
            title.Append(" / ")
            ' Reads the type name through the parent AuftragsArtRow, so the header must be linked
            ' to an order type row.
            title.Append(ktr.AuftragsArtRow.Bezeichnung)

            ' Read-only orders get the localized ReadOnly text in upper case, in square brackets.
            If Not Context.IsCurrentOrderWriteable Then
                title.AppendFormat("  [{0}]", Localisation.Properties.Resources.ReadOnly.ToUpper)
            End If

            ' The second order number is appended only when it is set and greater than zero, so 0
            ' and null both leave it out.
            If Not ktr.IsPRIDARIXAuftragsNrNull AndAlso ktr.PRIDARIXAuftragsNr > 0 Then
                title.Append(String.Format(" / {0} : {1}",
                                           Localisation.Properties.Resources.DataGridColumn_MatrixAuftragsNr, ktr.PRIDARIXAuftragsNr))
            End If
        End If
        Return title.ToString
    End Function

    ''' <summary>
    ''' Receives a plain Integer from the context event. Values that are not members of
    ''' MainViewBase.View are ignored, so SwitchToView only ever gets defined view types from here.
    ''' </summary>
    Private Sub OnSwitchToView(viewToSwichTo As Integer)
        If [Enum].IsDefined(GetType(MainViewBase.View), viewToSwichTo) Then
            SwitchToView(CType(viewToSwichTo, MainViewBase.View))
        End If
    End Sub

    Private Sub OnStartEditKey(keyId As Guid)
        ' This switches to sub view 2 of order items, also from the order list; on order items
        ' itself it only changes the sub view. The cast below needs a MainView_OrderItems.
        SwitchToView(MainViewBase.View.OrderItems, 2)

        ' The cast needs SwitchToView to have made the order items view current. If SwitchToView
        ' returned early (no open order, or the old view refused DeactivateControl), _currentView
        ' is still the previous view and the cast throws InvalidCastException.
        CType(_currentView, MainView_OrderItems).StartEditKey(keyId)
    End Sub

    ''' <summary>
    ''' Shows a main view. Orders and Tracking can always be shown; every other view needs a current
    ''' order with at least one header row, and otherwise the call does nothing. Asking for the view
    ''' already shown only changes the sub view. Any other request deactivates the old view, hands
    ''' back its tool strip items, caches or disposes it, takes the new view from the cache or
    ''' builds it, activates it, merges its menus and raises ViewChanged.
    ''' </summary>
    Friend Sub SwitchToView(ByVal viewToSwichTo As MainViewBase.View, Optional ByVal subview As Integer = 0)
        If New MainViewBase.View() {MainViewBase.View.Orders, MainViewBase.View.Tracking}.Contains(viewToSwichTo) OrElse
            Not (IsNothing(Context.CurrentOrder) OrElse Context.CurrentOrder.AuftragsKopf.Count = 0) Then


            ' Same view type again: only the order items and mass determination views have sub
            ' views, so for them the requested sub view is applied when it differs from the shown
            ' one. Other view types are left as they are.
            If _currentView IsNot Nothing AndAlso viewToSwichTo = _currentView.ViewType Then
                Select Case viewToSwichTo
                    Case MainViewBase.View.OrderItems
                        ' The implicit narrowing from MainViewBase relies on the view with
                        ' ViewType OrderItems being a MainView_OrderItems.
                        Dim tmpView As MainView_OrderItems = CurrentView
                        If tmpView.GetCurrentSubView() <> subview Then
                            tmpView.SwitchToSubView(subview)
                        End If
                    Case MainViewBase.View.MassDetermination
                        Dim tmpView As MainView_MassDetermination = CurrentView
                        If tmpView.GetCurrentSubView() <> subview Then
                            tmpView.SwitchToSubView(subview)
                        End If
                End Select
            Else
                'DeactivateControl liefert normalerweise immer True. 
                'Massenermittlung hat hier aber eventuell Controls, deren Eingabe vom Anwender abgebrochen wurde 
                '-> dann False
                If _currentView IsNot Nothing Then
                    ' A False from DeactivateControl cancels the whole switch before anything has
                    ' changed, and the old view stays current.
                    If Not _currentView.DeactivateControl Then Exit Sub

                    ' Leaving order items refreshes the cached order functions view, and leaving
                    ' mass determination or summary refreshes the cached view of that same type.
                    ' GetView gives Nothing when that type is not cached, and the check below then
                    ' skips the refresh; for any other old view type, the placeholder created here
                    ' is the instance refreshed.
                    Dim orderView As MainViewBase = New MainViewBase
                    If TypeOf _currentView Is MainView_OrderItems Then
                        orderView = GetView(MainViewBase.View.OrderFunctions)
                    ElseIf TypeOf _currentView Is MainView_MassDetermination Then
                        orderView = GetView(MainViewBase.View.MassDetermination)
                    ElseIf TypeOf _currentView Is MainView_Summary Then
                        orderView = GetView(MainViewBase.View.Summary)
                    End If

                    If orderView IsNot Nothing Then
                        orderView.RefreshView()
                    End If

                    ' The item at _tsItemCount is the separator added when this view was
                    ' activated; it is dropped rather than given back. The loop bound is evaluated
                    ' once. For example, 5 original items plus separator and 3 view items give 9:
                    ' the separator is removed (8 left), then i runs 5 to 7 and each pass moves
                    ' the item at index 5 back, so the view strip gets its 3 items in their
                    ' original order.
                    If _mainForm.tsMainMenu.Items.Count > _tsItemCount Then
                        _mainForm.tsMainMenu.Items.RemoveAt(_tsItemCount)
                    End If
                    For i = _tsItemCount To _mainForm.tsMainMenu.Items.Count - 1
                        ' Mono's Items.Add leaves the item in its former strip too (.NET takes it out),
                        ' so it is taken out first; otherwise Item(_tsItemCount) stays the same item.
                        Dim item As ToolStripItem = _mainForm.tsMainMenu.Items(_tsItemCount)
                        _mainForm.tsMainMenu.Items.Remove(item)
                        _currentView.ViewToolStrip.Items.Add(item)
                    Next
                    ' Checked before the cache strategy is applied, because the SingleInstance
                    ' branch removes the entry.
                    Dim viewInCahce As Boolean = _cachedViews.ContainsKey(_currentView.ViewType)

                    'Ansicht im Cache verwalten
                    If _currentView.CacheStrategy = CacheStrategy.SingleInstance Then
                        If viewInCahce Then
                            _mainForm.pnlContent.Controls.Remove(_currentView)
                            _cachedViews.Remove(_currentView.ViewType)
                        End If
                        _currentView.UnloadControl()
                        _currentView.Dispose()
                    ElseIf _currentView.CacheStrategy = CacheStrategy.Cache AndAlso Not viewInCahce Then
                        _cachedViews.Add(_currentView.ViewType,
                                         _currentView)
                    End If

                End If

                ' Kept so the Orders list filter can be handed to the next view at the end of the
                ' switch.
                Dim oldView As MainViewBase = _currentView

                _currentView = Nothing
                ' A cache hit reuses the view as it was left; LoadControl and the initial setup
                ' below run only for views created now.
                Dim viewFoundInCache As Boolean = _cachedViews.TryGetValue(viewToSwichTo, _currentView)

                If Not viewFoundInCache Then
                    Select Case viewToSwichTo
                        Case MainViewBase.View.Orders
                            _currentView = New MainView_Orders
                            ' AddressOf EventSelector binds, for each event, the overload whose
                            ' argument type fits that event's delegate. The locks, summary and
                            ' tracking views get none of these handlers, so they cannot call back
                            ' into this controller this way.
                            AddHandler _currentView.MethodInvoked, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedNewLockingExtension, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedPrintOrder, AddressOf EventSelector
                        Case MainViewBase.View.OrderHead
                            _currentView = New MainView_OrderHead
                            AddHandler _currentView.MethodInvoked, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedNewLockingExtension, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedPrintOrder, AddressOf EventSelector
                        Case MainViewBase.View.OrderItems
                            _currentView = New MainView_OrderItems
                            AddHandler _currentView.MethodInvoked, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedNewLockingExtension, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedPrintOrder, AddressOf EventSelector
                        Case MainViewBase.View.OrderFunctions
                            _currentView = New MainViewFunctions
                            AddHandler _currentView.MethodInvoked, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedNewLockingExtension, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedPrintOrder, AddressOf EventSelector
                        Case MainViewBase.View.Locks
                            _currentView = New MainView_Closures
                        Case MainViewBase.View.MassDetermination
                            _currentView = New MainView_MassDetermination
                            AddHandler _currentView.MethodInvoked, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedNewLockingExtension, AddressOf EventSelector
                            AddHandler _currentView.MethodInvokedPrintOrder, AddressOf EventSelector
                        Case MainViewBase.View.Summary
                            _currentView = New MainView_Summary
                        Case MainViewBase.View.Tracking
                            _currentView = New MainView_OrderTracking
                        Case Else
                            ' Reached only when SwitchToView is called directly with a value that
                            ' has no case here; OnSwitchToView already filters out undefined
                            ' integers.
                            Throw New ArgumentOutOfRangeException()
                    End Select
                    ' Setup runs before LoadControl, so the view loads with its size, status
                    ' label, new-order callback and the shared cache dictionary in place.
                    _currentView.Location = New Point(0, 0)
                    _currentView.Size = _mainForm.pnlContent.Size
                    _currentView.Dock = DockStyle.Fill
                    _currentView.ToolStripLabel = _mainForm.tsslView
                    ' Lets a view start the copy and paste order creation in
                    ' NewOrderFromDeliveryItems without holding a reference to this controller.
                    _currentView.NewOrderDelegate = AddressOf NewOrderFromDeliveryItems
                    _currentView.ParentCollection = _cachedViews
                    _currentView.LoadControl()
                End If

                ' The Finally resumes layout even when activation or menu merging throws, so the
                ' view is not left with layout suspended.
                Try
                    _currentView.SuspendLayout()
                    ' Cached views are already children of pnlContent from their first display, so
                    ' only newly built views are added.
                    If Not viewFoundInCache Then
                        _mainForm.pnlContent.Controls.Add(_currentView)
                    End If
                    _currentView.ActivateControl()

                    If _currentView.EditMenu Is Nothing Then
                        _mainForm.tmiEdit.Visible = False
                        ' A new empty menu, as .NET gives an item whose drop-down is set to Nothing (Mono throws on Nothing).
                        _mainForm.tmiEdit.DropDown = New ToolStripDropDownMenu()
                    Else
                        _mainForm.tmiEdit.Visible = True
                        _mainForm.tmiEdit.DropDown = _currentView.EditMenu
                    End If


                    ' Without a view menu, the separator in front of it is hidden along with it.
                    ' With a view menu, the main menu item also takes over the menu's text.
                    If _currentView.ViewMenu Is Nothing Then
                        _mainForm.tmiViewMenuSeparator.Visible = False
                        _mainForm.tmiViewMenu.Visible = False
                        _mainForm.tmiViewMenu.DropDown = New ToolStripDropDownMenu()
                    Else
                        _mainForm.tmiViewMenuSeparator.Visible = True
                        _mainForm.tmiViewMenu.Text = _currentView.ViewMenu.Text
                        _mainForm.tmiViewMenu.Visible = True
                        _mainForm.tmiViewMenu.DropDown = _currentView.ViewMenu
                    End If

                    ' Recorded before anything is appended, so the removal in the leave branch
                    ' stops exactly at the main form's own items.
                    _tsItemCount = _mainForm.tsMainMenu.Items.Count
                    If _currentView.ViewToolStrip IsNot Nothing Then
                        ' The view's own strip is hidden because its items appear in the main tool
                        ' strip instead. Nothing is appended when the strip is empty, which also
                        ' means no separator for the leave branch to remove.
                        _currentView.ViewToolStrip.Visible = False
                        If _currentView.ViewToolStrip.Items.Count > 0 Then
                            _mainForm.tsMainMenu.Items.Add(New ToolStripSeparator())
                            ' The bound is fixed at the starting count, and each pass takes the
                            ' current first item, so all items move across in their original
                            ' order.
                            For i = 0 To _currentView.ViewToolStrip.Items.Count - 1
                                ' Taken out first for Mono, as above (the hidden view strip hid it).
                                Dim item As ToolStripItem = _currentView.ViewToolStrip.Items.Item(0)
                                _currentView.ViewToolStrip.Items.Remove(item)
                                _mainForm.tsMainMenu.Items.Add(item)
                            Next
                        End If
                    End If

                    ' The view is brought in front of the cached views that remain in pnlContent,
                    ' which keeps those hidden behind it.
                    _currentView.BringToFront()
                    _currentView.Focus()

                    RaiseEvent ViewChanged(Me, New ViewChangedEventArgs(_currentView.ViewType))

                    ' The order items sub view is set on every activation, fresh or cached, so a
                    ' sub view passed with the switch is applied there too. On the Orders list at
                    ' most one notice is shown, in priority order: unsupported version (passed
                    ' 15000), program update available (passed 10000), or a restricted license
                    ' other than None (passed 10000). After that the list is refreshed.
                    Select Case viewToSwichTo
                        Case MainViewBase.View.OrderItems
                            Dim tmpView As MainView_OrderItems = CurrentView
                            tmpView.SwitchToSubView(subview)
                        Case MainViewBase.View.Orders
                            If Not Config.UserConfiguration.IsSupportedVersion Then
                                CurrentView.SetNotificationText(Localisation.Properties.Resources.Update_CriticalUpdateNecessary, 15000, True)
                            ElseIf Not Config.UserConfiguration.IsProgramVersionUpToDate Then
                                CurrentView.SetNotificationText(Localisation.Properties.Resources.Update_ProgramUpdateAvailable, 10000, True)
                            ElseIf Not LizenztypEnum.LizenzUnrestricted(Context.CurrentUser.FilialenRow.FirmierungenRow.BestaetigteRolleEnum) AndAlso
                                Not Context.CurrentUser.FilialenRow.FirmierungenRow.BestaetigteRolleEnum = Lizenztyp.None Then
                                ' The license text names the company's confirmed role through its
                                ' localized enum text.
                                Dim auth As String = $"{String.Format(Localisation.Properties.Resources.Hint_CurrentAuthenticationState, EnumHelper.GetLocalizdText(Of Lizenztyp)(Context.CurrentUser.FilialenRow.FirmierungenRow.BestaetigteRolleEnum))}"
                                CurrentView.SetNotificationText(auth, 10000, True)
                            End If
                            CurrentView.RefreshView()

                    End Select

                    ' Moving from the Orders list to a view that implements IFilterBrokerControl
                    ' carries the list's current order filter over to that view.
                    If oldView IsNot Nothing AndAlso _currentView IsNot Nothing AndAlso
                TypeOf oldView Is MainView_Orders AndAlso TypeOf _currentView Is IFilterBrokerControl Then
                        CType(_currentView, IFilterBrokerControl).SetOrderFilter(
                    CType(oldView, MainView_Orders).GetOrderFilter)
                    End If
                Finally
                    If _currentView IsNot Nothing Then
                        _currentView.ResumeLayout(True)
                    End If
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks only in the cache, so it returns Nothing for view types that are not cached yet,
    ''' including the current view before it has been left once.
    ''' </summary>
    Public Function GetView(ByVal view As MainViewBase.View) As MainViewBase
        If _cachedViews Is Nothing Then Return Nothing
        Dim mvb As MainViewBase = Nothing
        _cachedViews.TryGetValue(view,
                                 mvb)

        Return mvb
    End Function

    ''' <summary>
    ''' Erzeugt einen neuen Auftrag. 
    ''' Soll eine Schliessanlage angelegt werden, so wird ein Dialog angezeigt, in dem weitere Details bzgl. der Schliessanlage abgefragt werden.
    ''' </summary>
    ''' <param name="viaDialog">Gibt an, ob der Neu-Dialog angezeigt werden soll.</param>
    ''' <param name="installation">Die anzulegende Anlage</param>
    <PrincipalPermission(SecurityAction.Demand, Role:="CreateOrders")> _
    Friend Sub NewOrder(ByVal viaDialog As Boolean, ByVal installation As DsAuftrag.AnlagenKopfRow)
        ' The PrincipalPermission demand is checked before the body runs, so a missing
        ' CreateOrders role raises a SecurityException that this Try does not catch. Inside, every
        ' failure, including the missing installation on the no-dialog path, is shown to the user
        ' and logged.
        Try
            ' Returns without doing anything when the user keeps the open writeable order.
            If Not EnsureCurrentOrderIsClosed() Then Exit Sub

            Dim newDs As DsAuftrag = InfoManager.OrderManager.GetNewOrder

            Dim type As AuftragsArt = Config.UserConfiguration.DefaultOrderType
            ' The header row is added with the user's default order type; the dialog may change it
            ' later.
            Dim newOrderHeader As DsAuftrag.AuftragsKopfRow =
                        InfoManager.OrderManager.AddNewAuftragsKopfRow(newDs, type, "n", Context.CurrentUser, CyriVikConfig.Current.UserConfiguration)

            Dim samData As Boolean = False
            If viaDialog Then
                'Mit Dialog
                newDs.AnlagenKopf.AddNewAnlagenKopfRow()
                Dim dlg As New frmNewOrder(newDs)
                ' On Cancel only the new dataset is dropped. The previous order was already closed
                ' by EnsureCurrentOrderIsClosed, so no order stays open afterwards.
                If dlg.ShowDialog = DialogResult.Cancel Then
                    newDs.Dispose()
                    Exit Sub
                End If
                samData = dlg.SamData
                dlg.Dispose()

                ' Special marking orders without CliqGo drop the installation link and the
                ' installation header again. RejectChanges on an added row detaches it. A locking-plan
                ' or SAM-data request, the same stored kind, keeps the installation it names.
                If newDs.Kopf.AuftragsArt = AuftragsArt.Sonderkennzeichnung And Not newDs.Kopf.CliqGo AndAlso
                    (newDs.AnlagenKopf(0).IsAnlagenNrNull OrElse newDs.AnlagenKopf(0).AnlagenNr = "0") Then
                    newDs.AuftragsKopf_AnlagenKopf(0).RejectChanges()
                    newDs.AnlagenKopf(0).RejectChanges()
                End If

                ' For a purchase order with a known installation, the lockchart is loaded only
                ' when the context does not already hold one. With a lockchart present, the order
                ' is rebuilt as a locking extension of a copy of it.
                If newDs.Kopf.AuftragsArt = AuftragsArt.Bestellung Then
                    If Context.CurrentLockchart Is Nothing AndAlso
                        Not newDs.AnlagenKopf(0).IsAnlagenNrNull AndAlso
                        newDs.AnlagenKopf(0).AnlagenNr <> "0" Then
                        Context.CurrentLockchart = InfoManager.OrderManager.GetLatestLockchart(newDs.AnlagenKopf(0).AnlagenNr)
                    End If

                    If Context.CurrentLockchart IsNot Nothing Then
                        ' The security card string and the order data were entered into the
                        ' dataset the dialog filled, so they are read before newDs is replaced and
                        ' then copied into the new one. From here on newOrderHeader still refers
                        ' to the header row of the replaced dataset.
                        Dim sikaString As DsAuftrag.SikaStringsRow = newDs.SikaStrings.FirstOrDefault
                        Dim dvData = newDs.AuftragsDaten
                        'newDs.Kopf is No longer valid here, lets get it fresh
                        Dim clonelockchart = InfoManager.OrderManager.Copy(Context.CurrentLockchart, CopyMode.SplWithNewMks)
                        newDs = InfoManager.OrderManager.PasteAsNewLockingExtension2(PasteType.NewSctoSc, clonelockchart, Context.CurrentUser, Config.UserConfiguration)
                        OrderManager.AddFirstPositionIfNeeded(newDs)
                        For Each dr As DsAuftrag.AuftragsDatenRow In dvData
                            newDs.Kopf.AuftragsDaten(dr.Schluessel) = dr.Wert
                        Next
                        If sikaString IsNot Nothing Then
                            newDs.SikaStrings.AddSikaStringsRow(Guid.NewGuid, newDs.AuftragsKopf(0), sikaString.SiKaString.ToString, Nothing, Nothing)
                        End If
                        ' Marks the rebuilt dataset as an extension based on the lockchart rather
                        ' than one entered by hand.
                        newDs.MarkAsSystemBasedExtension()
                    End If
                End If

                ' A first position is added only when there is a header, the order is not a
                ' lockchart request (unless SAM data was asked for), and the dataset has no
                ' positions yet. A lockchart-based extension from above may already have positions
                ' and then gets none here.
                If newOrderHeader IsNot Nothing AndAlso (newOrderHeader.AuftragsArt <> AuftragsArt.LockingPlan Or samData = True) AndAlso newDs.Positionen.Rows.Count = 0 Then
                    Dim newPosition As DsAuftrag.PositionenRow =
                    newDs.Positionen.AddNewPositionenRow(newOrderHeader.ID, "N")
                    If newDs.AnlagenKopf.Any Then
                        newPosition.AnlagenKopfId = newDs.AnlagenKopf(0).ID

                        ' For SLL installations the position also gets a closure row numbered 1
                        ' for the installation.
                        If newDs.AnlagenKopf(0).AnlagenTyp = AnlagenTyp.SLL Then
                            'Hier wird eine Positionsarten Schliessplan erzeugt
                            newDs.Schliessungen.AddNewSchliessungenRow(newDs.Anlage.ID, 1, String.Empty, String.Empty, "E", "N")
                        End If
                    End If
                    ' A SAM data request becomes a special marking order with one position of the
                    ' fixed article number and quantity 1.
                    If samData Then
                        newPosition.ArtikelNr = "XDA2"
                        newPosition.AnzahlZ = 1
                        newOrderHeader.AuftragsArt = AuftragsArt.Sonderkennzeichnung
                    End If
                End If
            Else
                'Ohne Dialog
                If installation Is Nothing Then
                    ' Thrown into the Catch below, so the user sees the error instead of the
                    ' caller.
                    Throw New ArgumentNullException("installation")
                End If

                ' Without the dialog the order is always a purchase order for the given
                ' installation, whose features are copied one by one.
                newOrderHeader.AuftragsArt = AuftragsArt.Bestellung

                Dim nAnl As DsAuftrag.AnlagenKopfRow = newDs.AnlagenKopf.AddNewAnlagenKopfRow(installation)

                'Merkmale kopieren
                For Each dr As DsAuftrag.MerkmaleRow In installation.GetMerkmaleRows
                    nAnl.SetAnlagenkopfdatenUnique(dr.Merkmal, dr.Auspraegung)
                Next
            End If

            ' Makes the order current and switches to the order head view, which
            ' ReadInSecurityCard below needs.
            SetNewOrderAsCurrentOrder(newDs)

            ' Purchase orders without a stored security card string prompt to read one in.
            If newOrderHeader.AuftragsArt = AuftragsArt.Bestellung AndAlso newOrderHeader.GetSikaStringsRows.Length = 0 Then
                'Sika einlesen
                ReadInSecurityCard()
            End If
        Catch ex As Exception
            ExceptionHandler.ShowError(ex.Message, ex)
            If _log.IsErrorEnabled Then
                _log.Error("Fehler beim Anlegen eines neuen Auftrags.", ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Überprüft ob der aktuelle Auftrag geschlossen wird und zeigt dem Anwender gegeben falls eine Warnung an.
    ''' </summary>
    ''' <returns>Bei True kann mit dem Schließen des Auftrags fortgefahren werden.</returns>
    Private Function EnsureCurrentOrderIsClosed() As Boolean
        ' Returns True when no order is open. A read-only order is closed without asking; a
        ' writeable one is closed only after the user confirms with OK, and Cancel returns False
        ' so the caller stops. The close goes through CurrentView, so a view must be shown
        ' whenever an order is open.
        If Context.CurrentOrder Is Nothing Then Return True

        If Not Context.IsCurrentOrderWriteable Then
            CurrentView.CloseCurrentOrder(False, True)
        Else
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.CloseOrderRequired,
  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.OKCancel) = DialogResult.OK Then
                CurrentView.CloseCurrentOrder(False, True)
            Else
                Return False
            End If
        End If

        Return True
    End Function

#End Region

#Region "Export/Import"

    ''' <summary>
    ''' Sends each order in turn and sums up the outcomes in one message. Per order: get the
    ''' dataset, check the send right, optionally compress, save locally, send, then run the
    ''' optional XML and CIP exports. After the loop the program versions and the order list are
    ''' refreshed, the summary is shown, and a restart is triggered when any send asked for one.
    ''' </summary>
    Private Sub SendOrders(ParamArray orderIds As Guid())
        If orderIds Is Nothing OrElse orderIds.Length = 0 Then Exit Sub

        Dim user As DsBenutzer.BenutzerRow = Context.CurrentUser
        Dim uId As Guid = Guid.Empty

        If user IsNot Nothing Then
            uId = user.ID
        End If
        Dim currentOrderHead As DsAuftrag.AuftragsKopfRow = Context.CurrentAuftragsKopfRow

        Dim sentCount As Integer = 0
        Dim lockedCount As Integer = 0
        Dim errorCount As Integer = 0
        Dim xmlCount As Integer = 0
        Dim cipCount As Integer = 0
        Dim permCount As Integer = 0
        Dim programUpdate As Boolean = False
        Dim sentButNotSavedOrders As New List(Of DsAuftrag.AuftragsKopfRow)

        For oid As Integer = 0 To orderIds.Length - 1
            Dim orderId = orderIds(oid)
            ' The order open in the main window is taken from the context only while this user
            ' holds its lock; that order is closed through the view first. Any other order is
            ' loaded from the database, which also locks it.
            Dim sameOrder As Boolean = (currentOrderHead IsNot Nothing AndAlso
                                        currentOrderHead.ID = orderId AndAlso
                                        Context.IsCurrentOrderLocked)
            Dim orderDs As DsAuftrag
            If sameOrder Then
                'Auftrag is aktuelle geöffnete Auftrag --> soll geschlossen werden
                orderDs = Context.CurrentOrder
                Try
                    ' A failing close counts as an error, and the order is skipped.
                    CurrentView.CloseCurrentOrder(False, True)
                Catch ex As Exception
                    errorCount += 1
                    Continue For
                End Try
            Else
                'Auftrag ist nicht so Auftrag, der geöffnet ist --> aus Datenbank laden
                Dim success As Boolean = False
                orderDs = InfoManager.OrderManager.GetOrderByAuftragsKopfId(uId, orderId, Guid.Empty, Guid.Empty, success)
                ' A failed load is counted as locked and skipped. It sits outside the Try below,
                ' so no UnlockOrder runs for it.
                If success = False Then
                    lockedCount += 1
                    Continue For
                End If
            End If
            ' Created before the Try so the Catch can read OrderSent and OrderSaved; when the
            ' failure comes before SendOrder2 both are still False and the order counts as an
            ' error.
            Dim args = New OrderManager.SendOrderArgs
            Try
                ' Continue For inside the Try still runs the Finally, so an order refused for lack
                ' of permission is unlocked as well.
                If ContextSecurityHelper.MaySendOrder(orderDs.AuftragsKopf(0).AuftragsArtID, orderDs.AuftragsKopf(0).PRIDARIXAuftrStatusID) = False Then
                    permCount += 1
                    Continue For
                End If

                ' A failing compression is ignored, and the order is sent as it is.
                Try
                    If Config.UserConfiguration.CompressOnSend Then
                        orderDs.DeleteUnusedDataInErw()
                    End If
                Catch
                End Try

                ' The order is saved locally before it is sent.
                InfoManager.OrderManager.UpdateOrder(orderDs, Context.CurrentUser)

                args = New OrderManager.SendOrderArgs With {
                            .Order = orderDs,
                            .Url = Config.UserConfiguration.ClientWebServiceUrl,
                            .User = Context.CurrentUserDs}
                InfoManager.OrderManager.SendOrder2(args)
                ' Only a sent order sets AuthenticationOrderSend and runs the exports. The export
                ' functions return an empty string on success and a message otherwise
                ' (ExportMassDeterminationAsCip below shows this), so xmlCount and cipCount count
                ' failed exports, which matches the "failed" texts in the summary.
                If args.OrderSent Then
                    sentCount += 1
                    Config.ApplicationConfiguration.AuthenticationOrderSend = True

                    If Config.UserConfiguration.XmlExport Then
                        Dim viewPre As New DataView(orderDs.Positionen)
                        If InfoManager.OrderManager.ExportMassDeterminationAsXml(
                                    orderDs,
                                    Context.Articles,
                                    viewPre,
                                    Config.UserConfiguration.XmlExportPath).Length > 0 Then
                            xmlCount += 1
                        End If

                    End If
                    If Config.UserConfiguration.CipExport Then
                        Dim viewPre As New DataView(orderDs.Positionen)
                        If ExportMassDeterminationAsCip(
                                    orderDs,
                                    Context.Articles,
                                    viewPre,
                                    Config.UserConfiguration.CipExportPath).Length > 0 Then
                            cipCount += 1
                        End If
                    End If
                Else
                    errorCount += 1
                End If

                ' Once any order asks for a restart, the flag stays set for the rest of the loop.
                programUpdate = programUpdate OrElse args.MustRestartApplication
            Catch ex As Exception
                ' An order that reached the web service but failed to save locally is listed by
                ' Kommission and HBN instead of being counted as an error.
                If args.OrderSent AndAlso Not args.OrderSaved Then
                    'Auftrag ist an die Zentrale geschickt, beim lokalen Speichern hat es jedoch einen Fehler gegeben.
                    sentButNotSavedOrders.Add(args.Order.Kopf)
                Else
                    errorCount += 1
                End If

            Finally
                ' Only orders loaded and locked by this method are unlocked here. The formerly
                ' open order was already closed through the view.
                If Not sameOrder Then
                    InfoManager.OrderManager.UnlockOrder(orderId)
                End If
            End Try
        Next

        WriteProgramVersions()


        Context.OnOrderListRefresh()

        Dim messageText As New Text.StringBuilder()
        ' The success line is always present, even with 0 sent. For example, 3 ids with one sent,
        ' one locked elsewhere and one without permission give three lines: 1 sent, 1 locked, 1
        ' permission missing.
        messageText.AppendLine(String.Format(Localisation.Properties.Resources.SendOrder_Success,
                                             sentCount))
        If lockedCount > 0 Then
            messageText.AppendLine(String.Format(Localisation.Properties.Resources.SendOrder_LockedOrder,
                                                 lockedCount))
        End If
        If permCount > 0 Then
            messageText.AppendLine(String.Format(Localisation.Properties.Resources.SendOrder_PermissionMissed,
                                                 permCount))
        End If
        If errorCount > 0 Then
            messageText.AppendLine(String.Format(Localisation.Properties.Resources.SendOrder_Error,
                                                 errorCount))
        End If
        If xmlCount > 0 Then
            messageText.AppendLine(String.Format(Localisation.Properties.Resources.SendOrder_XMLExportFailed,
                                                 xmlCount))
        End If
        If cipCount > 0 Then
            messageText.AppendLine(String.Format(Localisation.Properties.Resources.SendOrder_CIPExportFailed,
                                                 cipCount))
        End If
        If sentButNotSavedOrders.Any Then
            For Each ktr In sentButNotSavedOrders
                messageText.AppendLine(String.Format(Localisation.Properties.Resources.SendOrder_SentButNotSaved,
                                                     ktr.Kommission, ktr.HBN))

            Next
        End If


        ExceptionHandler.ShowInformation(messageText.ToString, "")

        ' The restart goes through ReLogonUser, which shows the rights-changed text, closes any
        ' open order and calls Application.Restart.
        If programUpdate AndAlso _mainForm IsNot Nothing Then
            ReLogonUser(LogoutReason.RightsChanged)
        End If


    End Sub

    ''' <summary>
    ''' Set by the caller before SendOrder. SendOrder disposes this dataset after a successful send.
    ''' </summary>
    Friend Property OrderToSend As DsAuftrag

    ''' <summary>
    ''' Sends OrderToSend on its own and returns the text to show instead of displaying it. Program
    ''' versions are fetched first, and the order is saved before it is sent. The Finally saves
    ''' args.Order again in every outcome, also after the Dispose on success and before an exception
    ''' leaves the method.
    ''' </summary>
    Friend Function SendOrder() As String
        WriteProgramVersions()

        ' No order or no header gives the "no order" text formatted with 0, and nothing is saved
        ' or sent.
        If IsNothing(OrderToSend) OrElse OrderToSend.AuftragsKopf.Count = 0 Then Return String.Format(Localisation.Properties.Resources.SendOrder_NoOrder, 0)

        Try
            If Config.UserConfiguration.CompressOnSend Then
                OrderToSend.DeleteUnusedDataInErw()
            End If
        Catch
        End Try

        'AuftragsSpeichern
        InfoManager.OrderManager.UpdateOrder(OrderToSend, Context.CurrentUser)

        Dim args = New OrderManager.SendOrderArgs
        args.Order = OrderToSend
        args.User = Context.CurrentUserDs
        args.Url = Config.UserConfiguration.ClientWebServiceUrl

        Try
            'Senden des Auftrags an die Zentrale
            InfoManager.OrderManager.SendOrder2(args)
            If args.OrderSent Then
                'Nur bei erfolgreich an die Zentrale verschicktem Auftrag unternehmen:
                Config.ApplicationConfiguration.AuthenticationOrderSend = True
                If Config.UserConfiguration.XmlExport Then InfoManager.OrderManager.ExportMassDeterminationAsXml(OrderToSend, Context.Articles,
                                                                                                                 New DataView(OrderToSend.Positionen), Config.UserConfiguration.XmlExportPath)
                If Config.UserConfiguration.CipExport Then ExportMassDeterminationAsCip(OrderToSend, Context.Articles,
                                                                                        New DataView(OrderToSend.Positionen), Config.UserConfiguration.CipExportPath)

                OrderToSend.Dispose()

                Return String.Format(Localisation.Properties.Resources.SendOrder_Success, 1)
            Else
                Return Localisation.Properties.Resources.SendOrder_UnspecificError
            End If

        Catch ex As Exception
            ' Rethrows the exception unchanged; the Finally save still runs first.
            Throw
        Finally
            InfoManager.OrderManager.UpdateOrder(args.Order, Context.CurrentUser)
        End Try
    End Function

    ''' <summary>
    ''' Expects the web service result to hold the current program version at index 0 and the oldest
    ''' supported version at index 1. Any failure, whether no connection, a short result or an
    ''' unparsable version, is swallowed, and the stored values stay as they were.
    ''' </summary>
    Private Shared Sub WriteProgramVersions()
        'Aktuelle Programmversion ermitteln
        Try
            Dim successfull = InfoManager.OrderManager.GetCurrentProgramVersion(Context.CurrentUser, Config.UserConfiguration.ClientWebServiceUrl)
            Config.UserConfiguration.CurrentProgramVersion = New Version(successfull(0))
            Config.UserConfiguration.LastSupportedVersion = New Version(successfull(1))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Passes straight through to the order manager with the current user and the configured web
    ''' service URL.
    ''' </summary>
    Friend Shared Function CheckForLockingPlans() As Integer
        Return InfoManager.OrderManager.CheckForLockingPlans(Context.CurrentUser, Config.UserConfiguration.ClientWebServiceUrl)
    End Function

    <PrincipalPermission(SecurityAction.Demand, Role:="CreateOrders")> _
    Friend Sub NewOrderFromDeliveryItems(ByVal order As DsAuftrag,
                                         ByVal positions As SortedList(Of Guid, DsAuftrag.PositionenRow),
                                         ByVal targetToPaste As PasteTarget,
                                         ByVal howToPaste As PasteType)

        ' Only a writeable open order needs the user's OK. A read-only one is closed without
        ' asking, further down.
        If Context.IsCurrentOrderWriteable Then
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.CloseOrderRequired,
  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.OKCancel) = DialogResult.Cancel Then _
                    Exit Sub
        End If

        'Kopieren --> für alle PasteAktionen notwendig
        Dim copy As DsAuftrag = Nothing
        Dim newDs As DsAuftrag
        ' Each target builds the new dataset differently. New orders copy only header, address and
        ' contact; reorders, locking extensions and documentation orders copy the lockchart with
        ' new closures and the chosen positions before pasting. Complaint and additional orders
        ' are built directly from the lockchart, and complaints also get the standard complaint
        ' address.
        Select Case targetToPaste
            Case PasteTarget.NewOrder
                copy = InfoManager.OrderManager.Copy(order, CopyMode.HeaderAdressContact)
                newDs = InfoManager.OrderManager.PasteAsNewOrder(copy, Context.CurrentUser, Config.UserConfiguration)
            Case PasteTarget.ReOrder
                copy = InfoManager.OrderManager.Copy(order, CopyMode.SplWithNewMks, positions)
                newDs = InfoManager.OrderManager.PasteAsNewReOrder(howToPaste, copy, Context.CurrentUser, Config.UserConfiguration)
            Case PasteTarget.ComplaintOrder
                newDs = (InfoManager.OrderManager.CreateNewOrderFromSpl(order, AuftragsArt.Nacharbeit, positions, Context.CurrentUser, Config.UserConfiguration))
                InfoManager.OrderManager.ApplyStandardComlaintAdressToOrder(newDs)
            Case PasteTarget.AddenOrder
                newDs = (InfoManager.OrderManager.CreateNewOrderFromSpl(order, AuftragsArt.Zusatzbestellung, positions, Context.CurrentUser, Config.UserConfiguration))
            Case PasteTarget.LockExt
                copy = InfoManager.OrderManager.Copy(order, CopyMode.SplWithNewMks, positions)
                newDs = InfoManager.OrderManager.PasteAsNewLockingExtension2(howToPaste, copy, Context.CurrentUser, Config.UserConfiguration)
                OrderManager.AddFirstPositionIfNeeded(newDs)
            Case PasteTarget.DocuWithNewSc
                copy = InfoManager.OrderManager.Copy(order, CopyMode.SplWithNewMks, positions)
                newDs = InfoManager.OrderManager.PasteAsNewLockingExtension2(howToPaste, copy, Context.CurrentUser, Config.UserConfiguration)
                OrderManager.AddFirstPositionIfNeeded(newDs, False)
                newDs.Kopf.DocumentationOnly = True
            Case Else
                Throw New NotSupportedException("Diese Auftragsart wird beim Kopieren derzeit nicht unterstützt.")
        End Select

        'Zurücksetzen der AuftragsDatum und auftragsnr in positionen
        If targetToPaste <> PasteTarget.ComplaintOrder Then
            For Each newPr As DsAuftrag.PositionenRow In newDs.Positionen.ValidRows
                newPr.SetPRIDARIXAuftragsDatumNull()
                newPr.SetPRIDARIXAuftragsNrNull()
            Next
        End If

        ' The old order is closed only after the copy is built, so a source that is the open order
        ' is still loaded while it is copied.
        CurrentView.CloseCurrentOrder(False, True)
        Context.IsCurrentOrderLocked = True
        Context.CurrentOrder = newDs
        SwitchToView(MainViewBase.View.OrderHead)
        ' Reservations skip the security card question; every other order type asks for it.
        Select Case Context.CurrentOrder.Kopf.AuftragsArt
            Case AuftragsArt.Reserverung
            Case Else
                'Sika einlesen
                ReadInSecurityCard()
        End Select
    End Sub

    <PrincipalPermission(SecurityAction.Demand, Role:="CreateOrders")>
    Friend Sub NewOrderECliq2CliqGo(ByVal order As DsAuftrag)

        If Context.IsCurrentOrderWriteable Then
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.CloseOrderRequired,
  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.OKCancel) = DialogResult.Cancel Then _
                    Exit Sub
        End If

        ' Builds a new order from the summary of the given order and marks it with the CliqGo
        ' flag. Each position gets the SERVICE feature set to "CLIQGO", and AnzahlS is added to
        ' AnzahlZ; for example Z = 2 and S = 3 give Z = 5.
        Dim copy As DsAuftrag = InfoManager.OrderManager.Copy(order, CopyMode.HeaderAdressContact)
        Dim newDs As DsAuftrag = InfoManager.OrderManager.PasteAsNewOrderFromSummary(copy, Context.CurrentUser, Config.UserConfiguration)
        newDs.AuftragsKopf(0).CliqGo = True

        For Each newPr As DsAuftrag.PositionenRow In newDs.Positionen.Rows
            newPr.AddMerkmal("SERVICE", "CLIQGO")
            newPr.AnzahlZ += newPr.AnzahlS
        Next

        ' The new order replaces the open one and is shown locked in the order head view, with no
        ' security card question.
        CurrentView.CloseCurrentOrder(False, True)
        Context.IsCurrentOrderLocked = True
        Context.CurrentOrder = newDs
        SwitchToView(MainViewBase.View.OrderHead)
    End Sub

#Region "Event-Selectors"

    ''' <summary>
    ''' Dispatches the view requests that create an order from a lockchart. Every exception,
    ''' including a failed role demand in a called method, is caught here and shown, so nothing
    ''' reaches the view that raised the event.
    ''' </summary>
    Private Sub EventSelector(ByVal sender As Object, ByVal e As NewLockingExtensionEventArgs)
        Try
            Select Case e.MethodName
                Case NewLockingExtensionEventArgs.Method.NewLockingExtension
                    NewLockingExtensionForLockingPlan(e)
                Case NewLockingExtensionEventArgs.Method.NewPlusCliqExtension
                    NewPlusCliqExtensionForLockingPlan(e)
                Case NewLockingExtensionEventArgs.Method.NewExtensionForElectronicGroup
                    ' The information text is shown after NewExtensionForElectronicGroup returns.
                    NewExtensionForElectronicGroup(e)
                    'Massenermittlung wird ergänzt und dem Anwender wird eine Info angezeigt.
                    ExceptionHandler.ShowInformation(Localisation.Properties.Resources.MainView_OrderItems_AddKeys_AutomaticCompletion)
                Case NewLockingExtensionEventArgs.Method.NewMKS
                    NewMKSForLockingPlan(e)
                Case NewLockingExtensionEventArgs.Method.CreateDocuOnly
                    CreateNewDocuOnlyOrder(e)
                Case NewLockingExtensionEventArgs.Method.ReadLockingMarking
                    PlanpositionenAbrufen(e)
                Case NewLockingExtensionEventArgs.Method.OrderParts
                    NewOrderECliq2CliqGo(e.Order)
                Case Else
                    Throw New ArgumentOutOfRangeException
            End Select
        Catch ex As Exception
            ExceptionHandler.ShowError(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Printing is delegated to the current view with the task, action and order ids from the
    ''' event.
    ''' </summary>
    Private Sub EventSelector(ByVal sender As Object, ByVal e As PrintOrderEventArgs)
        CurrentView.PrintOrders(e.PrintTask, e.PrintAction, e.OrderIds)
    End Sub

    ''' <summary>
    ''' Schaltet die Views und ruft ggf. Methoden der Views auf
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EventSelector(ByVal sender As Object, ByVal e As ParentFormMethodInvokerEventArgs)
        Select Case e.MethodName
            Case ParentFormMethodInvokerEventArgs.Method.ImportFile
                ImportFile()
            Case ParentFormMethodInvokerEventArgs.Method.CheckOrder
                CheckOrder()
            Case ParentFormMethodInvokerEventArgs.Method.DeleteCurrentOrder
                DeleteCurrentOrder()
            Case ParentFormMethodInvokerEventArgs.Method.ExcelExport
                Dim subView As Integer = 0
                ' The Excel export uses the sub view of the cached mass determination view, or 0
                ' when that view is not cached; TryGetValue gets a throwaway value argument and
                ' serves only as the key check.
                If _cachedViews.TryGetValue(MainViewBase.View.MassDetermination, Nothing) Then subView = CType(_cachedViews(MainViewBase.View.MassDetermination), MainView_MassDetermination).GetCurrentSubView

                ShowExcelExportWizard(Context.CurrentOrder, Context.CurrentPositionView, Context.Articles, subView)
            Case ParentFormMethodInvokerEventArgs.Method.ShowSchlExpress
                ShowZylExpressWizard(Context.Articles, e.Anlagennummer, e.SchlNr, e.Sicherungskarte, True)
            Case ParentFormMethodInvokerEventArgs.Method.ShowZylExpress
                ShowZylExpressWizard(Context.Articles, e.Anlagennummer, e.SchlNr, e.Sicherungskarte)
            Case ParentFormMethodInvokerEventArgs.Method.ShowCLIQWizard1
                Dim wizCtx = New Wizards.Cliq.CliqWizardContext With {
                        .SuggestedAnlNr = e.Anlagennummer,
                        .Sika = e.Sicherungskarte,
                        .OrderType = AuftragsArt.Zusatzbestellung
                    }
                ShowCliqWizard(wizCtx)
            Case ParentFormMethodInvokerEventArgs.Method.ShowCLIQWizard2
                Dim wizCtx = New Wizards.Cliq.CliqWizardContext With {
                        .SuggestedAnlNr = e.Anlagennummer,
                        .Sika = e.Sicherungskarte,
                        .OrderType = AuftragsArt.Nacharbeit
                    }
                ShowCliqWizard(wizCtx)

            Case ParentFormMethodInvokerEventArgs.Method.ShowNeuExpress
                ShowNeuExpressWizard()
            Case ParentFormMethodInvokerEventArgs.Method.FetchSecurityCard
                ShowNextActionForm(Nothing)
            Case ParentFormMethodInvokerEventArgs.Method.ExportSamData
                ExportOrder(ExportFormat.Sam)
            Case ParentFormMethodInvokerEventArgs.Method.SelectOrderItemsView
                SwitchToView(MainViewBase.View.OrderItems)
            Case ParentFormMethodInvokerEventArgs.Method.SendRequestForLockingPlan
                SendRequestForLockingPlan(e.Anlagennummer)
            Case ParentFormMethodInvokerEventArgs.Method.SendOrders
                SendOrders(e.OrderIds.ToArray)
            Case ParentFormMethodInvokerEventArgs.Method.CreateSilcaDat
                ' One .dat file is made for each selected order, in the order of the list.
                For Each orderId In e.OrderIds
                    CreateSilcaDatFile(orderId)
                Next
            Case Else
                Throw New ArgumentOutOfRangeException
        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Prints documentation papers for every order the order manager reports as ready for
    ''' production, in one PrintOrders call. With none ready, only a notification is shown.
    ''' </summary>
    Friend Sub PrintAllDocuOnlyOrders()
        Dim ds = InfoManager.OrderManager.GetOrdersForProduction()
        If Not ds.AuftragsKopf.Any Then
            CurrentView.SetNotificationText(Localisation.Properties.Resources.Info_NoOrdersReadyForProduction)
            Return
        End If

        CurrentView.PrintOrders(PrintManager.PrintTasks.DocumentationPaper, PrintManager.PrintActions.None, ds.AuftragsKopf.AsEnumerable().Select(Function(a) a.ID))
        CurrentView.SetNotificationText(
            String.Format(
                Localisation.Properties.Resources.Info_ReadyOrdersPrinted, ds.AuftragsKopf.Count))
    End Sub

    ''' <summary>
    ''' Creates a documentation-only order for a lockchart. The lockchart is loaded without a lock
    ''' and must be non-empty, have an installation, and that installation must be an SVA. All of
    ''' these checks come before the close question, so a rejected lockchart leaves the open order
    ''' alone.
    ''' </summary>
    Private Sub CreateNewDocuOnlyOrder(args As NewLockingExtensionEventArgs)
        If args Is Nothing Then
            Throw New ArgumentNullException()
        End If

        If args.LockingPlan Is Nothing Then
            Throw New ArgumentNullException("args", "LockingPlan must be set.")
        End If

        Dim newDs As DsAuftrag = InfoManager.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(args.LockingPlan.ID)

        If newDs.AuftragsKopf(0).IsEmpty Then
            ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty,
                          vbNewLine), Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty)
            Exit Sub
        End If

        If newDs.Anlage Is Nothing Then
            ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty,
                          vbNewLine), Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty)
            Exit Sub
        End If

        If Not newDs.Anlage.IsSVA Then
            ExceptionHandler.ShowInformation(Localisation.Properties.Resources.CheckOrder_OnlySVACanBeDocuOnly)
            Exit Sub
        End If

        If Context.CurrentOrder IsNot Nothing AndAlso Context.IsCurrentOrderWriteable Then
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.CloseOrderRequired,
                  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.OKCancel) = DialogResult.Cancel Then _
                    Exit Sub
        End If

        ' Pasted with new closures onto the existing card; AddFirstPositionIfNeeded gets False
        ' here, as in the DocuWithNewSc case of NewOrderFromDeliveryItems.
        newDs = (InfoManager.OrderManager.PasteAsNewLockingExtension2(PasteType.NewMkstoSc, newDs, args.Sicherungskarte, Context.CurrentUser, Config.UserConfiguration))
        OrderManager.AddFirstPositionIfNeeded(newDs, False)
        newDs.Kopf.DocumentationOnly = True
        CurrentView.CloseCurrentOrder(False, True)
        Context.IsCurrentOrderLocked = True
        Context.CurrentOrder = newDs
        SwitchToView(MainViewBase.View.OrderHead)

        ' The card is read only when none was passed in or the one passed in is not valid.
        If args.Sicherungskarte Is Nothing OrElse
                    Not args.Sicherungskarte.SikaOk Then ReadInSecurityCard()
    End Sub

    <PrincipalPermission(SecurityAction.Demand, Role:="CreateOrders")> _
    Private Sub NewLockingExtensionForLockingPlan(args As NewLockingExtensionEventArgs)
        If args Is Nothing Then
            Throw New ArgumentNullException()
        End If

        If args.LockingPlan Is Nothing Then
            Throw New ArgumentNullException("args", "LockingPlan must be set.")
        End If

        If Context.CurrentOrder IsNot Nothing AndAlso Context.IsCurrentOrderWriteable Then
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.CloseOrderRequired,
                  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.OKCancel) = DialogResult.Cancel Then _
                    Exit Sub
        End If

        Dim lockChart As DsAuftrag = InfoManager.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(args.LockingPlan.ID)
        If lockChart.AuftragsKopf(0).IsEmpty Then
            ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty,
                  vbNewLine), Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty)
            Exit Sub
        End If

        ' The lockchart is copied with new closures, and the extension is pasted from that copy,
        ' so the loaded lockchart itself stays unchanged.
        Dim lockExt As DsAuftrag = PRIDARIX.CyriVik.InformationManager.OrderManager.Copy(lockChart, CopyMode.SplWithNewMks)

        Dim newDs As DsAuftrag = InfoManager.OrderManager.PasteAsNewLockingExtension2(PasteType.NewSctoSc, lockExt, args.Sicherungskarte, Context.CurrentUser, Config.UserConfiguration)
        OrderManager.AddFirstPositionIfNeeded(newDs)
        CurrentView.CloseCurrentOrder(False, True)
        Context.IsCurrentOrderLocked = True
        Context.CurrentOrder = newDs
        ' The loaded lockchart stays in the context; NewOrder's purchase path reuses
        ' Context.CurrentLockchart when it is set.
        Context.CurrentLockchart = lockChart
        SwitchToView(MainViewBase.View.OrderHead)

        ' The security card question comes only when no card object was passed, without checking
        ' whether a passed card is valid.
        If IsNothing(args.Sicherungskarte) Then
            'Sika einlesen
            ReadInSecurityCard()
        End If
    End Sub

    ''' <summary>
    ''' Creates a new order from a lockchart's header data and turns it into an order for new
    ''' closures with SwitchSpltoNewMks. No security card question follows.
    ''' </summary>
    Private Sub NewMKSForLockingPlan(args As NewLockingExtensionEventArgs)
        If args Is Nothing Then
            Throw New ArgumentNullException()
        End If

        If args.LockingPlan Is Nothing Then
            Throw New ArgumentNullException("args", "LockingPlan must be set.")
        End If

        If Context.CurrentOrder IsNot Nothing AndAlso Context.IsCurrentOrderWriteable Then
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.CloseOrderRequired,
  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.OKCancel) = DialogResult.Cancel Then _
                    Exit Sub
        End If

        Dim lockChart As DsAuftrag = InfoManager.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(args.LockingPlan.ID)
        If lockChart.AuftragsKopf(0).IsEmpty Then
            ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty,
                  vbNewLine), Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty)
            Exit Sub
        End If



        Dim copy As DsAuftrag = InfoManager.OrderManager.Copy(lockChart, CopyMode.HeaderAdressContact)
        Dim newDs As DsAuftrag = InfoManager.OrderManager.PasteAsNewOrder(copy, Context.CurrentUser, Config.UserConfiguration)
        newDs = newDs.SwitchSpltoNewMks()
        CurrentView.CloseCurrentOrder(False, True)
        Context.IsCurrentOrderLocked = True
        Context.CurrentOrder = newDs
        Context.CurrentLockchart = lockChart
        SwitchToView(MainViewBase.View.OrderHead)
    End Sub

    ''' <summary>
    ''' Creates a reorder of planned positions from a lockchart. A lockchart without planned
    ''' positions asks whether to continue anyway, and that question comes before the question about
    ''' closing the open order.
    ''' </summary>
    Private Sub PlanpositionenAbrufen(args As NewLockingExtensionEventArgs)
        If args Is Nothing Then
            Throw New ArgumentNullException()
        End If

        If args.LockingPlan Is Nothing Then
            Throw New ArgumentNullException("args", "LockingPlan must be set.")
        End If

        Dim lockChart As DsAuftrag = InfoManager.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(args.LockingPlan.ID)

        If lockChart.AuftragsKopf(0).IsEmpty Then
            ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty,
                          vbNewLine), Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty)
            Exit Sub
        End If

        If Not lockChart.CheckForPlannedPositions Then
            Dim dlr As DialogResult = ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.NoPlannedPositionsWarning,
                                                                        Localisation.Properties.Resources.Continue_anyway, MessageBoxButtons.OKCancel)
            If dlr = DialogResult.Cancel Then Exit Sub
        End If
        If Context.CurrentOrder IsNot Nothing AndAlso Context.IsCurrentOrderWriteable Then
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.CloseOrderRequired,
                        vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.OKCancel) = DialogResult.Cancel Then _
                            Exit Sub
        End If

        Dim copy As DsAuftrag = InfoManager.OrderManager.Copy(lockChart, CopyMode.HeaderAdressContact)
        ' The lockchart is disposed right after copying, since only the copy is needed and it is
        ' not kept in the context.
        lockChart.Dispose()
        Dim newDs As DsAuftrag = InfoManager.OrderManager.PasteAsNewOrder(copy, Context.CurrentUser, Config.UserConfiguration)
        newDs = (newDs.SwitchSpLtoPpReorder())

        CurrentView.CloseCurrentOrder(False, True)
        Context.IsCurrentOrderLocked = True
        Context.CurrentOrder = newDs
        SwitchToView(MainViewBase.View.OrderHead)

        ' This path always asks for the security card.
        ReadInSecurityCard()
    End Sub

    <PrincipalPermission(SecurityAction.Demand, Role:="A4Orders")> _
    Private Sub NewPlusCliqExtensionForLockingPlan(args As NewLockingExtensionEventArgs)
        If args Is Nothing Then
            Throw New ArgumentNullException()
        End If

        If args.LockingPlan Is Nothing Then
            Throw New ArgumentNullException("args", "LockingPlan must be set.")
        End If

        If Context.CurrentOrder IsNot Nothing AndAlso Context.IsCurrentOrderWriteable Then
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.CloseOrderRequired,
  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.OKCancel) = DialogResult.Cancel Then _
                    Exit Sub
        End If

        Dim lockChart As DsAuftrag = InfoManager.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(args.LockingPlan.ID)
        If lockChart.AuftragsKopf(0).IsEmpty Then
            ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty,
                  vbNewLine), Localisation.Properties.Resources.DialogMessage_LockchartIsEmpty)
            Exit Sub
        End If

        Dim lockExt As DsAuftrag = PRIDARIX.CyriVik.InformationManager.OrderManager.Copy(lockChart, CopyMode.SplWithNewMks)

        Dim newDs As DsAuftrag = InfoManager.OrderManager.PasteAsNewPlusCliqExtension(PasteType.NewSctoSc, lockExt, CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)
        CurrentView.CloseCurrentOrder(False, True)
        Context.IsCurrentOrderLocked = True
        Context.CurrentOrder = newDs
        Context.CurrentLockchart = lockChart
        SwitchToView(MainViewBase.View.OrderHead)

        ReadInSecurityCard()
    End Sub

    ''' <summary>
    ''' Creates an extension with new electronic keys for an electronic group. The user enters the
    ''' key count, preset to 1; Cancel or 0 does nothing.
    ''' </summary>
    Private Sub NewExtensionForElectronicGroup(ByVal args As NewLockingExtensionEventArgs)
        If args Is Nothing Then
            Throw New ArgumentNullException()
        End If

        If args.EGroup Is Nothing Then
            Throw New ArgumentNullException("args", "EGroup must be set.")
        End If

        If Context.CurrentOrder IsNot Nothing AndAlso Context.IsCurrentOrderWriteable Then
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.CloseOrderRequired,
  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.OKCancel) = DialogResult.Cancel Then _
                        Exit Sub
        End If

        Dim inputbox As New frmNumericInputBox
        inputbox.Initialize(Localisation.Properties.Resources.Matrix_EnterNumberOfNewKeys, Nothing)
        inputbox.NumericValue = 1
        If inputbox.ShowDialog = System.Windows.Forms.DialogResult.OK AndAlso inputbox.NumericValue <> 0 Then
            ' Works on args.Order as passed, without reloading it from the database, and keeps it
            ' as the context lockchart.
            Dim lockChart As DsAuftrag = args.Order
            Dim lockExt As DsAuftrag = InfoManager.OrderManager.Copy(lockChart, CopyMode.SplWithNewMks)
            Dim eSchl As DsAuftrag.ESchliessungenRow = Nothing

            ' eSchl starts as Nothing and is read after this call, so the paste call must fill it
            ' for OnStartEditKey at the end.
            Dim newDs As DsAuftrag = InfoManager.OrderManager.PasteAsNewPlusCliqExtensionWithNewEKey(lockExt, args.EGroup, eSchl, inputbox.NumericIntValue, CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)

            CurrentView.CloseCurrentOrder(False, True)
            Context.IsCurrentOrderLocked = True
            Context.CurrentOrder = newDs
            Context.CurrentLockchart = lockChart
            SwitchToView(MainViewBase.View.OrderHead)

            ReadInSecurityCard()
            ' Opens the order items view on sub view 2 and starts editing the new key.
            OnStartEditKey(eSchl.ID)
        End If
    End Sub

    ''' <summary>
    ''' Shows the order check window for the current order. A new window is made only when none
    ''' exists or the existing one runs a different check type, and it is hooked to
    ''' CurrentOrderChanged so changing the order triggers its OK handler. An existing order-check
    ''' window is only shown again.
    ''' </summary>
    Friend Sub CheckOrder()
        Dim frmCheckOrder As frmCheckOrder = frmCheckOrder.Instance
        If frmCheckOrder Is Nothing OrElse frmCheckOrder.CheckType <> CheckType.CheckOrder Then
            ' The user may turn off an active position filter first, so the check covers every
            ' position.
            WarnUserIfFilterIsActive(Context.CurrentPositionView)

            frmCheckOrder = frmCheckOrder.CreateNewInstance(CheckType.CheckOrder)
            AddHandler Context.CurrentOrderChanged, AddressOf frmCheckOrder.btnOk_Click
            frmCheckOrder.Show()
            MoveWindowToRightBottomCorner(frmCheckOrder)
            frmCheckOrder.StartCheck()
        Else
            frmCheckOrder.Show()
        End If
        frmCheckOrder.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the given Form in the right bottom corner of the screen.
    ''' </summary>
    ''' <remarks>
    ''' Currently, the screen is determined by the location of the _mainForm. This should be changed when a more customizing behavior is implicated (via windows settings, settings store or somehow).
    ''' </remarks>
    Private Sub MoveWindowToRightBottomCorner(ByVal frm As Form)
        Dim availableScreen As Screen
        If _mainForm Is Nothing Then
            availableScreen = Screen.PrimaryScreen
        Else
            availableScreen = Screen.FromControl(_mainForm)
        End If
        Dim x As Integer = availableScreen.WorkingArea.Width - frm.Width
        Dim y As Integer = availableScreen.WorkingArea.Height - frm.Height

        frm.Location = New Point(x, y)
    End Sub


    ''' <summary>
    ''' Shared across controller instances. The form is created and shown on the first call only;
    ''' later calls just activate it.
    ''' </summary>
    Friend Shared UserManagementForm As frmUser = Nothing
    Friend Shared Sub ShowUserManagementForm()
        If UserManagementForm Is Nothing Then
            UserManagementForm = New frmUser
            UserManagementForm.Show()
        End If

        UserManagementForm.Activate()
    End Sub

    ''' <summary>
    ''' Sends a copy of a security card. After the current order is closed, the dialog builds an
    ''' order from the card; on OK that order is made current, saved and sent. Because
    ''' SetNewOrderAsCurrentOrder locks it, SendOrders takes its open-order branch and closes it
    ''' through the view.
    ''' </summary>
    Friend Sub SendSecurityCard(Optional sicherungskarte As Sika = Nothing)
        'Prüfen ob Auftrag geöffnet
        If Not EnsureCurrentOrderIsClosed() Then Exit Sub

        Dim dlg As New frmSendSikaCopy With {.Sicherungskarte = sicherungskarte}
        dlg.ShowDialog()

        If dlg.DialogResult = System.Windows.Forms.DialogResult.OK Then

            Dim newOrder As DsAuftrag = dlg.Order
            dlg.Dispose()

            SetNewOrderAsCurrentOrder(newOrder)
            CurrentView.SaveCurrentOrder(True, True)
            SendOrders(newOrder.AuftragsKopf(0).ID)
        End If
    End Sub

    ''' <summary>
    ''' Reads a card from the card reader and stores its string. An unreadable card gives a
    ''' notification and False; otherwise the number of stored entries and the card string are
    ''' shown, and the result is True.
    ''' </summary>
    Friend Function SaveSecurityCard() As Boolean
        Dim sikaString As String = KartenLeser.GetSikaString()
        Dim sika As New Sika(sikaString)

        If Not sika.SikaOk Then
            CurrentView.SetNotificationText(Localisation.Properties.Resources.SiKa_Error_ReadingCard)
            Return False
        End If

        Dim count As Integer = InfoManager.OrderManager.SaveNewSikaString(sika)

        ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.SikaImport_XentriesSaved, count.ToString) & vbNewLine & sika.SikaString, "")
        Return True
    End Function

    ''' <summary>
    ''' Requests a lockchart for an installation. The order built by the dialog becomes a lockchart
    ''' request with an empty note, gets an installation header with the trimmed number when it has
    ''' none, and is then saved and sent like a card copy.
    ''' </summary>
    Private Sub SendRequestForLockingPlan(Optional anlagenNummer As String = "", Optional sicherungskarte As Sika = Nothing)
        'Prüfen ob Auftrag geöffnet
        If Not EnsureCurrentOrderIsClosed() Then Exit Sub

        Dim dlg As New frmSendSikaCopy With {
                    .Sicherungskarte = sicherungskarte
                }
        ' The caption is the localized title, three spaces, then the installation number.
        dlg.Text = $"{Localisation.Properties.Resources.Form_SendDataRequest_Caption}   {anlagenNummer}"
        dlg.Anlagennummer = anlagenNummer
        dlg.ShowDialog()


        If dlg.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Dim newOrder As DsAuftrag = dlg.Order
            dlg.Dispose()

            Dim orderHead As DsAuftrag.AuftragsKopfRow = newOrder.AuftragsKopf(0)
            orderHead.AuftragsArt = AuftragsArt.LockingPlan
            orderHead.Hinweis = String.Empty

            If newOrder.AnlagenKopf.Rows.Count = 0 Then
                Dim newInstallation As DsAuftrag.AnlagenKopfRow =
                    newOrder.AnlagenKopf.AddNewAnlagenKopfRow
                newInstallation.AnlagenNr = anlagenNummer.Trim()
            End If

            SetNewOrderAsCurrentOrder(newOrder)
            CurrentView.SaveCurrentOrder(True, True)
            SendOrders(newOrder.AuftragsKopf(0).ID)
        End If
    End Sub

    <PrincipalPermission(SecurityAction.Demand, Role:="DeleteOrders")> _
    Friend Sub DeleteCurrentOrder()
        ' Needs an open order and the delete right; otherwise the call returns silently.
        If Context.CurrentOrder Is Nothing OrElse
                    Not ContextSecurityHelper.MayDeleteOrder Then Exit Sub

        Try
            If ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.DeleteCurrentOrder,
                                Localisation.Properties.Resources.Delete_DialogTitle, MessageBoxButtons.OKCancel) = DialogResult.OK Then
                ' The ID is taken before closing, because the close changes what the context
                ' holds.
                Dim orderId = Context.CurrentAuftragsId.Value
                CurrentView.CloseCurrentOrder(False, False)

                ' A result above zero means the delete failed, and the error text is formatted
                ' with 1 and 1; zero refreshes the view. Any exception is logged and rethrown as a
                ' UserErrorException with a general save error text.
                If InfoManager.OrderManager.DeleteOrder(orderId) > 0 Then
                    CurrentView.SetNotificationText(String.Format(Localisation.Properties.Resources.DeleteSelectedOrders_Error, 1, 1))
                Else
                    CurrentView.RefreshView()
                End If


            End If
        Catch ex As Exception
            If IsErrorEnabled Then
                Log.Error("An error occured while deleting an order.", ex)
            End If
            Throw New UserErrorException(Localisation.Properties.Resources.SaveDataUnknownError, ex)
        End Try
    End Sub

    <PrincipalPermission(SecurityAction.Demand, Role:="ChangeStatus")> _
    Friend Sub UpdateOrderStates(ByVal silent As Boolean)

        Dim skipped As Integer
        Dim loginRelevant As Boolean = False

        skipped = InfoManager.OrderManager.UpdateOrderStates_V2(Context.CurrentAuftragsKopfRow, Context.CurrentUserDs, Config.UserConfiguration.ClientWebServiceUrl, loginRelevant)
        Try
            ' The share result is read as total at index 0 and CLIQ at index 1; any failure keeps
            ' the old values.
            Dim successfull = InfoManager.OrderManager.GetMatrixShareForCustomer(Context.CurrentUserDs, Config.UserConfiguration.ClientWebServiceUrl)
            Config.UserConfiguration.MatrixShareTotal = successfull(0)
            Config.UserConfiguration.MatrixShareCliq = successfull(1)
        Catch ex As Exception
        End Try
        WriteProgramVersions()

        Dim notification = New Text.StringBuilder()

        If skipped > 0 AndAlso Not silent Then
            notification.AppendLine(String.Format(Localisation.Properties.Resources.UpdateOrderStates_SkippedOrders, skipped))
            notification.AppendLine()
        End If

        If ContextSecurityHelper.MayDocumentSVA() Then
            Dim result = InfoManager.OrderManager.UpdateStatusDocOnlyOrders(Context.CurrentUser)
            If result.Length > 0 AndAlso Not silent Then notification.AppendLine(result)
        End If

        ' A StringBuilder length used as the condition is True for any non-zero length.
        If notification.Length Then
            CurrentView.SetNotificationText(notification.ToString)
        Else
            If loginRelevant Then
                ReLogonUser(LogoutReason.RightsChanged)
            ElseIf (TypeOf _currentView Is MainView_Orders) AndAlso Not silent Then
                Context.OnOrderListRefresh()
                _currentView.SetNotificationText(Localisation.Properties.Resources.View_Refreshed, 1500)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Downloads lockcharts and returns a summary text instead of showing it. Each non-empty name
    ''' list is written as "a, b, " and then has its last character removed; for example {"A", "B"}
    ''' gives "A, B,". A False result from GetLockingPlans adds the deletion error line.
    ''' </summary>
    <PrincipalPermission(SecurityAction.Demand, Role:="GetInstData")> _
    Friend Shared Function DownloadLockingPlans() As String
        'true -> LockingPlans were added
        Dim finished As Boolean = False
        Dim expired As String() = Nothing
        Dim rejected As String() = Nothing
        Dim imported As String() = Nothing
        Dim loginRelevant As Boolean = False
        Dim changedRights As DsAuftrag() = Nothing

        finished = InfoManager.OrderManager.GetLockingPlans(imported, expired, rejected, Context.CurrentUserDs, Config.UserConfiguration.ClientWebServiceUrl, loginRelevant, changedRights)
        Dim l_summary = New Text.StringBuilder()
        If imported IsNot Nothing AndAlso imported.Length > 0 Then
            l_summary.AppendLine(Localisation.Properties.Resources.FetchLockingPlans_PlansLoaded)
            For Each item As String In imported
                l_summary.AppendFormat("{0}, ", item)
            Next
            l_summary.Remove(l_summary.Length - 1, 1)
        Else
            l_summary.AppendLine(Localisation.Properties.Resources.FetchLockingPlans_NoPlansAvailable)
        End If

        l_summary.AppendLine()

        If expired IsNot Nothing AndAlso expired.Length > 0 Then
            l_summary.AppendLine(Localisation.Properties.Resources.FetchLockingPlans_ExpiredPlans)
            For Each item As String In expired
                l_summary.AppendFormat("{0}, ", item)
            Next
            l_summary.Remove(l_summary.Length - 1, 1)
            l_summary.AppendLine()
        End If

        If rejected IsNot Nothing AndAlso rejected.Length > 0 Then
            l_summary.AppendLine(Localisation.Properties.Resources.FetchLockingPlans_RejectedPlans)
            For Each item As String In rejected
                l_summary.AppendFormat("{0}, ", item)
            Next
            l_summary.Remove(l_summary.Length - 1, 1)
            l_summary.AppendLine()
        End If

        If Not finished Then
            l_summary.AppendLine(Localisation.Properties.Resources.FetchLockingPlans_ErrorDeleting)
        End If

        Return l_summary.ToString

    End Function

    <PrincipalPermission(SecurityAction.Demand, Role:="IKONintern")> _
    Friend Shared Function CheckForNewFromExtern() As Boolean
        ' True when the order list has at least one order in the "inbx" state.
        Dim filter As New OrderFilter With {.OrderState = "inbx"}

        Dim newOrders As DsAuftrag = InfoManager.OrderManager.GetOrderList(filter)
        CheckForNewFromExtern = newOrders.AuftragsKopf.Any
    End Function

    ''' <summary>
    ''' Shows one line per flag set in reason, and both lines when both flags are set. Either flag
    ''' closes any open order and restarts the program. None, or only other bits, does nothing.
    ''' </summary>
    Public Sub ReLogonUser(ByVal reason As LogoutReason)
        Dim message As New Text.StringBuilder

        If Not reason = LogoutReason.None Then
            Dim requireProgramRestart As Boolean = False
            If (reason And LogoutReason.DatabaseChanged) = LogoutReason.DatabaseChanged Then
                requireProgramRestart = True
                message.AppendLine(Localisation.Properties.Resources.Login_DatabaseChanged)
            End If
            If (reason And LogoutReason.RightsChanged) = LogoutReason.RightsChanged Then
                requireProgramRestart = True
                message.AppendLine(Localisation.Properties.Resources.Login_RightsChanged)
            End If

            Dim messageText As String = message.ToString
            If Not String.IsNullOrEmpty(messageText) Then
                ExceptionHandler.ShowInformation(messageText)
            End If

            If requireProgramRestart Then
                If CurrentView IsNot Nothing Then
                    CurrentView.CloseCurrentOrder(False, True)
                End If

                Application.Restart()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Stores the number for the next new order in the user configuration.
    ''' </summary>
    Friend Shared Sub SetNewStartNumber(ByVal startnummer As Integer)
        Config.UserConfiguration.NextOrderNumber = startnummer
    End Sub

#End Region

    ''' <summary>
    ''' An empty list unless the Orders list is the current view.
    ''' </summary>
    Private Function GetSelectedOrderIds() As IEnumerable(Of Guid)
        If CurrentView Is Nothing OrElse Not (CurrentView.ViewType = MainViewBase.View.Orders) Then
            Return New List(Of Guid)
        Else
            Return DirectCast(CurrentView, MainView_Orders).GetArrayOfSelectedIds()
        End If
    End Function

    ''' <summary>
    ''' Nothing, not an empty sequence, unless the Orders list is the current view.
    ''' </summary>
    Friend Function GetSelectedOrderHeader() As IEnumerable(Of DsAuftrag.AuftragsKopfRow)
        If CurrentView Is Nothing OrElse CurrentView.ViewType <> MainViewBase.View.Orders Then Return Nothing
        Return DirectCast(CurrentView, MainView_Orders).GetSelectedOrderHeader()
    End Function

#Region "Import-Methods"
    ''' <summary>
    ''' Chooses the importer by the file extension in lower case, so "Plan.IM2" goes to ImportImd.
    ''' Unknown extensions get a notification, and the folder is remembered in every case once a
    ''' file was picked.
    ''' </summary>
    Private Sub ImportFile()
        Dim ofd As New OpenFileDialog With {.InitialDirectory = Config.UserConfiguration.LastImportPath,
                                            .Filter = Localisation.Properties.Resources.Import_FileFilter_AllFiles,
                                            .Multiselect = False}

        If ofd.ShowDialog <> System.Windows.Forms.DialogResult.OK OrElse Not File.Exists(ofd.FileName) Then Exit Sub

        Dim fi As New IO.FileInfo(ofd.FileName)

        If {".im2"}.Contains(fi.Extension.ToLower) Then
            ImportImd(fi.FullName)
        ElseIf {".json"}.Contains(fi.Extension.ToLower) Then
            ImportNaaJson(fi.FullName)
        ElseIf {".kwd"}.Contains(fi.Extension.ToLower) Then
            ShowKwdImportWizard(Context.Articles, fi.FullName)
        ElseIf BasicHelper.ExcelFileExtensions.Contains(fi.Extension.ToLower) Then
            ShowExcelImportWizard(Context.Articles, Nothing, fi.FullName)
        ElseIf {".ae"}.Contains(fi.Extension.ToLower) Then
            ImportAE(fi)
        Else
            CurrentView.SetNotificationText(Localisation.Properties.Resources.Import_Error_NotSupportedFormat)
        End If
        Config.UserConfiguration.LastImportPath = fi.DirectoryName
    End Sub
    ''' <summary>
    ''' Imports .im2 files chosen by the user. One file goes through the by-name overload; several
    ''' go through the batch overload and then open the Orders list. Both paths use the non-quiet
    ''' mode with its questions.
    ''' </summary>
    Friend Sub ImportImd()
        Dim ofd As New OpenFileDialog With {.InitialDirectory = Config.UserConfiguration.LastIMDImportPath,
                                            .Filter = Localisation.Properties.Resources.Import_FileFilter_IMD,
                                            .Multiselect = True}

        If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Config.UserConfiguration.LastIMDImportPath = IO.Path.GetDirectoryName(ofd.FileName)
            If ofd.FileNames.Length = 1 Then
                ImportImd(ofd.FileName)
            Else
                ImportImd(False, ofd.FileNames)
                SwitchToView(MainViewBase.View.Orders)
            End If

        End If
    End Sub

    ''' <summary>Imports one .im2 file handed in by name (a start parameter), with the usual messages.</summary>
    Friend Sub ImportImd(ByVal dateiname As String)
        ImportImd(False, dateiname)
    End Sub

    ''' <summary>
    ''' Closes the open order first, then saves every order the converter reads from the files. Each
    ''' SaveImd result is dropped, so a declined or existing order just goes on to the next one.
    ''' </summary>
    Private Sub ImportImd(ByVal quiet As Boolean, ParamArray dateinamen As String())
        If dateinamen Is Nothing OrElse Not dateinamen.Any Then Exit Sub
        If Not EnsureCurrentOrderIsClosed() Then Exit Sub

        For Each order In IMDConvert.ImportImd(dateinamen, False)
            SaveImd(order, quiet)
        Next

    End Sub
    ''' <summary>
    ''' Imports one JSON order, prepares and saves it, and opens it. It is locked and writeable only
    ''' when the save returned Success; otherwise it is opened read-only.
    ''' </summary>
    Friend Sub ImportNaaJson(ByVal filename As String)
        If filename Is Nothing OrElse Not File.Exists(filename) Then Exit Sub
        If Not EnsureCurrentOrderIsClosed() Then Exit Sub

        Dim order As DsAuftrag = NaaJsonManager.ImportJsonFile(filename)
        'Laden von Daten und Deadlinecheck
        InfoManager.OrderManager.PrepareNewOrder(order,
            CyriVikContext.Current.CurrentUser,
            CyriVikConfig.Current.UserConfiguration)

        Dim res As OrderManager.SaveResult = SaveImd(order, False)
        Context.IsCurrentOrderLocked = (res = OrderManager.SaveResult.Success)
        Context.IsCurrentOrderWriteable = (res = OrderManager.SaveResult.Success)
        Context.CurrentOrder = order
        SwitchToView(MainViewBase.View.OrderHead)
    End Sub

    <Obsolete("Factoryzugriffe nur noch in der Vertriebsmatrix!")>
    Friend Sub ImportAE(ByVal axSalesId As String)
        Dim ofd As New OpenFileDialog With {.InitialDirectory = Config.UserConfiguration.LastAEimportPath,
                                            .Filter = Localisation.Properties.Resources.Import_FileFilter_AE,
                                            .Multiselect = False}
        If axSalesId <> String.Empty Then ofd.FileName = $"{axSalesId}.ae"

        If ofd.ShowDialog = DialogResult.OK Then
            Config.UserConfiguration.LastAEimportPath = IO.Path.GetDirectoryName(ofd.FileName)
            If ofd.FileNames.Length = 1 Then
                ImportAE(New System.IO.FileInfo(ofd.FileName))
            End If
        End If
    End Sub

    <Obsolete("Factoryzugriffe nur noch in der Vertriebsmatrix!")>
    Friend Sub ImportAE(ByVal fi As IO.FileInfo)
        Dim no As DsAuftrag = Nothing
        If Context.CurrentOrder IsNot Nothing AndAlso Context.IsCurrentOrderWriteable Then
            Select Case ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.UseCurrentOrderForImport,
  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.YesNoCancel)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    'Eventuell bereits geöffneten Auftrag in Matrix verwenden
                    no = Context.CurrentOrder
                    SwitchToView(MainViewBase.View.OrderHead)
                    Application.DoEvents()
                Case DialogResult.No
                    'bishrigen Auftrag schliessen
                    CurrentView.CloseCurrentOrder(False, True)
            End Select
        Else
            CurrentView.CloseCurrentOrder(False, True)
        End If

        If IsNothing(no) Then
            no = InfoManager.OrderManager.GetNewOrder(AuftragsArt.Bestellung,
                                                        CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)
            ' The order number comes from the file name without its extension (.ae or .AE), and
            ' CInt throws when that name is not numeric.
            no.Kopf.PRIDARIXAuftragsNr = CInt(IO.Path.GetFileNameWithoutExtension(fi.Name))
        End If

        ' Only a successful import is made current, which switches to the order head first and
        ' then to the order items.
        If AEimport.ImportAE(no, fi.FullName) Then
            SetNewOrderAsCurrentOrder(no)
            SwitchToView(MainViewBase.View.OrderItems)
        End If
    End Sub

    ''' <summary>
    ''' Saves an imported order and reports how that went through SaveResult. Quiet mode never asks:
    ''' an existing order gives AlreadyExists and any exception gives NotSet. Non-quiet mode asks
    ''' about existing orders and rethrows CyriVikException as it is, wrapping every other exception
    ''' in a UserErrorException.
    ''' </summary>
    Private Shared Function SaveImd(ByVal order As DsAuftrag, ByVal quiet As Boolean) As OrderManager.SaveResult
        If order Is Nothing OrElse order.Kopf Is Nothing Then Return OrderManager.SaveResult.NotSet

        Try
            ' A read-only lockchart is not saved when a later one already exists. Otherwise every
            ' order the check put into ds is deleted first.
            If order.Kopf.IsReadOnlySpl Then
                Dim ds As New DsAuftrag
                If InfoManager.OrderManager.CheckLaterSplExist(order, ds) Then
                    Return OrderManager.SaveResult.NewerSplExists
                Else
                    For Each da As DsAuftrag.AuftragsKopfRow In ds.AuftragsKopf.Rows
                        InfoManager.OrderManager.DeleteOrder(da.ID)
                    Next
                End If
            End If

            If InfoManager.DbManager.OrderManager.CheckOrderExists(order.Kopf.ID) Then
                If quiet Then Return OrderManager.SaveResult.AlreadyExists

                ' Yes deletes the stored order and goes on to save; a delete error code 1 adds the
                ' "locked" text to the message. No gives AlreadyExists, Cancel gives Escaped.
                Select Case ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.OrderAlreadyExists_Delete,
                                                                        String.Empty), Localisation.Properties.Resources.OrderAlreadyExists, MessageBoxButtons.YesNoCancel)
                    Case DialogResult.Yes
                        Dim errorCode As Integer = InfoManager.DbManager.OrderManager.DeleteOrder(order.Kopf.ID)
                        If errorCode <> 0 Then
                            Dim msg As String = Localisation.Properties.Resources.DialogMessage_CannotDeleteOrder
                            If errorCode = 1 Then msg &= String.Format(Localisation.Properties.Resources.DialogMessage_CannotDeleteOrder_Locked, " ")
                            Throw New UserErrorException(msg)
                        End If
                    Case DialogResult.No
                        Return OrderManager.SaveResult.AlreadyExists
                    Case DialogResult.Cancel
                        Return OrderManager.SaveResult.Escaped
                End Select
            End If
            ' Orders whose "Herkunft" data starts with "SAM" are marked as imported and prepared
            ' as new. A missing system or profile version is taken from the first non-empty
            ' lockchart the order manager finds for the installation number.
            If order.AuftragsDaten.Any(Function(a) a.Schluessel = "Herkunft" AndAlso a.Wert.StartsWith("SAM")) Then
                'Das ist definitiv die Entwicklungs-DB, keine Anlagedaten angeben.
                order.AuftragsKopf(0).ImportSource = DsAuftrag.ImportSources.siae
                InfoManager.OrderManager.PrepareNewOrder(order, Context.CurrentUser, Config.UserConfiguration)
                If Not IsNothing(order.Anlage) AndAlso Not order.Anlage.IsAnlagenNrNull Then
                    If order.Anlage.AnlagenSystem = String.Empty OrElse order.Anlage.ProfilAusfuehrung = String.Empty Then
                        'Wir sind im PRIDARIX intern und der Zentrale. Suche über öffentliche Schnittstelle bringt Datenleck
                        Dim zentralAuftrag As DsAuftrag = PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.GetLockinPlansForInstallNr(order.Anlage.AnlagenNr)
                        If zentralAuftrag IsNot Nothing Then
                            If zentralAuftrag.AuftragsKopf.Any(Function(c) Not c.IsEmptyLockchart) Then
                                'Nur mit Listung versehene Ausrüstung
                                Dim anlageKopf As DsAuftrag.AnlagenKopfRow = zentralAuftrag.AuftragsKopf.First(Function(c) Not c.IsEmptyLockchart).Anlage
                                order.Anlage.AnlagenSystem = anlageKopf.AnlagenSystem
                                order.Anlage.ProfilAusfuehrung = anlageKopf.ProfilAusfuehrung
                            End If
                        End If
                    End If

                End If
            End If

            ' Saved with the extra False argument, as in ImportTaldetra.
            InfoManager.OrderManager.UpdateOrder(order, Context.CurrentUser, False)
            Return OrderManager.SaveResult.Success
        Catch ex As CyriVikException
            If quiet Then Return OrderManager.SaveResult.NotSet
            Throw
        Catch ex As Exception
            If quiet Then Return OrderManager.SaveResult.NotSet
            Throw New UserErrorException(Localisation.Properties.Resources.UnknownException, ex)
        End Try
    End Function

#End Region

#Region "Export-Methods"

    ''' <summary>
    ''' Each member has its own case in ExportOrder(order, ...).
    ''' </summary>
    Public Enum ExportFormat
        Imd
        Kwd
        Win
        Ikn
        Cmatrix
        Sam
        Taldetra
        Excel
    End Enum

    ''' <summary>
    ''' On the Orders list, exports every selected order plus the open one. Each is loaded through
    ''' the list view and exported in turn, and the last loaded order is closed afterwards. A failed
    ''' load returns False at once. The result is True only when every export returned True, which
    ''' includes an empty selection, and this branch leaves massenermittlungsTyp at its default of
    ''' 1. In other views only the open order is exported.
    ''' </summary>
    Friend Function ExportOrder(format As ExportFormat, Optional forIkonizer As Boolean = False, Optional massenermittlungsTyp As Integer = 1) As Boolean
        If TypeOf _currentView Is MainView_Orders Then
            Dim selected = GetSelectedOrderIds().ToList()
            If Context.CurrentOrder IsNot Nothing AndAlso Not selected.Contains(Context.CurrentOrder.Kopf.ID) Then
                selected.Add(Context.CurrentOrder.Kopf.ID)
            End If
            Dim currentMdView As MainView_Orders = CType(CurrentView, MainView_Orders)
            Dim resultCollection As New Dictionary(Of Guid, Boolean)

            For Each orderId In selected
                Cursor.Current = Cursors.WaitCursor
                If currentMdView.LoadOrder(orderId) <> FunctionResult.Success Then
                    Return False
                End If
                Cursor.Current = Cursors.Default
                resultCollection.Add(orderId, ExportOrder(Context.CurrentOrder, format, forIkonizer))
                Application.DoEvents()
            Next
            CurrentView.CloseCurrentOrder(True, True)


            Return resultCollection.All(Function(ByVal r As KeyValuePair(Of Guid, Boolean)) r.Value)
        End If

        Return ExportOrder(Context.CurrentOrder, format, forIkonizer, massenermittlungsTyp)
    End Function

    ''' <summary>
    ''' Exports one order in the given format. A UserInformationException is shown as information
    ''' and the function falls through to its default False. Other exceptions are shown, logged and
    ''' also give False.
    ''' </summary>
    Friend Function ExportOrder(ByVal order As DsAuftrag, ByVal format As ExportFormat, Optional forIkonizer As Boolean = False, Optional massenermittlungsTyp As Integer = 1) As Boolean
        If IsNothing(order) OrElse order.Kopf Is Nothing Then Return False

        Try

            Select Case format
                Case ExportFormat.Imd
                    Return ExportImd(order)
                Case ExportFormat.Kwd
                    Return ExportKwdFile(order, forIkonizer)
                Case ExportFormat.Win
                    Return ExportWinFile(order)
                Case ExportFormat.Ikn
                    Return ExportFactory(order)
                Case ExportFormat.Cmatrix
                    Return ExportCMatrix(order)
                Case ExportFormat.Taldetra
                    Return ExportTaldetra(order)
                Case ExportFormat.Excel
                    Dim posView As PositionView
                    ' The open order uses the context's position view, so its filter applies;
                    ' another order gets a fresh view over all of its positions.
                    If order.AuftragsKopf(0).ID = Context.CurrentAuftragsKopfRow.ID Then
                        posView = Context.CurrentPositionView
                    Else
                        posView = New PositionView(order.Positionen)
                    End If
                    ShowExcelExportWizard(order, posView, Context.Articles, massenermittlungsTyp)
                    Return True
                Case ExportFormat.Sam
                    Return ExportSamData(order)
                Case Else
                    Return False
            End Select

        Catch ex As UserInformationException
            ExceptionHandler.ShowInformation(ex.Message)
        Catch ex As Exception
            ExceptionHandler.ShowError(Localisation.Properties.Resources.UnknownException, ex)
            If _log.IsErrorEnabled Then _log.Error(String.Format("Fehler beim Erstellen der {0}-Datei.", format), ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Proposes a file name: the first installation number for a read-only lockchart, otherwise a
    ''' non-blank Kommission, otherwise a non-blank HBN, otherwise the header ID. For example
    ''' Kommission "  " with HBN "H1" gives "H1".
    ''' </summary>
    Private Shared Function GetFileNameProposal(ByVal auftrag As DsAuftrag) As String
        Dim proposal As String = auftrag.Kopf.ID.ToString

        If auftrag.Kopf.IsReadOnlySpl Then
            proposal = auftrag.AnlagenKopf.First.AnlagenNr
        ElseIf Not String.IsNullOrWhiteSpace(auftrag.Kopf.Kommission) Then
            proposal = auftrag.Kopf.Kommission
        ElseIf Not String.IsNullOrWhiteSpace(auftrag.Kopf.HBN) Then
            proposal = auftrag.Kopf.HBN
        End If

        Return proposal
    End Function

    ''' <summary>
    ''' Returns False on Cancel. Otherwise it remembers the folder and returns the converter's
    ''' result.
    ''' </summary>
    Private Shared Function ExportImd(ByVal order As DsAuftrag) As Boolean
        If order Is Nothing OrElse order.Kopf Is Nothing Then Return False

        Dim sfd As New SaveFileDialog With
            {
                .Filter = Localisation.Properties.Resources.Import_FileFilter_IMD,
                .InitialDirectory = Config.UserConfiguration.LastIMDExportPath,
                .DefaultExt = "im2",
                .AddExtension = True,
                .FileName = $"{GetFileNameProposal(order)}.im2",
                .OverwritePrompt = True
                }
        If sfd.ShowDialog <> DialogResult.OK Then Return False

        Config.UserConfiguration.LastIMDExportPath = Path.GetDirectoryName(sfd.FileName)

        Return IMDConvert.ExportImd(order, sfd.FileName)
    End Function

    ''' <summary>
    ''' Exports only read-only lockcharts that have technical values; without them a notification
    ''' names the installation. The file content is written from Context.CurrentOrder, and
    ''' ExportOrder(format) passes that same order in both of its branches.
    ''' </summary>
    Private Function ExportWinFile(ByVal order As DsAuftrag) As Boolean
        If order Is Nothing OrElse order.Kopf Is Nothing OrElse order.Anlage Is Nothing Then Return False
        If Not order.Kopf.IsReadOnlySpl Then Return False
        If Not order.TechnischenWerte.Any Then
            CurrentView.SetNotificationText($"{String.Format(Localisation.Properties.Resources.Export_TechVals_NoTechVals, order.Anlage.AnlagenNr)}",
                                            2000)
            Return False
        End If

        Dim initDir As String = Config.UserConfiguration.LastFelicsExportPath
        If String.IsNullOrEmpty(initDir) Then initDir = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

        Dim fName As String = $"{order.AnlagenKopf(0).AnlagenNr}.win"
        Dim ofd As New SaveFileDialog With
            {
                .FileName = fName,
                .InitialDirectory = initDir,
                .Filter = Localisation.Properties.Resources.Import_FileFilter_WIN
                }

        If ofd.ShowDialog <> DialogResult.OK Then Return False

        FelicsManager.ExportFelixKomplett(Context.CurrentOrder, ofd.FileName)

        Config.UserConfiguration.LastFelicsExportPath = IO.Path.GetDirectoryName(ofd.FileName)

        Return True
    End Function

    ''' <summary>
    ''' Exports a read-only lockchart as .kwd. It is refused only when the header forbids the export
    ''' and there are no technical values, so either one is enough.
    ''' </summary>
    Private Function ExportKwdFile(ByVal order As DsAuftrag, ByVal forIkonizer As Boolean) As Boolean
        If order Is Nothing OrElse order.Kopf Is Nothing OrElse order.Anlage Is Nothing Then Return False
        If Not order.Kopf.IsReadOnlySpl Then Return False

        If Not order.Kopf.MayExportKwd AndAlso Not order.TechnischenWerte.Any Then
            CurrentView.SetNotificationText($"{String.Format(Localisation.Properties.Resources.Export_KWD_NotAllowd, order.Anlage.AnlagenNr)}",
                                            2000)
            Return False
        End If

        Dim initDir As String = Config.UserConfiguration.LastKWDExportPath
        If String.IsNullOrEmpty(initDir) Then initDir = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)

        Dim fName As String = $"{order.AnlagenKopf(0).AnlagenNr}.kwd"
        Dim ofd As New SaveFileDialog With
            {
                .FileName = fName,
                .InitialDirectory = initDir,
                .Filter = Localisation.Properties.Resources.Import_FileFilter_KWD
                }
        If ofd.ShowDialog <> DialogResult.OK Then Return False

        KwdManager.ExportKWD(order, ofd.FileName, forIkonizer)
        Config.UserConfiguration.LastKWDExportPath = IO.Path.GetDirectoryName(ofd.FileName)

        Return True
    End Function

    <Obsolete("Factoryzugriffe nur noch in der Vertriebsmatrix!")>
    Private Shared Function ExportFactory(ByVal order As DsAuftrag) As Boolean
        If order Is Nothing OrElse order.Kopf Is Nothing Then Return False

        If order.Kopf.AuftragsArt = AuftragsArt.Bestellung AndAlso
            order.AnlagenTyp = AnlagenTyp.FCT AndAlso
            IsNothing(order.Anlage.PlusCliqInfo) Then
            If MessageBox.Show("Ist das eine +CLIQ-Erstausrüstung?", "Erstausrüstung",
                               MessageBoxButtons.YesNo) = DialogResult.Yes Then
                order.Anlage.PlusCliqInfo = TableValues.PlusCliqInfo.IntKey
            End If
        End If

        Dim sfd As New SaveFileDialog With
            {
                .FileName = $"{order.AnlagenKopf(0).AnlagenNr}.ikn",
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop),
                .Filter = Localisation.Properties.Resources.Import_FileFilter_IKN
                }
        If sfd.ShowDialog <> DialogResult.OK Then Return False

        Dim quest As New frmNumericInputBox
        quest.Initialize("bitte ikn Version angeben (1 oder 2)", Application.ProductName)
        If quest.ShowDialog <> DialogResult.OK Then Return False

        Dim fExp As New FactoryExport
        fExp.WriteMLKfile(order, sfd.FileName, quest.NumericIntValue)
        Return True
    End Function

    ''' <summary>
    ''' Writes into a folder the user picks; the AX writer's result is the return value.
    ''' </summary>
    Private Shared Function ExportCMatrix(ByVal order As DsAuftrag) As Boolean
        If IsNothing(order) OrElse order.Kopf Is Nothing Then Return False

        Dim fbd As New FolderBrowserDialog With {.SelectedPath = Config.UserConfiguration.LastCMatrixExportPath}
        If fbd.ShowDialog <> DialogResult.OK Then Return False

        Config.UserConfiguration.LastCMatrixExportPath = fbd.SelectedPath

        Dim axExp As New AXexport
        Return axExp.WriteAXfile(order, fbd.SelectedPath)
    End Function

    ''' <summary>
    ''' Missing order parts throw argument exceptions, which ExportOrder reports as unknown errors.
    ''' A failed check throws a UserInformationException, which ExportOrder shows as information.
    ''' </summary>
    Private Shared Function ExportSamData(ByVal order As DsAuftrag) As Boolean
        If order Is Nothing Then Throw New ArgumentNullException("order")
        If order.Kopf Is Nothing Then Throw New ArgumentOutOfRangeException("order", Localisation.Properties.Resources.Validation_Message_OrderheaderMustNotBeNull)
        If order.Anlage Is Nothing Then Throw New ArgumentOutOfRangeException("order", Localisation.Properties.Resources.Validation_Message_MksHeaderMustNotBeNull)

        Dim chkResult As TaldetraManager.SamExportCheckResult = TaldetraManager.CheckOrderForExport(order)
        If chkResult.HasFlag(TaldetraManager.SamExportCheckResult.Failure) Then Throw New UserInformationException(Localisation.Properties.Resources.Validation_Message_SAMExportOnlyForSAMSpl)


        ' For example installation " 4711 " and Kommission "Bau A" give "SAM_4711_Bau A.xml";
        ' without an installation number the header ID is used, and a blank Kommission adds
        ' nothing.
        Dim initialFileName As String = $"SAM_{If(order.Kopf.Anlage.IsAnlagenNrNull, order.Kopf.ID.ToString, order.Kopf.Anlage.AnlagenNr.Trim)}{If(String.IsNullOrWhiteSpace(order.Kopf.Kommission), String.Empty, "_" & order.Kopf.Kommission.Trim)}.xml"
        Dim sfd As New SaveFileDialog With
            {
                .Filter = Localisation.Properties.Resources.Import_FileFilter_XML,
                .InitialDirectory = Config.UserConfiguration.LastSAMExportPath,
                .DefaultExt = "xml",
                .AddExtension = True,
                .FileName = initialFileName
                }

        If sfd.ShowDialog <> Windows.Forms.DialogResult.OK Then Return False

        Config.UserConfiguration.LastSAMExportPath = IO.Path.GetDirectoryName(sfd.FileName)

        ' The feature warning comes after the user picked the file and before writing, which
        ' always uses the SamV14 supplier id format.
        If chkResult.HasFlag(TaldetraManager.SamExportCheckResult.PoliVorderSupportWarning) Then ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Validation_Warning_FeatureOnlyAvailableForSAM14)
        Dim cliMan As New TaldetraManager(order)
        Return cliMan.WriteOrderAsSamXml(New IO.FileInfo(sfd.FileName), TaldetraManager.SupplierIdFormat.SamV14)

    End Function

    ''' <summary>
    ''' Writes the same XML writer's output without a supplier format argument, to "&lt;header
    ''' ID&gt;.xml" proposed on the desktop.
    ''' </summary>
    Private Shared Function ExportTaldetra(ByVal order As DsAuftrag) As Boolean
        If order Is Nothing OrElse order.Kopf Is Nothing OrElse order.Anlage Is Nothing Then Return False

        Dim sfd As New SaveFileDialog With
            {
                .FileName = $"{order.AuftragsKopf(0).ID}.xml",
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                }

        If sfd.ShowDialog <> Windows.Forms.DialogResult.OK Then Return False

        Dim cliMan As New TaldetraManager(order)
        Return cliMan.WriteOrderAsSamXml(New IO.FileInfo(sfd.FileName))
    End Function

#End Region

#Region "Export/Import-Wizards"

    ''' <summary>
    ''' Shows the three-step Excel export wizard modally, after offering to turn off an active
    ''' position filter.
    ''' </summary>
    Private Shared Sub ShowExcelExportWizard(ByVal order As DsAuftrag, ByVal posView As PositionView, ByVal artikel As DsArtikel, ByVal massenermittlungsTyp As Integer)
        WarnUserIfFilterIsActive(posView)

        Dim wizardForm As New WizardForm
        wizardForm.Text = Localisation.Properties.Resources.ExcelExport
        wizardForm.Icon = My.Resources.ExcelExport
        wizardForm.ControlsCollection.Add(New Controls.ctlExcelExportWizard_01_CollectData(order,
                                                                                             posView,
                                                                                             artikel,
                                                                                             massenermittlungsTyp))
        wizardForm.ControlsCollection.Add(New Controls.ctlExcelExportWizard_02_ImportProcess)
        wizardForm.ControlsCollection.Add(New Controls.ctlExcelExportWizard_03_Finish)

        wizardForm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Builds the same wizard from the open order and the context's position view, with the sub
    ''' view of the cached mass determination view or 0, and without the filter question.
    ''' </summary>
    Private Sub ShowExcelExportWizardAsync()
        Dim subView As Integer = 0
        If _cachedViews.TryGetValue(MainViewBase.View.MassDetermination, Nothing) Then subView = CType(_cachedViews(MainViewBase.View.MassDetermination), MainView_MassDetermination).GetCurrentSubView


        Dim wizardForm As New WizardForm
        wizardForm.Text = Localisation.Properties.Resources.ExcelExport
        wizardForm.Icon = My.Resources.ExcelExport
        wizardForm.ControlsCollection.Add(New Controls.ctlExcelExportWizard_01_CollectData(Context.CurrentOrder,
                                                                                             Context.CurrentPositionView,
                                                                                             Context.Articles,
                                                                                             subView))
        wizardForm.ControlsCollection.Add(New Controls.ctlExcelExportWizard_02_ImportProcess)
        wizardForm.ControlsCollection.Add(New Controls.ctlExcelExportWizard_03_Finish)

        wizardForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Runs the database export in a modal progress dialog; Using disposes the dialog afterwards.
    ''' </summary>
    Friend Shared Sub DoExportDatabase(ByVal exportSikas As Boolean, ByVal destFile As IO.FileInfo)
        Using pbf As New frmProgressBar
            pbf.Text = Localisation.Properties.Resources.Export_Database_Titel
            pbf.AddWorker("ExportDatabaseWorker", New ProgressBarDlg.ExportDatabaseWorker(pbf,
                                                                                            InfoManager,
                                                                                            exportSikas,
                                                                                            destFile))
            pbf.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the import worker in a progress dialog and then sums up its results: one line for each
    ''' flag that is True and one for each SaveResult with a non-zero count. For example results
    ''' Success, Success, AlreadyExists give the "2 orders imported" line and the "1 already exists"
    ''' line. Escaped results are not reported, and with nothing to report an empty text is shown.
    ''' </summary>
    Friend Shared Sub DoImportDatabase(ByVal sourceFile As IO.FileInfo)
        Using pbf As New frmProgressBar
            pbf.Text = Localisation.Properties.Resources.Import_Database_Titel
            Dim idbw = New ProgressBarDlg.ImportDatabaseWorker(pbf, InfoManager, sourceFile)
            pbf.AddWorker("ImportDatabaseWorker", idbw)
            pbf.ShowDialog()

            Dim displayString As String = String.Empty
            If idbw.ImportResultSikas Then
                displayString &= Localisation.Properties.Resources.Import_Database_Result_Sikas_Ok & vbNewLine
            End If
            If idbw.ImportResultAdressbook Then
                displayString &= Localisation.Properties.Resources.Import_Database_Result_AdressBook_Ok & vbNewLine
            End If
            If idbw.ImportResultUsers Then
                displayString &= Localisation.Properties.Resources.Import_Database_Result_User_Ok & vbNewLine
            End If
            Dim Count As Integer = idbw.ImportResultOrders.Where(Function(ByVal sr As OrderManager.SaveResult) sr = OrderManager.SaveResult.Success).Count
            If Count > 0 Then
                displayString &= String.Format(Localisation.Properties.Resources.Import_Database_Result_Orders_Ok, Count) & vbNewLine
            End If

            Count = idbw.ImportResultOrders.Where(Function(ByVal sr As OrderManager.SaveResult) sr = OrderManager.SaveResult.AlreadyExists).Count
            If Count > 0 Then
                displayString &= String.Format(Localisation.Properties.Resources.Import_Database_Result_Orders_AlreadyExists, Count) & vbNewLine
            End If

            Count = idbw.ImportResultOrders.Where(Function(ByVal sr As OrderManager.SaveResult) sr = OrderManager.SaveResult.NewerSplExists).Count
            If Count > 0 Then
                displayString &= String.Format(Localisation.Properties.Resources.Import_Database_Result_Orders_ObsoleteLockcharts, Count) & vbNewLine
            End If

            Count = idbw.ImportResultOrders.Where(Function(ByVal sr As OrderManager.SaveResult) sr = OrderManager.SaveResult.NotSet).Count
            If Count > 0 Then
                displayString &= String.Format(Localisation.Properties.Resources.Import_Database_Result_Orders_UnknowError, Count) & vbNewLine
            End If

            ExceptionHandler.ShowInformation(displayString)
        End Using

    End Sub

    ''' <summary>
    ''' Imports one XML order and opens it. An order that already exists is not overwritten; the
    ''' user gets a message and nothing opens. Every error is shown as its raw message, and the
    ''' import folder is remembered only after a successful save.
    ''' </summary>
    Friend Sub ImportTaldetra()
        If Not (EnsureCurrentOrderIsClosed()) Then Exit Sub
        Dim ofd As New OpenFileDialog With {.InitialDirectory = Config.UserConfiguration.LastTaldetraImportPath,
                                        .Filter = Localisation.Properties.Resources.Import_FileFilter_XML,
                                        .Multiselect = False}
        If ofd.ShowDialog = DialogResult.OK AndAlso Not ofd.FileNames.Length = 0 Then
            Dim tmpOrderDs As DsAuftrag
            Try
                tmpOrderDs = TaldetraManager.ReadOrderFromTaldetraXml(ofd.FileName, True)
                If Not InfoManager.DbManager.OrderManager.CheckOrderExists(tmpOrderDs.AuftragsKopf(0).ID) Then
                    InfoManager.OrderManager.UpdateOrder(tmpOrderDs, Context.CurrentUser, False)
                Else
                    MessageBox.Show(Localisation.Properties.Resources.OrderAlreadyExists)
                    Exit Sub
                End If

                Config.UserConfiguration.LastTaldetraImportPath = IO.Path.GetDirectoryName(ofd.FileName)
                ' Loads the saved order through the current view before switching to the order
                ' head.
                CurrentView.LoadOrder(tmpOrderDs.AuftragsKopf(0).ID)
                SwitchToView(MainViewBase.View.OrderHead)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Zeigt den Wizard für den Excel-Import an.
    ''' </summary>
    ''' <param name="artikel">Die für den Import zu verwendenden Artiklstammdaten.</param>
    ''' <param name="kundenNr">Die Kundennummer zu der der Arbeitsmappe anzuzeigen ist.</param>
    ''' <param name="fileName">Optional: Der voll qualifizierte Pfad zu der zu importierenden Datei.</param>
    ''' <remarks>
    ''' Ist der Paramter <paramref name="fileName"/> bei Aufruf angegeben, so muss es eine Datei mit einem 
    ''' unterstützten Format geben, da sie sonst abgelehnt wird.
    ''' </remarks>
    Friend Sub ShowExcelImportWizard(ByVal artikel As DsArtikel, ByVal kundenNr As String, Optional ByVal fileName As String = Nothing)
        ' With a writeable order open, Yes imports into it after setting
        ' ErhalteAnlNrBeiDatenImport and saving it, No closes it and starts a new order, and
        ' Cancel stops. Without one the view closes whatever is open and a new order is started.
        ' Cancelling the wizard leaves the order as chosen here.
        Dim no As DsAuftrag = Nothing

        If Context.CurrentOrder IsNot Nothing AndAlso Context.IsCurrentOrderWriteable Then
            Select Case ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.UseCurrentOrderForImport,
  vbNewLine), Localisation.Properties.Resources.CloseOrder, MessageBoxButtons.YesNoCancel)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    'Eventuell bereits geöffneten Auftrag in Matrix verwenden, Kopfdaten aktualisieren
                    no = Context.CurrentOrder
                    no.Kopf.ErhalteAnlNrBeiDatenImport = True
                    InfoManager.OrderManager.UpdateOrder(Context.CurrentOrder, Context.CurrentUser)
                Case DialogResult.No
                    CurrentView.CloseCurrentOrder(False, True)
                    no = InfoManager.OrderManager.GetNewOrder()
            End Select
        Else
            CurrentView.CloseCurrentOrder(False, True)
            no = InfoManager.OrderManager.GetNewOrder()
        End If

        Dim wizardForm As New WizardForm
        wizardForm.Text = Localisation.Properties.Resources.ExcelImport
        wizardForm.Icon = My.Resources.ExcelImport
        With wizardForm
            ' The template list always starts with the "Keine" entry, followed by the templates
            ' from IoHelper.
            Dim validTemplates As New List(Of String)({"Keine"})
            validTemplates.AddRange(IoHelper.ExcelVorlagen)
            .ControlsCollection.Add(New Controls.ctlExcelImportWizard_01_CollectData(no,
                                                                                     artikel,
                                                                                     InfoManager,
                                                                                     kundenNr,
                                                                                     validTemplates,
                                                                                     fileName))

            .ControlsCollection.Add(New Controls.ctlExcelImportWizard_02_ImportProcess)
            .ControlsCollection.Add(New Controls.ctlExcelImportWizard_03_Finish)

            If .ShowDialog <> DialogResult.OK Then Exit Sub

        End With

        ' After the wizard the order is prepared as new, made current and shown; a security card
        ' question follows unless it is a reservation.
        InfoManager.OrderManager.PrepareNewOrder(no, Context.CurrentUser, Config.UserConfiguration)
        SetNewOrderAsCurrentOrder(no)
        SwitchToView(MainViewBase.View.OrderHead)

        If Context.CurrentOrder.Kopf.AuftragsArt <> AuftragsArt.Reserverung Then
            'Sika einlesen
            ReadInSecurityCard()
        End If
    End Sub

    ''' <summary>
    ''' The KWD wizard fills a new order, which is made current on OK; no security card question
    ''' follows.
    ''' </summary>
    Friend Sub ShowKwdImportWizard(ByVal artikel As DsArtikel, Optional ByVal filename As String = Nothing)
        If Not EnsureCurrentOrderIsClosed() Then Exit Sub

        Dim no As DsAuftrag = InfoManager.OrderManager.GetNewOrder

        Dim wizardForm As New WizardForm
        wizardForm.Text = Localisation.Properties.Resources.KWDImport
        wizardForm.Icon = My.Resources.M_Logo

        With wizardForm
            .ControlsCollection.Add(New Controls.ctlKwdImportWizard_01_CollectData(no, artikel, filename))
            .ControlsCollection.Add(New Controls.ctlKwdImportWizard_02_ImportProcess)
            .ControlsCollection.Add(New Controls.ctlKwdImportWizard_03_Finish)

            If .ShowDialog <> DialogResult.OK Then Exit Sub

        End With

        SetNewOrderAsCurrentOrder(no)
    End Sub

    ''' <summary>
    ''' Zeigt den Wizard für die Zylnderbestellung an
    ''' </summary>
    ''' <param name="artikel">Die für den Import zu verwendenden Artiklstammdaten.</param>
    ''' <param name="anlNr">Die Anlagennummer wenn offen.</param>
    ''' <param name="snr">Schliessungsnummer, falls angegeben soll direkt Schliesungsnummern angelegt werden.</param>
    ''' <param name="sika">Die Sicherungskarte (geben durch KartenLeser.GetSikaString()).</param>
    ''' <remarks></remarks>
    Friend Sub ShowZylExpressWizard(ByVal artikel As DsArtikel, ByVal anlNr As String, ByVal snr As String, ByVal sika As Sika,
                                    Optional nurSchl As Boolean = False)
        'Prüfen ob Auftrag geöffnet
        If Not EnsureCurrentOrderIsClosed() Then Exit Sub

        'Kopfdaten eingeben
        Dim newOrder As DsAuftrag = InfoManager.OrderManager.GetNewOrder

        ' The wizard fills a new order for cylinders, or keys only when nurSchl is True. A
        ' documentation-only result whose wizard context holds a lockchart with an installation is
        ' rebuilt as an extension of that lockchart. The order is then marked as wizard-based,
        ' made current and saved.
        Dim wizardForm As New WizardForm
        If nurSchl Then
            wizardForm.Text = Localisation.Properties.Resources.SchlExpress_Window_Title
            wizardForm.Icon = My.Resources.Key_PlusPlus
        Else
            wizardForm.Text = Localisation.Properties.Resources.ZylExpress_Window_Title
            wizardForm.Icon = My.Resources.ZylinderWizard
        End If
        With wizardForm
            .ControlsCollection.Add(New Controls.ctlZylExpressWizard_01_Sika(newOrder, artikel, anlNr, snr, sika, nurSchl))
            .ControlsCollection.Add(New Controls.ctlZylExpressWizard_02_Position)
            .ControlsCollection.Add(New Controls.ctlZylExpressWizard_03_Finish)

            If .ShowDialog <> DialogResult.OK Then Exit Sub
            If newOrder.Kopf.DocumentationOnlyBool Then
                Dim zec As Controls.ctlZylExpressWizard_01_Sika.ZylExpressContext = CType(.ControlsCollection(0).Context("ZylExpressContext"), Controls.ctlZylExpressWizard_01_Sika.ZylExpressContext)
                If zec IsNot Nothing AndAlso zec.SPL IsNot Nothing AndAlso zec.SPL.Anlage IsNot Nothing Then
                    newOrder = CreateNewErwFromWizard(newOrder, zec.SPL)
                End If

            End If

        End With
        newOrder.Kopf.Assistentenbasiert = True
        SetNewOrderAsCurrentOrder(newOrder)
        CurrentView.SaveCurrentOrder(True, True)

        ' Orders with a valid position whose mark ID is "F", or with special designations, open
        ' the order items view for further editing; all others offer to send right away.
        If newOrder.Positionen.Any(Function(p) DataAccessLayer.DataRowExtensions.IsValid(p) AndAlso Not p.IsAuftragskennzeichenIDNull AndAlso p.AuftragskennzeichenID = "F") Then
            SwitchToView(MainViewBase.View.OrderItems)
        ElseIf newOrder.Kopf.ContainsSobez Then
            SwitchToView(MainViewBase.View.OrderItems)
        Else
            If ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.SendOrder_Warning_1, Localisation.Properties.Resources.SendOrder_Title, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                SendOrders(newOrder.AuftragsKopf(0).ID)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The wizard fills cont.Order. On OK it is marked as wizard-based, made current, saved and
    ''' offered for sending.
    ''' </summary>
    Private Sub ShowCliqWizard(cont As Wizards.Cliq.CliqWizardContext)
        'Prüfen ob Auftrag geöffnet
        If Not EnsureCurrentOrderIsClosed() Then Exit Sub

        Dim wizardForm As New WizardForm
        wizardForm.Text = Localisation.Properties.Resources.CliqWizardContext_Window_Title
        wizardForm.Icon = My.Resources.AA_Matrix_Programmlogo
        With wizardForm
            .ControlsCollection.Add(New Wizards.Cliq.CliqWizard01CollectData(cont))
            .ControlsCollection.Add(New Wizards.Cliq.CliqWizard02Markings())
            .ControlsCollection.Add(New Wizards.Cliq.CliqWizard03Finish())

            If .ShowDialog <> DialogResult.OK Then Exit Sub
        End With
        cont.Order.Kopf.Assistentenbasiert = True
        SetNewOrderAsCurrentOrder(cont.Order)
        CurrentView.SaveCurrentOrder(True, True)
        If ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.SendOrder_Warning_1, Localisation.Properties.Resources.SendOrder_Title, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            SendOrders(cont.Order.AuftragsKopf(0).ID)
        End If
    End Sub

    ''' <summary>
    ''' Builds an extension of the lockchart spl and moves the wizard order's data into it. Every
    ''' header row of newOrder is written over the extension's first header, so with several rows
    ''' the last one wins. The extension keeps its own header ID and editor address, and its order
    ''' type becomes purchase order.
    ''' </summary>
    Private Shared Function CreateNewErwFromWizard(newOrder As DsAuftrag, spl As DsAuftrag) As DsAuftrag
        If newOrder Is Nothing Then Throw New ArgumentNullException("newOrder")
        If spl Is Nothing Then Throw New ArgumentNullException("spl")
        Dim erw As DsAuftrag = InfoManager.OrderManager.PasteAsNewLockingExtension2(PasteType.NewSctoSc, spl, Context.CurrentUser, Config.UserConfiguration)
        Dim kopfId As Guid = erw.Kopf.ID
        For Each k As DsAuftrag.AuftragsKopfRow In newOrder.AuftragsKopf

            ' Constraints are off while ItemArray carries the wizard header's ID and links, and
            ' back on once the ID is restored.
            erw.EnforceConstraints = False
            Dim vendorId As Guid? = erw.AuftragsKopf(0)?.BearbeiterAdressenID
            erw.AuftragsKopf(0).ItemArray = k.ItemArray
            If vendorId.HasValue Then erw.AuftragsKopf(0).BearbeiterAdressenID = vendorId.Value
            erw.AuftragsKopf(0).ID = kopfId
            erw.AuftragsKopf(0).AuftragsArt = AuftragsArt.Bestellung
            erw.EnforceConstraints = True
        Next
        ' Each position is copied into a new row under the extension header and linked to its
        ' first installation. A closure is relinked by its number in the extension; when no
        ' closure has that number, the row keeps what CopyTo gave it.
        For Each p As DsAuftrag.PositionenRow In newOrder.Positionen
            Dim newp As DsAuftrag.PositionenRow = erw.Positionen.AddNewPositionenRow(kopfId, "N")
            p.CopyTo(newp)
            newp.AnlagenKopfRow = erw.AnlagenKopf(0)
            If Not p.IsSchliessungenIDNull Then
                Dim snr As DsAuftrag.SchliessungenRow = erw.Schliessungen.FindBySchlNr(p.SchliessungenRow.SchliessungsNr)
                If snr IsNot Nothing Then newp.SchliessungenID = snr.ID
            End If
        Next
        For Each d As DsAuftrag.AuftragsDatenRow In newOrder.AuftragsDaten
            erw.Kopf.AuftragsDaten(d.Schluessel) = d.Wert
        Next

        ' Security card strings are copied under new IDs.
        For Each ss As DsAuftrag.SikaStringsRow In newOrder.SikaStrings
            erw.SikaStrings.AddSikaStringsRow(Guid.NewGuid, erw.AuftragsKopf(0), ss.SiKaString, Nothing, Nothing)
        Next

        Return erw
    End Function

    Friend Sub ShowNeuExpressWizard()
        'Prüfen ob Auftrag geöffnet
        If Not EnsureCurrentOrderIsClosed() Then Exit Sub
        'Kopfdaten eingeben
        Dim newOrder As DsAuftrag = InfoManager.OrderManager.GetNewOrder()

        ' The five-step wizard for a new installation runs in a larger window. On OK the order is
        ' marked as wizard-based, made current and saved, with no send question.
        Dim wizardForm As New WizardForm
        wizardForm.Text = Localisation.Properties.Resources.NeuExpress_Window_Title
        wizardForm.Icon = My.Resources.NeuWizzard
        wizardForm.Width = 1000
        wizardForm.Height = 850
        With wizardForm
            .ControlsCollection.Add(New Controls.Wizards.NEUExpressWizard.CtrlNeuAnlagenWizzard01(newOrder, CyriVikContext.Current.Articles))
            .ControlsCollection.Add(New Controls.Wizards.NEUExpressWizard.CtrlNeuAnlagenWizzard02)
            .ControlsCollection.Add(New Controls.Wizards.NEUExpressWizard.CtrlNeuAnlagenWizzard03)
            .ControlsCollection.Add(New Controls.Wizards.NEUExpressWizard.CtrlNeuAnlagenWizzard04)
            .ControlsCollection.Add(New Controls.Wizards.NEUExpressWizard.CtrlNeuAnlagenWizzard05)

            If .ShowDialog <> DialogResult.OK Then Exit Sub
        End With

        newOrder.AuftragsKopf(0).Assistentenbasiert = True
        SetNewOrderAsCurrentOrder(newOrder)
        CurrentView.SaveCurrentOrder(True, True)
    End Sub

#End Region

    ''' <summary>
    ''' Öffnet einen Auftrag
    ''' </summary>
    ''' <param name="auftragsId"></param>
    Friend Sub ShowOrderByID(ByVal auftragsId As Guid)
        'Evt. offenen Auftrag schließen
        If Not EnsureCurrentOrderIsClosed() Then Exit Sub

        ' Opens an order by ID after closing the current one. The context's lock flag is passed
        ' where SendOrders passes its success flag and is read right after; when it is False a
        ' read-only notice is shown.
        Dim uId As Guid = Guid.Empty

        Dim user As DsBenutzer.BenutzerRow = Context.CurrentUser
        If user IsNot Nothing Then
            uId = user.ID
        End If

        Context.CurrentOrder =
            InfoManager.OrderManager.GetOrderByAuftragsKopfId(uId,
                                                              auftragsId,
                                                              Guid.Empty, Guid.Empty,
                                                              CyriVikContext.Current.IsCurrentOrderLocked)

        SwitchToView(MainViewBase.View.OrderHead)

        If Not CyriVikContext.Current.IsCurrentOrderLocked Then
            CurrentView.SetNotificationText(Localisation.Properties.Resources.OrderOpenedReadOnly)
        End If

        ' A read-only lockchart has its lock released right after opening.
        If Context.CurrentOrder IsNot Nothing AndAlso Context.CurrentOrder.AuftragsKopf(0).IsReadOnlySpl Then
            InfoManager.OrderManager.UnlockOrder(Context.CurrentOrder.AuftragsKopf(0).ID)
        End If
    End Sub

    ''' <summary>
    ''' Asks only when a position filter is active; Yes resets it.
    ''' </summary>
    Friend Shared Sub WarnUserIfFilterIsActive(ByVal posView As PositionView)
        If posView IsNot Nothing AndAlso
            posView.Filter.IsFilterActive AndAlso
            ExceptionHandler.ShowQuestion($"{Localisation.Properties.Resources.FilterIsActive} {Localisation.Properties.Resources.DisableFilter}",
                                Application.ProductName) = DialogResult.Yes Then

            posView.ResetFilter()
        End If
    End Sub

    ''' <summary>
    ''' Adds the generic customer addresses (Cgen, Kgen), makes the order current and locked, and
    ''' shows the order head. IsCurrentOrderWriteable is left as it is.
    ''' </summary>
    Private Sub SetNewOrderAsCurrentOrder(ByVal newDs As DsAuftrag)
        'Daten der generischen Kunden zuweisen
        InfoManager.OrderManager.AddAddressToOrder(newDs, Context.CurrentUser, AddressType.Cgen)
        InfoManager.OrderManager.AddAddressToOrder(newDs, Context.CurrentUser, AddressType.Kgen)

        Context.IsCurrentOrderLocked = True
        Context.CurrentOrder = newDs

        SwitchToView(MainViewBase.View.OrderHead)
    End Sub

    ''' <summary>
    ''' Works only while the order head view is current, which is why callers switch to it first.
    ''' DoEvents lets the freshly switched view paint before the modal question.
    ''' </summary>
    Private Sub ReadInSecurityCard()
        Dim orderHead As MainView_OrderHead = TryCast(_currentView, MainView_OrderHead)
        If orderHead Is Nothing Then Exit Sub

        Application.DoEvents()

        If ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.Sika_QuestionReadIn,
                            "") = DialogResult.Yes Then
            orderHead.ctlInstallation.ReadSiKa()
        End If
    End Sub

    ''' <summary>
    ''' Any error from the card copy form is shown, not thrown.
    ''' </summary>
    Friend Shared Sub ShowSikaImportForm()
        Try
            Dim frmSikas As New FrmCopySikas
            frmSikas.ShowDialog()
        Catch ex As Exception
            ExceptionHandler.ShowError(ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Needs the saved-cards right. After a card is picked, an information shows the remaining
    ''' entries when 3 or fewer are left, then the next-step dialog runs with that card.
    ''' </summary>
    Friend Sub ShowStoredSikasForm()
        If Not ContextSecurityHelper.MayUseSavedSikas Then Exit Sub

        Dim frmSikas As New frmEntriesFromStoredSikas(String.Empty) With {.Mode = frmEntriesFromStoredSikas.Modes.LoadSelect}
        frmSikas.ShowDialog()

        If frmSikas.DialogResult <> DialogResult.OK Then Exit Sub

        If frmSikas.AnzahlEintraege <= 3 Then
            ExceptionHandler.ShowInformation(
                String.Format(Localisation.Properties.Resources.SikaImport_RemainingEntries,
                              frmSikas.AnzahlEintraege))
        End If

        ShowNextActionForm(frmSikas.Sicherungskarte)
    End Sub

    ''' <summary>
    ''' The next-steps dialog for a security card: without a card it is read from the card reader
    ''' first. The card's installation and its latest locking plan in the database decide what the
    ''' dialog offers; the chosen step then runs here.
    ''' </summary>
    Friend Sub ShowNextActionForm(ByVal sicherungskarte As Sika)
        If sicherungskarte Is Nothing Then
            sicherungskarte = New Sika(KartenLeser.GetSikaString())
            If Not sicherungskarte.SikaOk Then
                CurrentView.SetNotificationText(Localisation.Properties.Resources.SiKa_Error_ReadingCard)
                Exit Sub
            End If
        End If

        ' The dialog may swap the lockchart, so spl is read back from it, and lockingPlan is its
        ' first header or Nothing.
        Dim anlNr As String = sicherungskarte.AnlagenNummer
        Dim spl As DsAuftrag = InfoManager.OrderManager.GetLatestLockchart(anlNr)
        Dim action As frmNextAction.NextAction
        Using dlg As New frmNextAction(anlNr, spl, False, sicherungskarte)
            dlg.ShowDialog()
            action = dlg.Result
            spl = dlg.Spl
        End Using
        Dim lockingPlan As DsAuftrag.AuftragsKopfRow = If(spl IsNot Nothing AndAlso spl.AuftragsKopf.Any, spl.AuftragsKopf(0), Nothing)

        ' Each choice runs the matching workflow. Extensions and documentation orders go through
        ' the EventSelector overload, so their errors, including a missing lockchart, are shown
        ' instead of thrown. Order parts need a lockchart and do nothing without one.
        Select Case action
            Case frmNextAction.NextAction.Spl
                If lockingPlan Is Nothing Then
                    SendRequestForLockingPlan(anlNr, sicherungskarte)
                Else
                    ShowOrderByID(lockingPlan.ID)
                End If
            Case frmNextAction.NextAction.ReorderKeys
                ShowZylExpressWizard(Context.Articles, anlNr, Nothing, sicherungskarte, True)
            Case frmNextAction.NextAction.ReorderCyl
                ShowZylExpressWizard(Context.Articles, anlNr, Nothing, sicherungskarte)
            Case frmNextAction.NextAction.CreateExtension
                EventSelector(Me, New NewLockingExtensionEventArgs(NewLockingExtensionEventArgs.Method.NewLockingExtension, lockingPlan) With {.Sicherungskarte = sicherungskarte})
            Case frmNextAction.NextAction.CreateDocuOnlyOrder
                EventSelector(Me, New NewLockingExtensionEventArgs(NewLockingExtensionEventArgs.Method.CreateDocuOnly, lockingPlan) With {.Sicherungskarte = sicherungskarte})
            Case frmNextAction.NextAction.ShowLastOrders
                SwitchToView(MainViewBase.View.Orders)
                ' Shows the Orders list filtered by the card's installation number.
                CType(GetView(MainViewBase.View.Orders), MainView_Orders).SetOrderFilter(New OrderFilter(anlNr, OrderFilter.SearchContextItem.AnlagenNr, Nothing, True))
            Case frmNextAction.NextAction.SaveSika
                Dim count As Integer = InfoManager.OrderManager.SaveNewSikaString(sicherungskarte)
                ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.SikaImport_XentriesSaved, count.ToString) & vbNewLine & sicherungskarte.SikaString, "")
            Case frmNextAction.NextAction.SendSika
                SendSecurityCard(sicherungskarte)
            Case frmNextAction.NextAction.OrderParts
                If spl IsNot Nothing Then NewOrderECliq2CliqGo(spl)
            Case frmNextAction.NextAction.CliqCloneWizard
                ShowCliqWizard(New Wizards.Cliq.CliqWizardContext With {.SuggestedAnlNr = anlNr, .Sika = sicherungskarte, .OrderType = AuftragsArt.Zusatzbestellung})
            Case frmNextAction.NextAction.CliqReturnAnnouncementWizard
                ShowCliqWizard(New Wizards.Cliq.CliqWizardContext With {.SuggestedAnlNr = anlNr, .Sika = sicherungskarte, .OrderType = AuftragsArt.Nacharbeit})
        End Select
    End Sub

    ''' <summary>
    ''' After each save of the open order, writes an .im2 copy as "&lt;backup folder&gt;\&lt;order
    ''' id&gt;.im2", for example "C:\B" gives "C:\B\&lt;id&gt;.im2". It stops silently when backup
    ''' is off or the folder is empty or missing, and swallows every error so the save itself is not
    ''' affected.
    ''' </summary>
    Private Shared Sub OnAfterSaveCurrentOrder(sender As Object, e As EventArgs)
        Try
            If Not Config.UserConfiguration.AutoBackup Then Exit Sub
            If String.IsNullOrEmpty(Config.UserConfiguration.AutoBackupPath) Then Exit Sub
            If Not Directory.Exists(Config.UserConfiguration.AutoBackupPath) Then Exit Sub

            IMDConvert.ExportImd(Context.CurrentOrder, String.Format("{0}\{1}.im2",
                                   Config.UserConfiguration.AutoBackupPath, Context.CurrentAuftragsId))
        Catch ex As Exception

        End Try
    End Sub

#Region "Strings"

    ''' <summary>
    ''' Each call opens another non-modal list window.
    ''' </summary>
    Friend Shared Sub ShowArtcleShortCuts()
        Dim frmShortCutList As New frmShortCutList
        frmShortCutList.Show()
    End Sub

#End Region
    ''' <summary>
    ''' Writes the mass determination of one order as a CIP file into pfad and returns an empty
    ''' string on success or the reason as text. A missing folder, more than one installation
    ''' header, or an unknown or lockchart-request order type return their localized messages
    ''' without writing anything.
    ''' </summary>
    Public Shared Function ExportMassDeterminationAsCip(ByVal order As DsAuftrag, ByVal dsArtikel As DsArtikel, ByVal positionView As DataView, ByVal pfad As String) As String
        If Not IO.Directory.Exists(pfad) Then Return Localisation.Properties.Resources.XMLExportFailed_DirectoryNotFound
        If order.AnlagenKopf.Rows.Count > 1 Then Return Localisation.Properties.Resources.CIPExportFailed_MultiSystemHeader
        If String.IsNullOrEmpty(pfad) Then pfad = Config.UserConfiguration.CipExportPath
        '<------------------------- FÜLLEN DER DS ZUM EXPORT --------------------------------------------------------->
        If IsNothing(dsArtikel) Then dsArtikel = Context.Articles
        Dim oKopf As DsAuftrag.AuftragsKopfRow = order.AuftragsKopf(0)
        If oKopf.AuftragsArt = AuftragsArt.UnbekannterAuftrag OrElse oKopf.AuftragsArt = AuftragsArt.LockingPlan Then Return Localisation.Properties.Resources.CIPExportFailed_NoLockingPlansOrRequests
        ' The export dataset is built from the given position view, and its first header supplies
        ' the HBN for the file.
        Dim ds As dsMassenExport = InfoManager.OrderManager.FillDSforXmlExport(order, dsArtikel, positionView)
        Dim ktr As dsMassenExport.AuftragskopfRow = ds.Auftragskopf(0)

        Dim citype As CipExport.CIPType = CipExport.CIPType.Neu
        CipExport.MakeCiPFile(order, ktr.HBN, New IO.DirectoryInfo(pfad), Context.CurrentUser, ds, citype, True)
        Return String.Empty
    End Function


    ''' <summary>
    ''' A check raised from a background thread is refused without asking. On the UI thread, OK
    ''' accepts the certificate; Ignore displays it and then asks again with the same arguments;
    ''' anything else refuses.
    ''' </summary>
    Private Shared Sub OnConfirmCertificate(ByVal sender As Object, ByVal e As ShowCertEventArgs)
        If e.IsBackgroundThread Then
            e.Cancel = True
            Return
        End If
        Dim ds As DialogResult = ExceptionHandler.ShowCertificateQuestion($"{Localisation.Properties.Resources.WebService_UnknownError}{Environment.NewLine}{Localisation.Properties.Resources.WebService_ServerCertificateRejected_Continue}",
                            Localisation.Properties.Resources.DialogTitle_InvalidCertificate)
        Select Case ds
            Case DialogResult.OK
                e.Cancel = False
            Case DialogResult.Ignore
                System.Security.Cryptography.X509Certificates.X509Certificate2UI.DisplayCertificate(New System.Security.Cryptography.X509Certificates.X509Certificate2(e.Certificate.GetRawCertData))
                OnConfirmCertificate(Nothing, e)
            Case Else
                e.Cancel = True
        End Select
    End Sub


    ''' <summary>
    ''' Starts a background check when the time since the last check exceeds the configured
    ''' frequency; for example a check three days ago with a one-day frequency starts one.
    ''' </summary>
    Friend Sub CheckForCatalogUpdates()
        If DateTime.Now - CyriVikConfig.Current.UserConfiguration.CatalogUpdateLastCheck > FrequncyHelper.GetTimespan(CyriVikConfig.Current.UserConfiguration.CatalogUpdateFrequency) Then
            Dim trd As New Threading.Thread(AddressOf CheckForCatalogUpdatesAsync)
            trd.Start()
        End If
    End Sub

    ''' <summary>
    ''' An unrestricted or zero license is shown only when showWhenUnrestricted is True. Every other
    ''' license is always shown, with the restriction hint and the help keyword.
    ''' </summary>
    Friend Shared Sub CheckAuthentication(showWhenUnrestricted As Boolean)
        Dim authInfo As String = $"{String.Format(Localisation.Properties.Resources.Hint_CurrentAuthenticationState, EnumHelper.GetLocalizdText(Of Lizenztyp)(Context.CurrentUser.FilialenRow.FirmierungenRow.BestaetigteRolleEnum))}"
        Dim authCode As Lizenztyp = Context.CurrentUser.FilialenRow.FirmierungenRow.BestaetigteRolleEnum
        If LizenztypEnum.LizenzUnrestricted(authCode) OrElse authCode = 0 Then
            'Volle Authentifizierung oder unbekannt: nur anzeigen, wenn Source sich geändert hat.
            If showWhenUnrestricted Then
                ExceptionHandler.ShowInformation(authInfo)
            End If
        Else
            'Authentifizierung ist eingeschränkt oder keine -> Kurzanzeige im Programm und Link zur Hilfe
            ExceptionHandler.ShowInformation($"{authInfo}{vbNewLine}{Localisation.Properties.Resources.Hint_AuthenticationRestricted}", "",
                                              Nothing, MessageBoxButtons.OK,
                                              Localisation.Properties.Resources.Help_Keyword_AuthenticationRestricted)
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. A newer catalog is downloaded and loaded into the current item
    ''' catalog, errors are only logged, and the check time is stored in every case, so a failed
    ''' check waits for the next interval.
    ''' </summary>
    Private Sub CheckForCatalogUpdatesAsync()
        Try
            Dim catMan = New Install.TaldetraCatalogManager(CyriVikContext.Current.CurrentUser, CyriVikPath.TaldetraCatalogDirectory)
            If catMan.CheckCatalogUpdate Then
                catMan.DownloadCatalogFiles()
                catMan.RefreshCatalogFiles(InformationManager.Taldetra.Catalog.ItemCatalog.Current,
                                         ApplicationContext.CyriVikContext.Current.CurrentLanguage)
            End If
        Catch ex As Exception
            If Log.IsErrorEnabled Then Log.Error(ex.Message, ex)
        End Try
        CyriVikConfig.Current.UserConfiguration.CatalogUpdateLastCheck = DateTime.Now
    End Sub

    ''' <summary>
    ''' Loads the order with all tables before creating the file.
    ''' </summary>
    Public Sub CreateSilcaDatFile(auftragsId As Guid)
        Dim docuOnly As DsAuftrag = InfoManager.OrderManager.GetOrder(DbOrderManager.TableLoad.AllTables, auftragsId)
        CreateSilcaDatFile(docuOnly)
    End Sub

    ''' <summary>
    ''' Creates .dat files for a documentation-only order that has keys. Technical values are added
    ''' to a copy, so the order passed in is not changed by that step. When the copy has more than
    ''' one distinct profile value the user may split the output into one file per profile, chosen
    ''' by folder; otherwise a single file is saved.
    ''' </summary>
    Public Sub CreateSilcaDatFile(order As DsAuftrag)
        If Not order.Kopf.DocumentationOnlyBool Then
            Throw New UserInformationException(Localisation.Properties.Resources.Drucken_Error_NotDocuOnly)
        End If
        If order.Kopf.CustomerStatus = TableValues.KundenAuftragsStatus.Produktionsdokumente Then
            If ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.Drucken_Error_ProductionPapersAlreadyPrinted) = DialogResult.No Then
                Exit Sub
            End If
        End If
        If Not order.Kopf.ContainsKeys Then
            ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Info_Silca_NoKeys)
            Exit Sub
        End If

        ' Only the copy receives the technical values; the original gets only the status change at
        ' the end.
        Dim copy As DsAuftrag = CType(order.Copy(), DsAuftrag)
        InfoManager.OrderManager.AddTechValsToOrder(copy)
        Try
            Dim bittings As List(Of String) = (From tw In copy.TechnischenWerte.Profil Select tw.Wert).Distinct.ToList
            Dim splitFiles As Boolean = False
            If bittings.Count > 1 Then
                splitFiles = ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.Question_Silca_SplitProfiles_Message,
                                                           Localisation.Properties.Resources.Question_Silca_SplitProfiles_Caption) = DialogResult.Yes
            End If


            Dim dir As String = Config.UserConfiguration.LastSilcaExportDir
            If dir = String.Empty Then dir = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            Dim names As Dictionary(Of String, IO.FileInfo) = Silca.SilcaFileUtilities.GetFileNameProposals(copy, New IO.DirectoryInfo(dir), splitFiles)
            If splitFiles Then
                Dim fbd As New FolderBrowserDialog With {.SelectedPath = Config.UserConfiguration.LastSilcaExportDir,
                                                         .RootFolder = Environment.SpecialFolder.Desktop}
                If fbd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
                Config.UserConfiguration.LastSilcaExportDir = fbd.SelectedPath
                names = Silca.SilcaFileUtilities.GetFileNameProposals(copy, New IO.DirectoryInfo(fbd.SelectedPath), splitFiles)
                Silca.SilcaFileUtilities.Export(copy, names)
            Else
                ' The save dialog is preset with the name proposed for the unsplit file.
                Dim sfd As New SaveFileDialog With {.InitialDirectory = dir, .FileName = names(String.Empty).Name, .AddExtension = True, .OverwritePrompt = True, .DefaultExt = ".dat", .Filter = Localisation.Properties.Resources.Import_FileFilter_DAT}
                If sfd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
                Dim fi As New IO.FileInfo(sfd.FileName)
                Config.UserConfiguration.LastSilcaExportDir = fi.DirectoryName
                Silca.SilcaFileUtilities.Export(copy, fi)
            End If


            CurrentView.SetNotificationText(Localisation.Properties.Resources.Info_Silca_FileCreated)

        Catch ex As Exception
            ExceptionHandler.ShowError(ex.Message, ex)
            Exit Sub
        End Try



        ' Reached only after a successful export. Cancelled dialogs and errors exit earlier, so
        ' only a written file marks the order as having production documents, and that status is
        ' saved.
        order.Kopf.CustomerStatus = TableValues.KundenAuftragsStatus.Produktionsdokumente
        InfoManager.OrderManager.UpdateOrder(order, CyriVikContext.Current.CurrentUser)

    End Sub

    ''' <summary>
    ''' Sends one request to the configured website URI and closes the response. Any exception shows
    ''' the connection error and gives False.
    ''' </summary>
    Public Shared Function CheckWebConnection() As Boolean
        Dim uri As New UriBuilder(frmMain.WebsiteScheme, My.Settings.WebsiteMatrix)
        Dim webRequest As System.Net.WebRequest = System.Net.WebRequest.Create(uri.Uri)
        Try
            webRequest.GetResponse.Close()
            Return True
        Catch ex As Exception
            ExceptionHandler.ShowError(Localisation.Properties.Resources.WebConnectionFailed, ex)
            Return False
        End Try
    End Function

End Class
