' Shows a dialog that offers the next step once an installation, security card or reorder has been
' checked, and reports the chosen step through Result. The constructor enables, renames and hides
' buttons based on the card, the loaded lockchart, the installation number prefix and the user's
' rights. An action button click stores its NextAction and closes the form. When a lockchart was
' requested for a valid PRIDARIX card but is not loaded yet, a background thread polls for it and
' marshals its UI updates back to the form; FormClosed sets a flag that ends this loop. Setting
' Spl adds info labels, AdjustControls sizes the form around them, and Load stacks the visible
' action buttons.
Imports System.Threading
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation

Namespace Common
''' <summary>Dialog that should be shown after an Installation or Sicherungskarte or Reorder has been verified and the user should proceed with</summary>
Public Class frmNextAction
    ''' <summary>Indicates the action to perform. "Spl" may be disabled if no Schliessungsplan is assigned to the installation</summary>
    Public Enum NextAction
        ''' <summary>
        ''' First member, so it has the value 0 that an unassigned _nextAction holds; Result reports
        ''' it when no handled action button was clicked.
        ''' </summary>
        Unknown
        Spl
        ReorderKeys
        ReorderCyl
        CreateExtension
        ShowLastOrders
        SaveSika
        SendSika
        OrderParts
        CreateDocuOnlyOrder
        CliqCloneWizard
        CliqReturnAnnouncementWizard
    End Enum

    ''' <summary>
    ''' Set only by btn_Click and read by the caller through Result after the dialog has closed.
    ''' </summary>
    Private _nextAction As NextAction
    Private _dtAddresses As DsAuftrag.AuftragsAdressenDataTable
    Private _anlnr As String = String.Empty
    Private _schlnr As String = String.Empty


    Private _spl As DsAuftrag
    Private _SplRequested As Boolean = False
    ''' <summary>
    ''' Written on the UI thread by FormClosed and read by the polling thread on each pass and again
    ''' before a found plan is applied.
    ''' </summary>
    Private _pollStopped As Boolean = False
    Private _Sika As InformationManager.Sika

    ' By name, so that a machine without Verdana (Mono here) gets the default family instead of an error.
    Private ReadOnly _headerFont As Font =
            New Font("Verdana", 12.0, FontStyle.Bold)

    Private ReadOnly _stdfont As Font =
            New Font("Verdana", 10.5, FontStyle.Regular)

    ''' <summary>
    ''' Position of the first plan info label; AdjustControls moves the labels right by 270 pixels
    ''' when the address control is visible.
    ''' </summary>
    Private ReadOnly _splInfoDefaulLocation As Point = New Point(250, 75)

    Public Sub New(anlagenNr As String, splData As DsAuftrag, splRequestStarted As Boolean,
                   Optional sicherungskarte As InformationManager.Sika = Nothing)
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Anlagennummer = anlagenNr.ToUpper()
        ' Assigning through the property calls SetSplInfo, so the info labels exist before the
        ' form is shown.
        Me.Spl = splData
        Me.SplRequested = splRequestStarted
        _Sika = sicherungskarte
        If Not IsNothing(Sika) AndAlso Me.Sika.SikaOk AndAlso Sika.BU <> ArtikelBu.PRIDARIX Then
            'if we have a Sicherungskarte for Symelor installations, there is no lockchart. Only key ordering is possible.
            btnOpenLockchart.Text = Localisation.Properties.Resources.ResultAction_OpenLockchart
            btnOpenLockchart.Enabled = False
            btnCreateExtension.Enabled = False
            btnDocuOnlyOrder.Enabled = False
        Else
            ' There are three states. If a plan is loaded, Open is shown and enabled. If the plan
            ' was requested but is not loaded, Open is shown but stays disabled until polling
            ' finds it. If neither, Request is shown and enabled.
            If OpenSpl Or SplRequested Then
                btnOpenLockchart.Text = Localisation.Properties.Resources.ResultAction_OpenLockchart
                btnOpenLockchart.Enabled = OpenSpl
            Else
                btnOpenLockchart.Text = Localisation.Properties.Resources.ResultAction_RequestLockchart
                btnOpenLockchart.Enabled = True
            End If
            btnCreateExtension.Enabled = OpenSpl
            btnDocuOnlyOrder.Enabled = OpenSpl
            ' splData is only read when OpenSpl is true, and that already means Spl is not
            ' Nothing.
            btnCliqCloneOrder.Enabled = OpenSpl AndAlso splData.AnlagenTyp.HasFlag(AnlagenTyp.CLIQ)
            btnCliqReturnAnnonuncement.Enabled = OpenSpl AndAlso splData.AnlagenTyp.HasFlag(AnlagenTyp.CLIQ)
        End If
        btnSaveSika.Enabled = Not IsNothing(Sika)
        btnSendSika.Enabled = Not IsNothing(Sika)

        ' Numbers starting with V or E cannot reorder. For E9 numbers, the block below re-enables
        ' the key button as a parts order.
        btnReorderCylinder.Enabled = Not(Anlagennummer.StartsWith("V") Or Anlagennummer.StartsWith("E"))
        btnReorderKeys.Enabled = Not(Anlagennummer.StartsWith("V") Or Anlagennummer.StartsWith("E"))

        btnCancel.Text = Localisation.Properties.Resources.Buttons_Cancel
        btnCreateExtension.Text = Localisation.Properties.Resources.ResultAction_CreateExtension
        btnReorderCylinder.Text = Localisation.Properties.Resources.ResultAction_ReorderCylinder
        btnReorderKeys.Text = Localisation.Properties.Resources.ResultAction_ReorderKey
        btnShowLastOrders.Text = Localisation.Properties.Resources.ResultAction_ShowLastOrders
        btnSaveSika.Text = Localisation.Properties.Resources.ResultAction_SaveSika
        btnSendSika.Text = Localisation.Properties.Resources.ResultAction_SendSika
        btnAdressSuche.Text = Localisation.Properties.Resources.NextSteps_Contact
        Me.Text = Localisation.Properties.Resources.Caption_NextSteps

        btnReorderKeys.Image = My.Resources.Key_PlusPlus.ToBitmap()
        btnReorderCylinder.Image = My.Resources.ZylinderWizard_16x16.ToBitmap()
        btnSaveSika.Image = My.Resources.SaveSika.ToBitmap()
        btnSendSika.Image = My.Resources.SendSika.ToBitmap()
        btnAdressSuche.Image = My.Resources.adressBook_16x16.ToBitmap()
        btnOpenLockchart.Image = My.Resources.TW.ToBitmap()
        ' These lines set visibility from user rights. They do not touch Enabled, so a button can
        ' be visible and still disabled.
        btnCliqCloneOrder.Visible = ApplicationContext.ContextSecurityHelper.MayCreateElectronicOrders()
        btnCliqReturnAnnonuncement.Visible = ApplicationContext.ContextSecurityHelper.MayCreateElectronicOrders()

        btnDocuOnlyOrder.Visible = ApplicationContext.ContextSecurityHelper.MayDocumentSVA()
        adrObjectadresse.BackColor = Color.Transparent
        adrObjectadresse.IsReadOnly = True
        ' ReSharper disable once RedundantNameQualifier

        Me.BringToFront()

        'Drop any other function when working on a E9 installation.
        If Anlagennummer.StartsWith("E9") Then
            btnOpenLockchart.Enabled = False
            btnCreateExtension.Enabled = False
            btnDocuOnlyOrder.Enabled = False
            btnShowLastOrders.Enabled = False
            btnSaveSika.Enabled = False
            btnSendSika.Enabled = False

            'rename btnReorderKeys to btnOrderParts
            btnReorderKeys.Text = Localisation.Properties.Resources.ResultAction_OrderParts
            ' btn_Click reads this text to return OrderParts instead of ReorderKeys for the same
            ' button.
            btnReorderKeys.Enabled = True
            lblWaitingForLockchart.Text = Localisation.Properties.Resources.NextSteps_CLIQGO
            lblWaitingForLockchart.Visible = True
            ' Returning here skips the polling setup, so E9 installations never wait for a
            ' lockchart.
            Return
        End If
        ' Polling starts only for a valid PRIDARIX card whose lockchart was already requested but
        ' is not loaded yet. The lockchart button stays disabled until the poll finds the plan or
        ' gives up.
        If Not IsNothing(sicherungskarte) AndAlso sicherungskarte.SikaOk AndAlso sicherungskarte.BU = ArtikelBu.PRIDARIX AndAlso
           Not OpenSpl AndAlso splRequestStarted Then
            btnOpenLockchart.Enabled = False
            lblWaitingForLockchart.Visible = True
            prbWaitingForLockchart.Visible = True
            prbWaitingForLockchart.Minimum = 0
            ' The polling loop runs for just under two minutes with a one-second sleep per pass, so about 120
            ' steps. A maximum of 125 leaves a little room over that count.
            prbWaitingForLockchart.Maximum = 125
            Dim waitingThread As New Thread(AddressOf LoadSplsSilent)
            ' A background thread does not keep the process alive if the application exits while
            ' polling is still running.
            waitingThread.IsBackground = True
            waitingThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Unknown when the form closes without one of the action buttons that btn_Click handles.
    ''' </summary>
    Public ReadOnly Property Result() As NextAction
        Get
            If IsNothing(_nextAction) Then _nextAction = NextAction.Unknown
            Return _nextAction
        End Get
    End Property

    Private Property Anlagennummer() As String
        Get
            Return _anlnr
        End Get
        Set(ByVal value As String)
            ' The setter acts only when the value changes. Because _anlnr starts empty, the first
            ' non-empty assignment always loads the contact.
            If Not value = _anlnr Then
                _anlnr = value
                lblInstNo.Text = value
                SetObjectContact()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Appends the number to the caption. For example, "123" gives "&lt;caption&gt;,  123", and an
    ''' empty value restores the plain caption.
    ''' </summary>
    Friend WriteOnly Property SchlNr() As String
        Set(ByVal value As String)
            If Not value = _schlnr Then
                _schlnr = value

                If _schlnr.Length > 0 Then
                    Text = $"{Localisation.Properties.Resources.Caption_NextSteps},  {_schlnr}"
                Else
                    Text = Localisation.Properties.Resources.Caption_NextSteps
                End If
            End If
        End Set
    End Property

    Private Property SplRequested As Boolean
        Get
            Return _SplRequested
        End Get
        Set(ByVal value As Boolean)
            _SplRequested = value
        End Set
    End Property

    ''' <summary>Availability of the "Open Spl" function</summary>
    ''' <remarks>Lockchart is available for installations in the machine</remarks>
    Friend ReadOnly Property OpenSpl() As Boolean
        Get
            ' A plan without any AuftragsKopf row counts as not loaded, so lockchart functions
            ' stay off for it.
            Return Not Spl Is Nothing AndAlso Spl.AuftragsKopf.Any
        End Get
    End Property

    Private ReadOnly Property Sika() As InformationManager.Sika
        Get
            Return _Sika
        End Get
    End Property

    Public Property Spl() As DsAuftrag
        Get
            Return _spl
        End Get
        Private Set(ByVal value As DsAuftrag)
            ' The polling thread also calls this setter, through TryInvoke, which keeps the label
            ' creation in SetSplInfo on the UI thread.
            _spl = value
            SetSplInfo()
        End Set
    End Property

    Private Sub SetObjectContact()
        ' An address stored for the installation is shown from the full address book, with the
        ' delete button. Otherwise a single used object address is shown without it, and with no
        ' or several used addresses the control is hidden. Visibility changes run AdjustControls.
        Dim row As DsAuftrag.AuftragsAdressenRow = InfoManager.OrderManager.GetAssociatedAdressForInstallation(Anlagennummer)

        If Not IsNothing(row) Then
            _dtAddresses = InfoManager.OrderManager.GetAddressBook()
            adrObjectadresse.DataSource = _dtAddresses
            adrObjectadresse.Value = row.ID
            adrObjectadresse.Visible = True
            BtnDeleteAssignment.Visible = True
        Else
            _dtAddresses = InfoManager.OrderManager.GetUsedObjectAdressesByAnlage(Anlagennummer)
            If _dtAddresses.Rows.Count = 1 Then
                ' set with only object address available.
                adrObjectadresse.DataSource = _dtAddresses
                adrObjectadresse.Value = _dtAddresses.Item(0).ID
                adrObjectadresse.Visible = True
                BtnDeleteAssignment.Visible = False
            Else
                'no address used for the current order
                adrObjectadresse.Visible = False
                BtnDeleteAssignment.Visible = False
            End If
        End If
    End Sub

    Private Sub btn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenLockchart.Click, _
        btnReorderKeys.Click, btnReorderCylinder.Click, btnCreateExtension.Click, btnShowLastOrders.Click, _
             btnSaveSika.Click, btnSendSika.Click, btnDocuOnlyOrder.Click, btnCliqCloneOrder.Click, btnCliqReturnAnnonuncement.Click

        ' Buttons are told apart by Name. For the key button the text decides the action; if its
        ' text matches neither resource, _nextAction keeps its previous value.
        Dim btn As Button = DirectCast(sender, Button)
        Select Case btn.Name
            Case btnOpenLockchart.Name
                _nextAction = NextAction.Spl
            Case btnReorderCylinder.Name
                _nextAction = NextAction.ReorderCyl
            Case btnCreateExtension.Name
                _nextAction = NextAction.CreateExtension
            Case btnShowLastOrders.Name
                _nextAction = NextAction.ShowLastOrders
            Case btnSendSika.Name
                _nextAction = NextAction.SendSika
            Case btnSaveSika.Name
                _nextAction = NextAction.SaveSika
            Case btnDocuOnlyOrder.Name
                _nextAction = NextAction.CreateDocuOnlyOrder
            Case btnReorderKeys.Name
                If btn.Text = Localisation.Properties.Resources.ResultAction_ReorderKey Then
                    _nextAction = NextAction.ReorderKeys
                End If
                If btn.Text = Localisation.Properties.Resources.ResultAction_OrderParts Then
                    _nextAction = NextAction.OrderParts
                End If
            Case btnCliqCloneOrder.Name
                _nextAction = NextAction.CliqCloneWizard
            Case btnCliqReturnAnnonuncement.Name
                _nextAction = NextAction.CliqReturnAnnouncementWizard
        End Select
        ' Every handled button closes the form, so exactly one action is reported per dialog.
        Me.Close()
    End Sub

    Private Sub btnAdressSuche_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnAdressSuche.Click

        Dim frmSearch As frmAddressBook = New frmAddressBook(Nothing, frmAddressBook.OpenMode.AddressPicker)
        ' The picker is modal, so SelectedContact can be read directly once ShowDialog returns.
        frmSearch.ShowDialog()
        frmSearch.BringToFront()
        If Not (IsNothing(frmSearch.SelectedContact)) AndAlso
            frmSearch.SelectedContact.IsValid Then
            ' set the correct datasource.
            adrObjectadresse.DataSource = frmSearch.Adressbuch
            ' this sets the value of the display control
            adrObjectadresse.Value = frmSearch.SelectedContact.ID
            ' now set the value in the database as well.
            InfoManager.OrderManager.AssociatAdressWithInstallation(Anlagennummer, frmSearch.SelectedContact)
            adrObjectadresse.Visible = True
            BtnDeleteAssignment.Visible = True
        End If
    End Sub

    Private Sub BtnDeleteAssignment_Click(sender As Object, e As EventArgs) Handles BtnDeleteAssignment.Click
        ' A new, detached row is created only to carry the ID of the shown address to the delete
        ' call.
        Dim adresseToDelete As DsAuftrag.AuftragsAdressenRow = InfoManager.OrderManager.GetNewOrder.AuftragsAdressen.NewAuftragsAdressenRow()
        adresseToDelete.ID = adrObjectadresse.Value
        adresseToDelete.AdresseMerken = True

        ' lblInstNo.Text always equals Anlagennummer because the property setter writes both.
        InfoManager.OrderManager.DeleteAdressWithInstallation(lblInstNo.Text, adresseToDelete)
        ' Reloading decides again which address, if any, is shown now that the association is
        ' gone.
        SetObjectContact()
    End Sub

    Private Sub LoadSplsSilent()
        Dim startCheck As DateTime = DateTime.Now

        Dim cyc As Integer = 0
        ' The loop ends when DateDiff reports two minutes since the start, when the form closes,
        ' or when it is disposed.
        While (DateDiff(DateInterval.Minute, startCheck, DateTime.Now) < 2) AndAlso Not _pollStopped AndAlso Not IsDisposed
            ' The bar moves one step per pass, about once a second. The UI thread does the update
            ' because this code runs on the worker thread.
            Me.TryInvoke(Sub() prbWaitingForLockchart.Value += 1)
            cyc += 1
            Thread.Sleep(1000)
            ' Every tenth pass, about every ten seconds, the plans are fetched, which gives
            ' roughly twelve queries before the timeout.
            If cyc >= 10 Then
                cyc = 0
                Dim auftraege() As DsAuftrag = Nothing
                ' The plans come back through the last argument, so auftraege stays Nothing if
                ' nothing is returned.
                InfoManager.OrderManager.GetLockingPlans(Nothing, Nothing, Nothing, CyriVikContext.CurrentUserDs,
                                                         CyriVikConfig.UserConfiguration.ClientWebServiceUrl, False, auftraege)

                If auftraege IsNot Nothing AndAlso auftraege.Length > 0 Then
                    'Load the schliessplan of the current Anlagennummer
                    Dim foundSpl As DsAuftrag =
                            auftraege.FirstOrDefault(
                                Function(a) String.IsNullOrEmpty(a.AuftragsKopf(0).Hinweis) AndAlso
                                            a.Anlage IsNot Nothing AndAlso a.Anlage.AnlagenNr = Anlagennummer)

                    ' The plan is applied only if the form has not closed. When TryInvoke reports
                    ' success the method returns and skips the not-found message; otherwise
                    ' polling continues.
                    If (foundSpl IsNot Nothing) AndAlso Not _pollStopped AndAlso Me.TryInvoke(
                        Sub()
                            'Load succeeded, Schliessungsplan is loaded now, start handling of the case's current step
                            Me.Spl = foundSpl
                            btnOpenLockchart.Text = Localisation.Properties.Resources.ResultAction_OpenLockchart
                            lblWaitingForLockchart.Text = Localisation.Properties.Resources.ResultAction_LockchartFound
                            prbWaitingForLockchart.Value = prbWaitingForLockchart.Maximum
                            btnCreateExtension.Enabled = True
                            btnOpenLockchart.Enabled = True
                            btnDocuOnlyOrder.Enabled = True
                            btnCliqCloneOrder.Enabled = foundSpl.AnlagenTyp.HasFlag(AnlagenTyp.CLIQ)
                            btnCliqReturnAnnonuncement.Enabled = foundSpl.AnlagenTyp.HasFlag(AnlagenTyp.CLIQ)
                        End Sub) Then
                        Return
                    End If
                End If
            End If
        End While
        'Load failed or timed out
        Me.TryInvoke(
            Sub()
                ' Reached after a timeout, after the form closes, or after disposal; the open
                ' button stays disabled because no plan was found.
                lblWaitingForLockchart.Text = Localisation.Properties.Resources.ResultAction_LockchartNotFound
                prbWaitingForLockchart.Value = prbWaitingForLockchart.Maximum
                btnOpenLockchart.Enabled = False
            End Sub)
    End Sub

    Private Sub frmNextAction_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Stops the polling loop at its next check and keeps a plan found later from being applied
        ' to a closed form.
        _pollStopped = True
    End Sub

    'show sika/spl information
    Private Sub SetSplInfo()
        If Not Spl Is Nothing AndAlso Not Spl.Anlage Is Nothing Then
            ' Each entry becomes one label, and the first entry gets the header font.
            Dim infoTexts As List(Of String) = InformationManager.OrderManager.GetAnlagenInfoString(Spl, False, False)

            If Not infoTexts Is Nothing Then
                Dim point As Point = _splInfoDefaulLocation

                ' Labels are stacked 1 pixel apart, starting at (250, 75). For example, a first
                ' label 20 pixels high puts the second at y = 96. The SplInfo_ names let
                ' AdjustControls find them.
                For i As Integer = 0 To infoTexts.Count - 1
                    Dim lbl As Label = New Label() With {.AutoSize = True, .Text = infoTexts(i), .Font = _stdfont, _
                                                         .Location = point, .ForeColor = SystemColors.Highlight, _
                                                         .Name = $"SplInfo_{i}"}
                    If i = 0 Then lbl.Font = _headerFont
                    Controls.Add(lbl)
                    point = New Point(point.X, point.Y + lbl.Height + 1)
                Next
            End If

            ' The label is filled only while empty. Because the constructor sets Spl before Shown,
            ' plan data wins over the card data added in the Shown handler.
            If String.IsNullOrEmpty(lblSikaInfo.Text) Then
                ' Trim removes the spaces left at either end by empty parts.
                lblSikaInfo.Text = $"{Spl.Anlage.AnlagenSystem} {Spl.Anlage.ProfilAusfuehrung} {Spl.Anlage.AnlagenArt}".Trim()
            End If

            AdjustControls()
        End If
    End Sub

    Private Sub frmNextAction_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not lblSikaInfo.Text.Length > 0 Then
            Dim sikaInfo As List(Of String) = New List(Of String)(3)
            If Not Sika Is Nothing Then
                sikaInfo.Add(Sika.AnlagenSystem)
                If Sika.BU = ArtikelBu.PRIDARIX Then
                    sikaInfo.Add(Sika.WertPA)
                    sikaInfo.Add(Sika.AnlagenArt)
                Else
                    sikaInfo.Add(Sika.Profil)
                End If
            End If
            ' Non-blank parts are joined with single spaces. For example, "A", "" and "C" gives "
            ' A C", which Trim turns into "A C".
            lblSikaInfo.Text = sikaInfo.Where(Function(s) Not String.IsNullOrWhiteSpace(s)) _
                .Aggregate(String.Empty, Function(current, s) String.Format("{0} {1}", current, s)).Trim()
        End If
    End Sub

    Private Sub adrObjectadresse_VisibleChanged(sender As Object, e As EventArgs) Handles adrObjectadresse.VisibleChanged
        AdjustControls()
    End Sub

    ''' <summary>
    ''' The base width is 270 pixels, or 540 with the address control. With plan labels, the form
    ''' grows by the longest label plus 25. For example, visible address and a longest label of 180
    ''' give 540 + 205 = 745.
    ''' </summary>
    Private Sub AdjustControls()
        Dim offset As Integer
        If adrObjectadresse.Visible Then
            Width = 540
            offset = 270
        Else
            Width = 270
            offset = 0
        End If

        If Controls.ContainsKey("SplInfo_0") Then
            Dim longestlabel As Integer
            ' Every label is moved, not only the longest, so that all of them keep the same left
            ' edge after the offset changes.
            For Each lbl In Me.Controls.OfType(Of Label)().Where(Function(l) l IsNot Nothing AndAlso l.Name.StartsWith("SplInfo"))
                If lbl.Width > longestlabel Then longestlabel = lbl.Width
                lbl.Location = New Point(_splInfoDefaulLocation.X + offset, lbl.Location.Y)
            Next
            Width += longestlabel + 25
        End If
    End Sub

    Private Sub frmNextAction_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim lastButton As Button = Nothing 'position of visible buttons
        ' Visible buttons are placed from the top in their designer order, with 6 pixels between
        ' them, which closes the gaps left by hidden buttons.
        For Each btn In pnlActionButtons.Controls.OfType(Of Button)().Where(Function(b) b.Visible).OrderBy(Function(b) b.Location.Y)
            If lastButton Is Nothing Then
                btn.Location = New Point(0, 0)
            Else
                btn.Location = New Point(0, lastButton.Location.Y + lastButton.Size.Height + 6)
            End If
            lastButton = btn
        Next
        ' The space left below the last button is cut from both panel and form. For example, a
        ' 300-pixel panel whose last button ends at 220 shrinks both by 80.
        Dim off As Integer = pnlActionButtons.Height - (lastButton.Location.Y + lastButton.Size.Height)
        pnlActionButtons.Height -= off
        Height -= off
    End Sub
End Class
End Namespace
