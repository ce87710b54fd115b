' Provides the shared base for the main window's views, keyed by the View enum. It gives them
' access to the open order through the application context and lets them load, save, close and
' print orders, including the user prompts these need. Views reach their siblings through
' ParentCollection and report to the hosting form through the events, NewOrderDelegate and
' ParentFormMethodInvoker. Subclasses override ViewType, DruckAnsicht and the
' Load/Activate/Deactivate hooks. Under Mono the load step also adjusts layout and grid parsing
' for that runtime.
Imports PRIDARIX.CyriVik
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.Events
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Printing.PrintManager
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.ApplicationContext

Public Class MainViewBase
    Inherits CyriVikControlBase

#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Declaration"
#Region "Enumerations"

    ''' <summary>
    ''' Values without an initializer count up from the one before, so Orders through OrderTracking
    ''' are 0 to 7, SealingView is 8 and Assembly is 9. The aliases below reuse those values, so a
    ''' dictionary keyed by View treats Position, Positions and OrderItems as one key, and ToString
    ''' on an aliased value may give any of the names sharing it.
    ''' </summary>
    Public Enum View
        Orders = 0
        OrderHead
        OrderItems
        Functions
        Closures
        MassDetermination
        Summary
        OrderTracking
        ' Views the check dialog (008) names, which no view shows yet.
        SealingView
        Assembly
        ' The names the summary, closures and mass determination views switch by: the positions and their summary.
        Position = OrderItems
        Positions = OrderItems
        PositionSummary = Summary
        ' The names the main window (008) switches by: the orders list (also with no order open), the head,
        ' the functions, closures and tracking views, and the View menu's items.
        OrderOverview = Orders
        NewOrder = Orders
        Order = OrderHead
        OrderFunctions = Functions
        Locks = Closures
        Tracking = OrderTracking
        ViewOrders = Orders
        ViewOrderHead = OrderHead
        ViewOrderItems = OrderItems
        ViewFunctions = Functions
        ViewClosures = Closures
        ViewMassDetermination = MassDetermination
        ViewSummary = Summary
        ViewOrderTracking = OrderTracking
    End Enum

#End Region

    ''' <summary>
    ''' Set from outside, and shared by all views of one window, so each view can reach the others
    ''' by kind. While it is Nothing, GetView returns Nothing.
    ''' </summary>
    Public ParentCollection As Dictionary(Of View, MainViewBase) = Nothing

    ''' <summary>
    ''' Status-bar label the view writes into. DeactivateControl and ShowStatusBarText dereference
    ''' it, so it must be assigned before either runs.
    ''' </summary>
    Public Property ToolStripLabel As System.Windows.Forms.ToolStripStatusLabel

