Imports System.Threading
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Common.ExtensionFunctions
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Configuration

Partial Public Class frmMain
    Inherits CyriVikFormBase


    ''' <summary>
    ''' Sets up the main window. Icons, controller, menu states and handlers are wired before the
    ''' order overview view is shown.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Restore the last screen position
        Me.RestoreWindowPosition()

        Me.LoadToolStripIcons()

        ' Associate a controller
        Controller = MainFormController.GetInstance(Me)

        ' Refresh the states of all menu items
        Me.RefreshMenuItemStates()

        ' Associate the menu items and toolstrip buttons with the generic click handler
        Me.AssociateEventHandler()

        ' Controller must be assigned before these lines, because they dereference it.
        AddHandler Controller.ViewChanged, AddressOf HandleViewChangedEvent
        AddHandler CyriVikContext.CurrentOrderChanged, AddressOf HandleCurrentOrderChanged
        AddHandler CyriVikContext.UserMustReloginEvent, AddressOf Me.Controller.ReLogonUser

        ' AssociateEventHandler has already attached HandleEvents to this item if it is a leaf
        ' menu item. The handler is detached here so its clicks go only to what the connection
        ' string manager wires up. This must stay after AssociateEventHandler, or that call would
        ' re-attach it.
        RemoveHandler tmiLastDbConnections.Click, AddressOf Me.HandleEvents
        CyriVikConfig.Current.ConnectionStringManager.AssignConnectionChangeMenu(tmiLastDbConnections)

        Me.Controller.SwitchToView(MainViewBase.View.OrderOverview, 0)

        Me.Activate()

        Me.HandleStartParameter()

        Try
            ' The authentication order is attempted only while the application flag is unset and
            ' the company's confirmed licence type is NOT_DEFINED. Any exception is logged, and
            ' loading continues.
            If Not CyriVikConfig.ApplicationConfiguration.AuthenticationOrderSend Then
                If Me.CyriVikContext.CurrentUser.FilialenRow.FirmierungenRow.BestaetigteRolleEnum = Common.Enums.Lizenztyp.NOT_DEFINED Then
                    Me.SendAuthenticationOrder()
                End If
            End If

        Catch ex As Exception
            Me.Log.[Error]("Error while preauthentication.", ex)
        End Try

        Control.CheckForIllegalCrossThreadCalls = False

        ' The news screen, and the message when the website can't be reached, are shown through the
        ' main window's thread once Load has returned: shown from a thread of their own, they froze
        ' the whole program under Mono. The temporary PDFs are removed alongside the rest of the
        ' load, on an STA thread as Windows Forms and COM-based components require.
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.ShowNewsScreen))

        Dim thrRemoveTmpPdfs As New System.Threading.Thread(AddressOf Me.RemoveTmpPdfs)
        thrRemoveTmpPdfs.SetApartmentState(ApartmentState.STA)
        thrRemoveTmpPdfs.Start()

        ' F1 on the form opens the help file's keyword index at the orders keyword.
        Me.HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, PRIDARIX.CyriVik.Localisation.Properties.Resources.Help_Keyword_Orders)

    End Sub

#Region "Last order"

    ''' <summary>
    ''' Builds an authentication order for the current user and sends it to the configured client
    ''' web service URL.
    ''' </summary>
    Private Sub SendAuthenticationOrder()

        ' A Nothing result skips the send but still marks the authentication order as sent.
        Dim order As DsAuftrag = Me.InfoManager.OrderManager.GetNewAuthenticationOrder(Me.CyriVikContext.CurrentUser, Me.CyriVikConfig.UserConfiguration)

        If order IsNot Nothing Then

            Dim args As New OrderManager.SendOrderArgs

            args.Order = order
            args.Url = Me.CyriVikConfig.UserConfiguration.ClientWebServiceUrl
            args.User = Me.CyriVikContext.CurrentUserDs


            Me.InfoManager.OrderManager.SendOrder2(args)


            ' The send reports that a restart is needed, so the user is logged on again with the
            ' account-update reason.
            If args.MustRestartApplication Then
                Me.Controller.ReLogonUser(Common.Logging.Helper.LogoutReason.NewFilialeAfterAccountUpdate)
            End If
        End If

        ' The flag is set even when no order was created, so the attempt is not repeated. If
        ' SendOrder2 throws, this line is never reached, and the next start tries again. Errors
        ' while storing the flag are ignored.
        Try
            If Not CyriVikConfig.ApplicationConfiguration.AuthenticationOrderSend Then
                CyriVikConfig.ApplicationConfiguration.AuthenticationOrderSend = True
            End If
        Catch

        End Try

    End Sub

#End Region


    Private Property Controller() As MainFormController
        Get
            Return _Controller
        End Get
        Set(ByVal value As MainFormController)
            _Controller = value
        End Set
    End Property

    Friend Property AbnormalShutdown() As Boolean
        Get
            Return _AbnormalShutdown
        End Get
        Set(ByVal value As Boolean)
            _AbnormalShutdown = value
        End Set
    End Property

    Private Sub LoadToolStripIcons()

        ' Layout is suspended so the many image assignments below do not each trigger a relayout.
        ' ResumeLayout at the end performs one pass.
        Me.SuspendLayout()

        Me.tmiNewOrder.Image = My.Resources.neuerAuftrag_16x16.ToBitmap
        Me.tmiSaveOrder.Image = My.Resources.Speichern_16x16.ToBitmap
        Me.tmiCloseOrder.Image = My.Resources.CloseOrder_red_16x16.ToBitmap
        Me.tmiPreviewOrder.Image = My.Resources.PrintPreview_Transparent.ToBitmap
        Me.tmiPrintOrder.Image = My.Resources.PrintTransparent.ToBitmap
        Me.tmiDeleteOrder.Image = My.Resources.DeleteSmall_16x16.ToBitmap
        Me.tmiSendOrder.Image = PRIDARIX.CyriVik.Localisation.Properties.Resources.SendOrder_16x16.ToBitmap
        Me.tmiSendReceive.Image = My.Resources.SendWhite.ToBitmap
        Me.tmiUpdateOrderStates.Image = My.Resources.UpdateOrderStates_16x16.ToBitmap
        Me.tmiGetLockingPlans.Image = My.Resources.GetLockingPlans_16x16.ToBitmap
        Me.tmiUserManagement.Image = My.Resources.BenutzerBlau_Transparent.ToBitmap
        Me.tmiOptions.Image = My.Resources.Zahnrad_Transparent.ToBitmap
        Me.tmiCheckOrder.Image = My.Resources.CheckListTransparent.ToBitmap
        Me.tmiManuel.Image = My.Resources.pdf.ToBitmap
        Me.tmiSaveSika.Image = My.Resources.SaveSika.ToBitmap
        Me.tmiCopySika.Image = My.Resources.CopySikasBlau.ToBitmap
        Me.tmiShowSikas.Image = My.Resources.CopySikas.ToBitmap
        Me.tmiSendSecCardCopy.Image = My.Resources.SendSika.ToBitmap
        Me.tmiUnlockOrder.Image = My.Resources.UnlockDocWhiteTransparent16x16.ToBitmap

        Me.tsbNewOrder.Image = My.Resources.neuerAuftrag_16x16.ToBitmap
        Me.tsbSaveOrder.Image = My.Resources.Speichern_16x16.ToBitmap
        Me.tsbCloseOrder.Image = My.Resources.CloseOrder_red_16x16.ToBitmap
        Me.tsbPreviewCurrentView.Image = My.Resources.PrintPreview_Transparent.ToBitmap
        Me.tsbPrintCurrentView.Image = My.Resources.PrintTransparent.ToBitmap
        Me.tsbOpenAddressBook.Image = My.Resources.AdressBookTransparent.ToBitmap
        Me.tsbSendOrder.Image = PRIDARIX.CyriVik.Localisation.Properties.Resources.SendOrder_16x16.ToBitmap
        Me.tsbUpdateOrderStates.Image = My.Resources.UpdateOrderStates_16x16.ToBitmap
        Me.tsbGetLockingPlans.Image = My.Resources.GetLockingPlans_16x16.ToBitmap
        Me.tsbOrders.Image = My.Resources.AuftragsUebersicht_32x32.ToBitmap
        Me.tsbOrderHead.Image = My.Resources.AuftragsKopf_32x32.ToBitmap
        Me.tsbOrderItems.Image = My.Resources.AuftragsPositionen_32x32.ToBitmap
        Me.tsbFunctions.Image = My.Resources.SchliessplanAnsicht_32x32.ToBitmap
        Me.tsbMassDetermination.Image = My.Resources.MassenErmittlung_32x32.ToBitmap
        Me.tsbClosures.Image = My.Resources.Schliessungen_32x32.ToBitmap
        Me.tsbSummary.Image = My.Resources.FunktionsKurzfassung_32x32.ToBitmap
        Me.tsbOrderTracking.Image = My.Resources.Ordertracking_32x32.ToBitmap

        Me.ResumeLayout()

    End Sub

    Private Sub AssociateEventHandler()

        ' Associate the main function menu items with the generic click handler
        For Each tsb As ToolStripButton In Me.tsMainFunctions.Items
            ' Every item in tsMainFunctions must be a ToolStripButton. A separator or any other
            ' item type fails the cast in this loop, unlike the tsMainMenu loop below, which
            ' filters with OfType.
            AddHandler tsb.Click, AddressOf Me.HandleEvents
        Next

        ' Associate the main menu items with the generic click handler
        For Each tsb As System.Windows.Forms.ToolStripButton In Me.tsMainMenu.Items.OfType(Of ToolStripButton)()
            ' OfType skips non-button items such as menu items or separators on this strip.
            AddHandler tsb.Click, AddressOf Me.HandleEvents
        Next

        ' Associate the menu menu items with the generic click handler
        Me.AssociateMenuItems(Me.msMainMenu.Items)

        ' Make sure to NOT associate the generic event handler with the ViewMenu,
        ' as else the menu dropdown would not work (as the dropdown would open 
        ' and be closed by an additional click event handler in the same cycle)
        RemoveHandler tmiViewMenu.Click, AddressOf Me.HandleEvents


    End Sub

    Private Sub AssociateMenuItems(ByVal items As ToolStripItemCollection)

        For Each tsi As ToolStripMenuItem In items.OfType(Of ToolStripMenuItem)()

            ' Top-level items (OwnerItem is Nothing) are always recursed into, even without
            ' children, so a top-level item never gets HandleEvents itself. Nested items get it
            ' only when they have no drop-down items of their own.
            If Not tsi.HasDropDownItems AndAlso tsi.OwnerItem IsNot Nothing Then
                ' This is an actual menu item - not a menu folder for additional menu items
                AddHandler tsi.Click, AddressOf Me.HandleEvents
            Else
                ' This is a menu folder for additional menu items
                Me.AssociateMenuItems(tsi.DropDownItems)
            End If
        Next

    End Sub

    ''' <summary>
    ''' This item reaches the generic handler through Handles. If AssociateMenuItems also treats it
    ''' as a leaf, HandleEvents is attached twice and runs twice per click.
    ''' </summary>
    Private Sub tmiGoToMySolriRex_Click(ByVal sender As Object, ByVal args As EventArgs) Handles tmiGoToMySolriRex.Click
        Me.HandleEvents(sender, args)
    End Sub

    ''' <summary>
    ''' Runs on DropDownOpening, so Check Order is re-evaluated each time the Tools menu opens. It
    ''' is enabled only while an order head is current.
    ''' </summary>
    Private Sub tmiTools_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tmiTools.DropDownOpening
        Me.tmiCheckOrder.Enabled = (Me.CyriVikContext.CurrentAuftragsKopfRow IsNot Nothing)
    End Sub

End Class