#Region "Methods"
    ''' <summary>
    ''' Uses the function's implicit return variable as the TryGetValue out argument, so a View with
    ''' no registered view yields Nothing instead of throwing.
    ''' </summary>
    Public Function GetView(ByVal view As View) As MainViewBase
        If ParentCollection Is Nothing Then
            Return Nothing
        End If

        GetView = Nothing
        ParentCollection.TryGetValue(view, GetView)
    End Function

    ''' <summary>
    ''' Mono (6.8) lays out a ToolStripTextBox with no width, whatever size it is given, so the views'
    ''' search boxes could not be seen; there its text box keeps the width the view's resources give
    ''' (the default 100 without one). .NET is left as it is.
    ''' Mono also gives a view that the main window adds at its panel's size no scroll bars until
    ''' it is resized (the order head's lower part could not be reached), so it is laid out once.
    ''' Its grids' CellParsing handlers run for a committed edit there too (MonoCellParsing).
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The Mono.Runtime type exists only under Mono, so this check separates the two runtimes.
        ' The fixes run before MyBase.OnLoad, so Load subscribers already see the adjusted layout.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            KeepToolStripTextBoxWidths(Me, New System.ComponentModel.ComponentResourceManager(Me.GetType()))
            PerformLayout()
            MonoCellParsing.Attach(Me)
        End If
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Walks the whole control tree recursively, including the children of the tool strips
    ''' themselves. Each text box gets a minimum width from its "&lt;name&gt;.Size" resource. A
    ''' height of 0 leaves the height unconstrained. If the resource is missing or not a Size, 100
    ''' is used.
    ''' </summary>
    Friend Shared Sub KeepToolStripTextBoxWidths(ByVal parent As Control, ByVal resources As System.ComponentModel.ComponentResourceManager)
        For Each child As Control In parent.Controls
            If TypeOf child Is ToolStrip Then
                For Each box As ToolStripTextBox In CType(child, ToolStrip).Items.OfType(Of ToolStripTextBox)()
                    Dim size As Object = resources.GetObject(box.Name & ".Size")
                    box.TextBox.MinimumSize = New Size(If(TypeOf size Is Size, CType(size, Size).Width, 100), 0)
                Next
            End If
            KeepToolStripTextBoxWidths(child, resources)
        Next
    End Sub

#Region "Events"
    Public Event MethodInvoked(ByVal sender As Object, ByVal args As ParentFormMethodInvokerEventArgs)
    Public Event MethodInvokedNewLockingExtension(ByVal sender As Object, ByVal args As NewLockingExtensionEventArgs)
    Public Event MethodInvokedPrintOrder(ByVal sender As Object, ByVal args As PrintOrderEventArgs)

    ''' <summary>
    ''' Visual Basic only lets the declaring class raise an event, so these protected helpers are
    ''' how subclasses raise MethodInvoked and its siblings.
    ''' </summary>
    Protected Sub OnMethodInvoked(ByVal sender As Object, ByVal args As ParentFormMethodInvokerEventArgs)
        RaiseEvent MethodInvoked(sender, args)
    End Sub
    Protected Sub OnMethodInvokedNewLockingExtension(ByVal sender As Object, ByVal args As NewLockingExtensionEventArgs)
        RaiseEvent MethodInvokedNewLockingExtension(sender, args)
    End Sub
    Protected Sub OnMethodInvokedPrintOrder(ByVal sender As Object, ByVal args As PrintOrderEventArgs)
        RaiseEvent MethodInvokedPrintOrder(sender, args)
    End Sub

#End Region

#Region "Definition der Events usw. zum Neuen Element"
    Public Delegate Sub NewOrderFromDeliveryItemsDelegate(ByVal order As DsAuftrag, ByVal deliveryItems As SortedList(Of Guid, DsAuftrag.PositionenRow), ByVal targetToPaste As PasteTarget, ByVal howToPaste As PasteType)
    ''' <summary>
    ''' Public field assigned by the host. It stays Nothing until then, so callers must check it
    ''' before invoking.
    ''' </summary>
    Public NewOrderDelegate As NewOrderFromDeliveryItemsDelegate
#End Region

#Region " ParentFormMethodInvoker"
    ''' <summary>
    ''' Plain delegate field instead of an event; OnParentFormMethodInvoker invokes it with this
    ''' view as sender.
    ''' </summary>
    Public ParentFormMethodInvoker As EventHandler
#End Region


#End Region

#End Region

#Region "Properties"

#Region "Abstract Properties"
    ''' <summary>
    ''' Every concrete view must override this; reading it on the base throws
    ''' NotImplementedException.
    ''' </summary>
    Public Overridable ReadOnly Property ViewType() As View
        Get
            Throw New NotImplementedException("Please override ViewType-Property in the cubclass.")
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Same contract as ViewType: it throws unless a subclass supplies the print tasks for this
    ''' view.
    ''' </summary>
    Public Overridable ReadOnly Property DruckAnsicht() As PrintTasks
        Get
            Throw New NotImplementedException("Please override DruckAnsicht-Property in the subclass.")
        End Get
    End Property

#Region "Interface Control"
    ''' <summary>
    ''' Defaults to caching the view; subclasses return another strategy to change that.
    ''' </summary>
    Public Overridable ReadOnly Property CacheStrategy() As CacheStrategy
        Get
            Return Global.PRIDARIX.CyriVik.Controls.CacheStrategy.CacheAll
        End Get
    End Property

    ''' <summary>
    ''' Nothing by default; views that bring their own tool strip or menus override these three
    ''' properties.
    ''' </summary>
    Public Overridable ReadOnly Property ViewToolStrip() As System.Windows.Forms.ToolStrip
        Get
            Return Nothing
        End Get
    End Property

    Public Overridable ReadOnly Property EditMenu() As System.Windows.Forms.ToolStripDropDown
        Get
            Return Nothing
        End Get
    End Property

    Public Overridable ReadOnly Property ViewMenu() As System.Windows.Forms.ToolStripDropDown
        Get
            Return Nothing
        End Get
    End Property


#End Region

#Region "Standard Properties"
    ''' <summary>
    ''' Clones the given style so the shared grid style is not changed. The clone gets orange/white
    ''' colours, with orange-red when selected, to mark the active row.
    ''' </summary>
    Protected Function CalculateActiveRowCellStyle(ByVal currentStyle As DataGridViewCellStyle) As DataGridViewCellStyle
        CalculateActiveRowCellStyle = currentStyle.Clone()
        CalculateActiveRowCellStyle.BackColor = Color.Orange
        CalculateActiveRowCellStyle.ForeColor = Color.White
        CalculateActiveRowCellStyle.SelectionBackColor = Color.OrangeRed
    End Function

    ''' <summary>
    ''' Takes the first head row of the order in the context, or Nothing when no order is open.
    ''' CurrentAuftragsId wraps its ID as a nullable Guid.
    ''' </summary>
    Protected ReadOnly Property CurrentAuftrag() As DsAuftrag.AuftragsKopfRow
        Get
            If CyriVikContext.CurrentOrder Is Nothing Then
                Return Nothing
            Else
                Return CyriVikContext.CurrentOrder.AuftragsKopf(0)
            End If
        End Get
    End Property
    Protected ReadOnly Property CurrentAuftragsId() As Guid?
        Get
            If CurrentAuftrag IsNot Nothing Then
                Return CurrentAuftrag.ID
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Index 0 in the parent's collection is the front of the z-order. The view counts as active
    ''' only when it is in front of its siblings. Passing False makes GetChildIndex return -1
    ''' instead of throwing, so a view without a parent or not in that collection is inactive.
    ''' </summary>
    Public ReadOnly Property IsActive() As Boolean
        Get
            Dim p As Control = Me.Parent
            If p IsNot Nothing Then
                If p.Controls.GetChildIndex(Me, False) = 0 Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property

    Protected Overridable ReadOnly Property StatusBarText() As String
        Get
            Return String.Empty
        End Get
    End Property
#End Region


#End Region

#Region "Functions"

    ''' <summary>
    ''' The PrincipalPermission attribute demands the "checkout" role from the current principal;
    ''' without it the call fails with a security exception before the body runs.
    ''' </summary>
    <Security.Permissions.PrincipalPermission(Security.Permissions.SecurityAction.Demand, Role:="checkout")> _
    Public Overridable Function LoadOrder(ByVal id As Guid) As FunctionResult
        ' Asking for the order that is already open returns Executed at once, so nothing is saved,
        ' unlocked or reloaded.
        If CyriVikContext.CurrentAuftragsId.HasValue AndAlso CyriVikContext.CurrentAuftragsId.Value = id Then
            Return FunctionResult.Executed
        End If
        ' Stays Guid.Empty when no user is logged in; that value is then passed to the order
        ' manager as the user.
        Dim currentBenid As Guid
        If CyriVikContext.CurrentUser IsNot Nothing Then
            currentBenid = CyriVikContext.CurrentUser.ID
        End If

        Dim closeOrderResult As FunctionResult = FunctionResult.Executed
        If CyriVikContext.CurrentOrder IsNot Nothing Then
            ' allowCancel is True, so the user can cancel the save prompt. PartlyExecuted then
            ' comes back here and is returned unchanged, and the old order stays open.
            closeOrderResult = CloseCurrentOrder(True)
        End If

        If closeOrderResult = FunctionResult.Executed Then
            CyriVikContext.CurrentOrder = InfoManager.OrderManager.GetOrderByAuftragsKopfId(currentBenid, id, , , CyriVikContext.IsCurrentOrderLocked)
            ' After loading, the context's lock flag tells whether this user holds the lock. If
            ' not, the order counts as read-only and the user is told so.
            If CyriVikContext.IsCurrentOrderLocked = False Then
                SetNotificationText(Localisation.Properties.Resources.OrderOpenedReadOnly)
            End If
            Return FunctionResult.Executed
        Else
            Return closeOrderResult
        End If

    End Function

    ''' <summary>
    ''' Schließt den aktuell Offenen Auftrag
    ''' </summary>
    ''' <param name="allowCancel">Details siehe <see cref="SaveCurrentOrder">SaveCurrentOrder</see></param>
    ''' <returns>See remarks for more details about return values</returns>
    ''' <remarks>
    ''' <code>FunctionResult.Executed</code> wenn der Auftrag ohne Fehler geschlossen werden konnte.
    ''' <para><code>FunctionResult.PartlyExecuted</code> wird Zurückgegen aufgrund der 
    ''' <see cref="FunctionResult">Rückgabewerte</see> von <see cref="SaveCurrentOrder">SaveCurrentOrder</see>
    ''' </para>
    ''' </remarks>
    Public Overridable Function CloseCurrentOrder(ByVal allowCancel As Boolean, Optional ByVal save As Boolean = True) As FunctionResult

        If CyriVikContext.CurrentOrder Is Nothing Then
            Return FunctionResult.Executed
        End If

        Dim saveResult As FunctionResult
        ' No save prompt when the caller passes save:=False or the open order is not writeable;
        ' either case counts as a successful save for the rest of the close.
        If save = False OrElse CyriVikContext.IsCurrentOrderWriteable = False Then
            saveResult = FunctionResult.Executed
        Else
            saveResult = SaveCurrentOrder(False, allowCancel)
        End If

        ' The position filter is reset whatever the save result, so it is cleared even when the
        ' close is cancelled.
        If CyriVikContext.CurrentPositionView IsNot Nothing AndAlso CyriVikContext.CurrentPositionView.Filter.IsFilterActive Then
            CyriVikContext.CurrentPositionView.ResetFilter()
        End If

        ' If SaveCurrentOrder answered No for a new order, it already disposed the order, so
        ' CurrentAuftrag is Nothing here. The result is then passed on as Executed without a
        ' second dispose.
        If saveResult = FunctionResult.Executed AndAlso CurrentAuftrag IsNot Nothing Then
            If CyriVikContext.IsCurrentOrderLocked Then
                'Aufheben der Auftragssperrung!
                If Not InfoManager.OrderManager.UnlockOrder(CurrentAuftragsId.Value) Then
                    If Log.IsErrorEnabled Then
                        Dim ben = CyriVikContext.CurrentUser
                        Dim benid = String.Empty
                        If ben IsNot Nothing Then
                            benid = ben.AnmeldeName & " (" & ben.ID.ToString & ")"
                        End If
                        Log.Error("Couldn't unlock order " & CurrentAuftragsId.Value.ToString & " (Tried for user: " & benid & ")")
                    End If
                End If
            End If
            CyriVikContext.CurrentOrder.Dispose()
            CyriVikContext.CurrentOrder = Nothing
            Return FunctionResult.Executed
        Else
            Return saveResult
        End If

    End Function

    Public Overridable Function SaveCurrentOrder(ByVal force As Boolean, ByVal allowCancel As Boolean) As FunctionResult
        ' A user who may not save gets Executed, as if there were nothing to save, so closing goes
        ' ahead and unsaved changes are dropped.
        If ContextSecurityHelper.MaySave() = False Then
            Return FunctionResult.Executed
        End If

        ' The begin-saving notification fires before the change check, so listeners can push
        ' pending edits into the dataset before HasChanges is read.
        CyriVikContext.OnBeginSavingCurrentOrder()

        If CyriVikContext.CurrentOrder Is Nothing OrElse _
            CyriVikContext.CurrentOrder.HasChanges = False Then
            Return FunctionResult.Executed
        End If
        ' Read before saving, so the order list is refreshed afterwards only for an order that was
        ' still new when the save began.
        Dim orderIsNew As Boolean = CyriVikContext.CurrentAuftragsKopfRow IsNot Nothing _
        AndAlso CyriVikContext.CurrentAuftragsKopfRow.RowState = DataRowState.Added

        ' force skips the question and saves at once. Otherwise Yes falls through to the save, and
        ' allowCancel decides whether a Cancel button is offered.
        If force = False Then
            Dim ret As DialogResult
            If allowCancel Then
                ret = Common.ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.SaveDialogText, Localisation.Properties.Resources.SaveDialogTitle, MessageBoxButtons.YesNoCancel, Nothing, "")
            Else
                ret = Common.ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.SaveDialogText, Localisation.Properties.Resources.SaveDialogTitle, MessageBoxButtons.YesNo, Nothing, "")
            End If
            Select Case ret
                Case Windows.Forms.DialogResult.No
                    ' No on a new order discards it completely. No on an existing order keeps its
                    ' unsaved changes in memory but still reports Executed.
                    If orderIsNew Then
                        CyriVikContext.OnBeginClosingCurrentOrder()
                        CyriVikContext.CurrentOrder.Dispose()
                        CyriVikContext.CurrentOrder = Nothing
                    End If
                    Return FunctionResult.Executed
                Case Windows.Forms.DialogResult.Cancel
                    ' Cancel is the only answer that yields PartlyExecuted, which callers treat as
                    ' "stop, keep the order open".
                    Return FunctionResult.PartlyExecuted
            End Select
        End If

        Try

            ' Order of the steps: the before-save hook, then the write for the current user, then
            ' the after-save hook. An exception in any of them skips the later steps and ends in
            ' the error dialog.
            CyriVikContext.OnBeforSaveCurrentOrder()
            InfoManager.OrderManager.UpdateOrder(CyriVikContext.CurrentOrder, CyriVikContext.CurrentUser, True)
            CyriVikContext.OnAfterSaveCurrentOrder()

            If orderIsNew Then
                CyriVikContext.OnOrderListRefresh()
            End If

            Return FunctionResult.Executed
        Catch ex As Exception
            Common.ExceptionHandler.ShowError(Localisation.Properties.Resources.SaveDataUnknownError, ex)
            If Log.IsErrorEnabled Then Log.Error("An error occurred, the order could not be saved.", ex)
        End Try
    End Function

#Region "Druckfunktionen"

    ''' <summary>
    ''' Each order is loaded without taking a lock, and the exceptions are caught per order, so one
    ''' failing order does not stop the others. Argument errors appear as a two-second notification,
    ''' user information as a message box, and anything else as an error dialog.
    ''' </summary>
    Public Sub PrintOrders(ByVal printView As PrintTasks, ByVal printAction As PrintActions, ByVal orderIds As IEnumerable(Of Guid))
        For Each orderId As Guid In orderIds
            Try
                PrintOrder(printView, printAction, InfoManager.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(orderId))
            Catch aex As ArgumentOutOfRangeException
                SetNotificationText(aex.Message, 2000, True)
            Catch uiex As UserInformationException
                Common.ExceptionHandler.ShowInformation(uiex.Message, String.Empty, Nothing, MessageBoxButtons.OK, "")
            Catch ex As Exception
                Common.ExceptionHandler.ShowError(ex.Message, ex)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Prints the order held in the context, without reloading it, and reports failures in the same
    ''' three ways as PrintOrders.
    ''' </summary>
    Public Sub PrintOrderCurrentOrder(ByVal printView As PrintTasks, ByVal printAction As PrintActions)
        Try
            PrintOrder(printView, printAction, CyriVik.ApplicationContext.CyriVikContext.Current.CurrentOrder)
        Catch aex As ArgumentOutOfRangeException
            SetNotificationText(aex.Message, 2000, True)
        Catch uiex As UserInformationException
            Common.ExceptionHandler.ShowInformation(uiex.Message, String.Empty, Nothing, MessageBoxButtons.OK, "")
        Catch ex As Exception
            Common.ExceptionHandler.ShowError(ex.Message, ex)
        End Try
    End Sub

    Private Shared Sub PrintOrder(ByVal printView As PrintTasks, ByVal printAction As PrintActions, ByVal order As DsAuftrag)
        ' Missing order or missing head shows up as ArgumentOutOfRangeException, which the callers
        ' turn into a short notification.
        If order Is Nothing OrElse order.Kopf Is Nothing Then
            Throw New ArgumentOutOfRangeException("order", Localisation.Properties.Resources.Drucken_Error_MustContainExactOneHeader)
        End If

        'Error wenn Technische Werte angefordert aber keine Technischen Werte vorhanden....
        If CType(printView, PrintTasks).HasFlag(CyriVik.Printing.PrintManager.PrintTasks.Technische_Werte) AndAlso _
           order.Kopf.ContainsTechVals = False Then
            Throw New UserInformationException(Localisation.Properties.Resources.Drucken_Error_NoTechValsPresent)
        End If
        ' A fresh PrintManager per call; the With block sets its properties and prints with it.
        With New PRIDARIX.CyriVik.Printing.PrintManager

            'NEU: Die Druckadresse wird vorangestellt... 
            If CType(printView, PrintTasks).HasFlag(CyriVik.Printing.PrintManager.PrintTasks.Lieferschein) Then
                ' A delivery note takes the order's delivery address only for delivery-type
                ' orders. Otherwise, if there is an attachment head and its first entry has no
                ' address, the user picks one in the address book.
                If {PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Lieferung}.Contains(order.Kopf.AuftragsArt) AndAlso _
                order.Kopf.AuftragsAdressenRowByFK_ALAAdresse IsNot Nothing Then
                    'DER Druck eines Lieferscheines macht evtl. gar keinen Sinn da a) Noch nicht geliefert oder b) schon Rechnung(sadresse) vorhanden....
                    .ShippingAdress = order.Kopf.AuftragsAdressenRowByFK_ALAAdresse
                ElseIf order.AnlagenKopf.Any AndAlso order.AnlagenKopf(0).AuftragsAdressenRow Is Nothing Then
                    'AUS PERFORMANCE GRÜNDEN IMMER DEN ERSTEN ABFRAGEN, RAUS GILT NUR FÜR MATRIX online, BARCODE UND DIALOG!!!!
                    Using f As New frmAddressBook(Nothing, frmAddressBook.OpenMode.AddressPicker)
                        f.ShowDialog()
                        .ShippingAdress = f.SelectedContact
                    End Using
                End If
            End If
            Dim printingOrder As DsAuftrag = order

            'Drucken: Man muss Dokumentation only AB Druck nicht bestätigen
            'ODER, damit das dort auch Funktioniert, wenn man diese Funktion für einen ROtring, OHne Technische Werte, ausführt
            If CType(printView, PrintTasks).HasFlag(CyriVik.Printing.PrintManager.PrintTasks.Auftragsbestätigung) Then
                ' Order confirmations are allowed only for documentation-only orders; others raise
                ' a user information message.
                If Not order.Kopf.DocumentationOnlyBool Then
                    Throw New UserInformationException(Localisation.Properties.Resources.Drucken_Error_NotDocuOnly)
                Else
                    ' Status OK means these papers were printed before, so the user is asked
                    ' again; No ends without printing.
                    If order.Kopf.CustomerStatus = TableValues.KundenAuftragsStatus.OK Then
                        If Common.ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.Drucken_Error_ProductionPapersAlreadyPrinted, "", MessageBoxButtons.YesNo, Nothing, "") = Windows.Forms.DialogResult.No Then
                            Return
                        End If
                    End If
                    ' The technical values are added to a copy, so the order itself does not
                    ' receive them. The order is then set to OK and saved before printing, so the
                    ' status stays OK even if printing fails afterwards.
                    printingOrder = CType(order.Copy, DsAuftrag)
                    InfoManager.OrderManager.AddTechValsToOrder(printingOrder)

                    order.Kopf.CustomerStatus = TableValues.KundenAuftragsStatus.OK
                    InfoManager.OrderManager.UpdateOrder(order, CyriVik.ApplicationContext.CyriVikContext.Current.CurrentUser, True)
                End If
            End If
            ' Background colour and matrix compression come from the user's configuration on every
            ' print.
            .PageBackColor = ApplicationContext.CyriVikConfig.Current.UserConfiguration.PrintBackgroundColor
            .KompressFunktionMatrix = ApplicationContext.CyriVikConfig.Current.UserConfiguration.KompressFunktionMatrix
            .PrintAction = printAction

            .DruckAnsichten = printView
            .PrintOrder(printingOrder)
        End With


    End Sub

#End Region

#End Region

#Region "Nur Virtuelle Funktionen (können von Kindklassen überschrieben werden)"
    ''' <summary>
    ''' Points the help provider at the help file in the application folder, then docks the title
    ''' label and sets its font. Overrides should call the base so both still happen.
    ''' </summary>
    Public Overridable Sub LoadControl()
        'HelpProvider Config
        Dim helpFileName = System.IO.Path.Combine(CyriVikPath.ApplicationPath, Localisation.Properties.Resources.Help_Filename)
        HelpProvider1.HelpNamespace = helpFileName
        Me.ConfigureLabelView()

    End Sub

    Public Overridable Sub UnloadControl()

    End Sub

    Public Overridable Sub ActivateControl()
    End Sub

    ''' <summary>
    ''' Returns True by default, and clears the status label as the view is left.
    ''' </summary>
    Public Overridable Function DeactivateControl() As Boolean
        DeactivateControl = True
        Me.ToolStripLabel.Text = String.Empty
    End Function

    Public Overridable Sub RefreshView()

    End Sub

    ''' <summary>
    ''' Only direct ToolStripButton items get the handler; drop-down and other items are skipped.
    ''' Calling this twice attaches the handler twice.
    ''' </summary>
    Protected Overridable Sub associateEventHandler(ByVal ts As System.Windows.Forms.ToolStrip, ByVal handler As System.EventHandler)
        For Each tsb As ToolStripButton In ts.Items.OfType(Of ToolStripButton)()
            AddHandler tsb.Click, handler
        Next
    End Sub

    ''' <summary>
    ''' Zeigt den Text für die Statusleiste an. Abhängig von der Eigenschaft <see cref="StatusBarText">StatusBarText</see>
    ''' Wird der Filterstatus am Ende des Textes für die Statusleiste angezeigt.
    ''' </summary>
    Protected Overridable Sub ShowStatusBarText()
        ' Appends the filter notice whenever the position view's filter is on. IIf returns Object,
        ' hence the ToString.
        ToolStripLabel.Text = Me.StatusBarText & IIf(Me.CyriVikContext.CurrentPositionView.Filter.IsFilterActive, Localisation.Properties.Resources.FilterIsOn, String.Empty).ToString
    End Sub

    ''' <summary>
    ''' Enables or disables the item and its direct drop-down children; deeper sub-menus keep their
    ''' own state.
    ''' </summary>
    Protected Sub SetEnabledPropertyForMenuItem(ByVal tsi As System.Windows.Forms.ToolStripItem, ByVal isEnabled As Boolean)
        If tsi Is Nothing Then Return

        Dim dropDownItem As System.Windows.Forms.ToolStripDropDownItem = TryCast(tsi, System.Windows.Forms.ToolStripDropDownItem)
        If dropDownItem IsNot Nothing Then
            For i As Integer = 0 To dropDownItem.DropDownItems.Count - 1
                dropDownItem.DropDownItems(i).Enabled = isEnabled
            Next
        End If
        tsi.Enabled = isEnabled
    End Sub

    Protected Sub OnParentFormMethodInvoker(ByVal e As EventArgs)
        If ParentFormMethodInvoker IsNot Nothing Then
            ParentFormMethodInvoker.Invoke(Me, e)
        End If
    End Sub

    Protected Sub SetHelpKeyword(ByVal ctl As Control, ByVal keyword As String)
        HelpProvider1.SetHelpNavigator(ctl, HelpNavigator.TopicId)
        HelpProvider1.SetHelpKeyword(ctl, keyword)
    End Sub

    ''' <summary>
    ''' Copies each string column's MaxLength into the matching text-box column's MaxInputLength.
    ''' Only a DataTable or DataView source is read; with any other source dt stays Nothing and
    ''' nothing changes. Example: a read-only column or a MaxLength of -1 (unlimited) is skipped.
    ''' </summary>
    Protected Sub SetMaxLengthForAllDataColumns(ByVal dg As DataGridView)

        ' Das DataGridView kann auch Nothing übergeben bekommen (z.B. CatalogControl)
        If dg Is Nothing OrElse IsNothing(dg.DataSource) Then Exit Sub

        Dim dt As DataTable = TryCast(dg.DataSource, DataTable)
        If dt Is Nothing Then
            Dim dv As DataView = TryCast(dg.DataSource, DataView)
            If dv IsNot Nothing Then
                dt = dv.Table
            End If
        End If

        For i As Integer = 0 To dg.ColumnCount - 1
            Dim col As DataGridViewTextBoxColumn = TryCast(dg.Columns.Item(i), DataGridViewTextBoxColumn)

            ' Artikelnummer wird separat durch Gnetfehlermeldung geprüft
            If dt IsNot Nothing AndAlso col IsNot Nothing AndAlso Not String.IsNullOrEmpty(col.DataPropertyName) AndAlso col.DataPropertyName <> "ArtikelNr" Then
                ' DataPropertyName can name a column the table lacks; Contains guards the indexer,
                ' which would otherwise fail.
                If dt.Columns.Contains(col.DataPropertyName) Then
                    Dim dc As DataColumn = dt.Columns.Item(col.DataPropertyName)
                    If dc.DataType Is GetType(String) AndAlso Not dc.ReadOnly AndAlso dc.MaxLength > 0 Then col.MaxInputLength = dc.MaxLength
                End If
            End If
        Next
    End Sub

    Private Sub ConfigureLabelView()
        Me.LblViewTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblViewTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!)
    End Sub

    ''' <summary>
    ''' Shows a notification for 5000 ms, with animation on.
    ''' </summary>
    Public Sub SetNotificationText(ByVal notificationText As String)
        SetNotificationText(notificationText, 5000, True)
    End Sub
    Public Sub SetNotificationText(ByVal notificationText As String, ByVal interval As Integer, Optional ByVal disableWithAnimation As Boolean = True)
        Dim size As System.Drawing.SizeF
        ' Measures the title and message together in the label's font. If that text is wider than
        ' the label, or the message has a line break, a message box is used, since the title line
        ' could not show it whole.
        Using g As System.Drawing.Graphics = CreateGraphics()
            size = g.MeasureString(LblViewTitle.Text + notificationText, Me.LblViewTitle.Font)
        End Using
        If notificationText.Contains(System.Environment.NewLine) OrElse size.Width > Me.LblViewTitle.Size.Width Then
            Common.ExceptionHandler.ShowInformation(notificationText, "", Nothing, MessageBoxButtons.OK, "")
        Else
            LblViewTitle.SetNotificationText(notificationText, interval, disableWithAnimation)
        End If
    End Sub

    ''' <summary>
    ''' For each closure of kind GFS, GHS, GS or HS, takes only the first of its positions with a
    ''' closure ID. It sets that position's AnzahlS to 1 and collects it by position ID.
    ''' SortedList.Add throws if the same position ID comes up twice.
    ''' </summary>
    Friend Function GetNewPositionRowsForGS(ByVal schliessungen As SortedList(Of Guid, SchliessungenRow)) As SortedList(Of Guid, PositionenRow)
        Dim rslt As New SortedList(Of Guid, DsAuftrag.PositionenRow)(schliessungen.Count)
        For Each sl In schliessungen.Values
            If sl.SchliessungsArtID = "GFS" Or sl.SchliessungsArtID = "GHS" Or sl.SchliessungsArtID = "GS" Or sl.SchliessungsArtID = "HS" Then ' this may have be defined for extension
                If Not IsNothing(sl.GetPositionenRows) Then
                    For Each pos In sl.GetPositionenRows().Where(Function(p As DsAuftrag.PositionenRow) p.IsSchliessungenIDNull = False)
                        pos.AnzahlS = 1
                        rslt.Add((pos.ID), pos)
                        ' Leaves the loop after the first match, so each closure adds at most one
                        ' position.
                        Exit For
                    Next
                End If
            End If
        Next
        Return rslt
    End Function
#End Region


End Class
