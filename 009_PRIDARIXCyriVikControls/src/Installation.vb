' Windows Forms user control that edits one installation header row of an order data set: its
' number, supplier, system, profile type, installation type, business-unit radio choice and
' special-design attributes. Initialize binds the row and runs its steps in a fixed order:
' business unit, supplier list, the three option lists, data from the row, then enablement. After
' that, btnEditOrTransfer_Click toggles between view and edit mode, validating through IsValid and
' writing back through PersistChanges. The three combo boxes narrow one another through
' FilterCbOptions, and a shared flag stops them re-entering it from their own change events. Card
' reads and stored-card imports both go through CheckAndPersistSika, and leaving the number box
' looks up the latest order for that number to prefill the fields. The edit flag, the cached
' lookup, the attributes configurator and the card-exists flag are shared across all these paths.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Public Class Installation
    Inherits CyriVikControlBase

#Region "Events"
    ''' <summary>
    ''' Shadows hides any same-named event of CyriVikControlBase, so handlers attached through a
    ''' base-class reference do not receive these raises.
    ''' </summary>
    Public Shadows Event ChangesPersisted(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event EditCanceled(ByVal sender As Object, ByVal e As EventArgs)
    Public Shadows Event ChangedToEditMode(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Wird ausgelöst sobald eine neue Sika erfasst worden ist.
    ''' </summary>
    Public Shadows Event SikaAdded(ByVal sender As Object, ByVal sika As Sika)
    ''' <summary>
    ''' Wird ausgelöst wenn bei Eingabe der Anlagennummer eine Schließkarte gefunden wurde
    ''' </summary>
    Public Shadows Event SplFound(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Created only in InitializeData, and only when AnlagenKopf is set. chbSVA_Click,
    ''' btnSpecialDesign_Click, SetByConfigString, RefreshMksInfo and PersistChanges all dereference
    ''' it, so InitializeData must have run with a row before any of them.
    ''' </summary>
    Private _configurator As InstallationAttributesConfigurator
    ''' <summary>
    ''' Supplier codes as strings, filled from the user's supplier table the first time
    ''' InitializeHersteller binds the list. InitializeVisibility uses its count and membership to
    ''' decide whether the supplier box may be changed.
    ''' </summary>
    Private ReadOnly _herstellerliste As New List(Of String)
#End Region

#Region "Fields"

    Private _inEdit As Boolean
    ''' <summary>
    ''' Last number looked up by RefreshMksInfo (trimmed and upper-cased), paired with the order
    ''' that was found, or Nothing when none was found.
    ''' </summary>
    Private _cachedMksInfo As New KeyValuePair(Of String, DsAuftrag)
    ''' <summary>
    ''' Raised by SetBuRadio while it switches the radios itself, so rbBu_CheckedChanged does not
    ''' rebuild lists and reload data partway through.
    ''' </summary>
    Private _surpressRadioEvents As Boolean = False
    ''' <summary>
    ''' Full option lists as built by InitializeLists. FilterCbOptions always filters from these
    ''' rather than from the narrowed DataSource, so options come back when another box's selection
    ''' changes.
    ''' </summary>
    Private _cbSystemSource As List(Of KeyValuePair(Of String, String))
    Private _cbInstallationTypeSource As List(Of KeyValuePair(Of String, String))
    Private _cbProfileTypeSource As List(Of KeyValuePair(Of String, String))
    ''' <summary>
    ''' Re-entry guard shared by FilterCbOptions and GetValidValueList. Assigning a DataSource or
    ''' SelectedValue inside a filter fires the SelectedIndexChanged handlers, which would otherwise
    ''' start filtering again recursively.
    ''' </summary>
    Private _isFilteringCbOptions As Boolean = False

#End Region

#Region "Constructor"
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        btnCancel.Image = My.Resources.Abbruch_16x16.ToBitmap
        btnImportSika.Image = My.Resources.CopySikas.ToBitmap
        ' Goes through the InEditMode setter so the edit button starts with its edit icon and
        ' tooltip.
        Me.InEditMode = False
    End Sub
#End Region

#Region "Properties"
    Private ReadOnly Property IsNewInstallation() As Boolean
        Get
            ' Both KlauselNeu and NeuAnlage count as new. A new installation disables the card
            ' panel and, for non-internal users, the number box, and it makes RefreshMksInfo
            ' return at once.
            Return OrderType = AuftragsArt.KlauselNeu OrElse OrderType = AuftragsArt.NeuAnlage
        End Get
    End Property
    Private ReadOnly Property BuPanelEnabled() As Boolean
        Get
            Return OrderType = AuftragsArt.ElektronischeBestellung
        End Get
    End Property
    Private ReadOnly Property InstallationPanelEnabled() As Boolean
        Get
            Return OrderType <> AuftragsArt.Undefiniert
        End Get
    End Property
    Private _Order As DsAuftrag
    Friend Property Order() As DsAuftrag
        Get
            Return _Order
        End Get
        Set(ByVal value As DsAuftrag)
            _Order = value
        End Set
    End Property
    Private _AnlagenKopf As DsAuftrag.AnlagenKopfRow
    Friend Property AnlagenKopf() As DsAuftrag.AnlagenKopfRow
        Get
            Return Me._AnlagenKopf
        End Get
        Set(ByVal value As DsAuftrag.AnlagenKopfRow)
            Me._AnlagenKopf = value
        End Set
    End Property
    Private _OrderType As AuftragsArt
    Friend Property OrderType() As AuftragsArt
        Get
            Return Me._OrderType
        End Get
        Set(ByVal value As AuftragsArt)
            Me._OrderType = value
        End Set
    End Property
    ''' <summary>
    ''' When True, InitializeVisibility disables the edit buttons, the combo boxes and the number
    ''' box, whatever the edit mode.
    ''' </summary>
    Property IsReadOnly As Boolean
    Public Property ShowSiKaPanel() As Boolean
        Get
            Return pnlSika.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlSika.Visible = value
        End Set
    End Property
    Public Property ShowBuPanel() As Boolean
        Get
            Return pnlBusinessUnit.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlBusinessUnit.Visible = value
        End Set
    End Property
    Public Property ShowSuppPanel() As Boolean
        Get
            Return pnlSupplier.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlSupplier.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Only swaps the button icon and tooltip. Control enablement changes only after
    ''' InitializeVisibility is called.
    ''' </summary>
    Public Property InEditMode() As Boolean
        Get
            Return Me._inEdit
        End Get
        Set(ByVal value As Boolean)
            _inEdit = value
            If _inEdit Then
                btnEditOrTransfer.Image = My.Resources.OK_16x16.ToBitmap
                ttTheToolTip.SetToolTip(btnEditOrTransfer, Properties.Resources.ToolTip_Transfer)
            Else
                btnEditOrTransfer.Image = My.Resources.Bearbeiten_16x16.ToBitmap
                ttTheToolTip.SetToolTip(btnEditOrTransfer, Properties.Resources.ToolTip_Edit)
            End If
        End Set
    End Property
    Public Property ShowEditButtons() As Boolean
        Get
            Return btnCancel.Visible
        End Get
        Set(ByVal value As Boolean)
            btnEditOrTransfer.Visible = value
            btnCancel.Visible = value
        End Set
    End Property
    Private _CheckSystemType As Boolean
    ''' <summary>
    ''' Bestimmt, ob Systemwechsel überprüft werden soll. --> Bei reinen neuen Anlagen soll nicht geprüft werden, weil es deswegen
    ''' zu Verwirrung beim ältesten KA kommen könnte, wie ich erfahren habe.
    ''' </summary>
    <ComponentModel.Category("Behavior"), _
        ComponentModel.Description("Determines wether to check system changes. Set to false for new orders"), _
        ComponentModel.DefaultValue(False), _
        ComponentModel.Localizable(False), _
        ComponentModel.Browsable(True)> _
    Public Property CheckSystemType() As Boolean
        Get
            Return Me._CheckSystemType
        End Get
        Set(ByVal value As Boolean)
            Me._CheckSystemType = value
        End Set
    End Property
    Public ReadOnly Property AnlagenNummer() As String
        Get
            Return tbInstallationNumber.Text
        End Get
    End Property
    Private ReadOnly Property OnlySeries() As Boolean
        Get
            ' True when the series radio is checked, the object radio is not, and the supplier
            ' value converts to a non-negative integer.
            Return Not rbBuObject.Checked AndAlso rbBuSeries.Checked AndAlso Not (CType(cbSupplier.SelectedValue, Integer) < 0)
        End Get
    End Property

    ''' <summary>
    ''' Parses the numeric supplier string into Hersteller. When nothing is selected it returns
    ''' Nothing, which for an enum is its zero value.
    ''' </summary>
    Private ReadOnly Property SelectedSupplier() As Hersteller
        Get
            If cbSupplier.SelectedValue Is Nothing Then Return Nothing
            Return CType([Enum].Parse(GetType(Hersteller), cbSupplier.SelectedValue.ToString), Hersteller)
        End Get
    End Property

    ''' <summary>
    ''' Precedence: a nonzero supplier decides, through the first unit OrderManager lists for it.
    ''' Otherwise the object radio, then the series radio, decide. With neither radio checked it
    ''' returns the enum's zero value. Example: supplier "0" with the series radio checked gives
    ''' Serie.
    ''' </summary>
    Private ReadOnly Property CurrentBusinessUnit() As ArtikelBu
        Get
            If SelectedSupplier <> Nothing Then
                Return OrderManager.GetBuByHersteller(SelectedSupplier).FirstOrDefault()
            Else : If rbBuObject.Checked Then Return ArtikelBu.Object
            End If
            If rbBuSeries.Checked Then Return ArtikelBu.Serie

            Return Nothing
        End Get
    End Property
    Private ReadOnly Property SuitableOrder() As DsAuftrag
        Get
            ' Prefers the explicitly assigned Order and falls back to the context's current order.
            ' The result may still be Nothing, so several callers test it before use.
            If Not Order Is Nothing Then Return Order
            Return CyriVikContext.CurrentOrder
        End Get
    End Property
#End Region

#Region "Event handlers"

    ''' <summary>
    ''' Works as a toggle. In edit mode it validates and, only if the data is valid, persists and
    ''' leaves edit mode. Otherwise it enters edit mode and raises ChangedToEditMode. A failed
    ''' validation exits before InitializeVisibility, so enablement stays unchanged in that case.
    ''' </summary>
    Private Sub btnEditOrTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditOrTransfer.Click
        If _inEdit Then
            Dim validationResult As String = String.Empty
            ' IsValid may ask Yes/No questions itself, and every answer other than Yes adds to the
            ' message shown here.
            If Not IsValid(validationResult, , chbxSVA.Checked) Then
                ExceptionHandler.ShowInformation(validationResult, Localisation.Properties.Resources.InstallationValidation_ValidationFailed)
                Exit Sub
            End If
            PersistChanges()
            Me.InEditMode = False
        Else
            Me.InEditMode = True
            RaiseEvent ChangedToEditMode(Me, EventArgs.Empty)
        End If

        Me.InitializeVisibility()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.CancelEdit(True)
    End Sub
    ''' <summary>
    ''' Both radios share this handler, but only the newly checked one passes the test, so a switch
    ''' rebuilds once. The lists are rebuilt with allowCliqGo False, so that profile entry is
    ''' dropped here.
    ''' </summary>
    Private Sub rbBu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbBuObject.CheckedChanged, rbBuSeries.CheckedChanged
        With DirectCast(sender, RadioButton)
            If Not _surpressRadioEvents AndAlso .Checked Then
                Me.InitializeLists(False)
                Me.InitializeData()
            End If
        End With
    End Sub
    Private Sub cbsupplier_selctValueChange(sender As Object, e As EventArgs) Handles cbSupplier.SelectedValueChanged
        'To avoid initialisation during constructor or similar
        If cbSupplier.SelectedValue Is Nothing OrElse Not _inEdit Then Exit Sub
        ' The supplier is written to the order header and customer number at once, before
        ' PersistChanges. A zero supplier leaves it to InitializeBu to choose the unit, and then
        ' the lists are rebuilt for that unit.
        HerstellerSpeichern(SelectedSupplier)
        If SelectedSupplier = Nothing Then InitializeBu()
        InitializeLists(False)
    End Sub


    ''' <summary>
    ''' A new system narrows the profile and installation-type lists to combinations valid with the
    ''' current selections, then applies the rights check.
    ''' </summary>
    Private Sub cbSystem_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbSystem.SelectedIndexChanged
        FilterCbOptions(cbProfileType, _cbProfileTypeSource, "ProfilAusfuehrungenID", New KeyValuePair(Of String, Object)("AnlagenSystemID", cbSystem.SelectedValue), New KeyValuePair(Of String, Object)("AnlagenArtID", cbInstallationType.SelectedValue))
        FilterCbOptions(cbInstallationType, _cbInstallationTypeSource, "AnlagenArtID", New KeyValuePair(Of String, Object)("ProfilAusfuehrungenID", cbProfileType.SelectedValue), New KeyValuePair(Of String, Object)("AnlagenSystemID", cbSystem.SelectedValue))

        If Not IsNothing(cbSystem.SelectedValue) AndAlso Not cbSystem.SelectedValue.ToString.Length = 0 Then
            If Not ContextSecurityHelper.MayCreateElectronicOrders() Then
                ' AndAlso binds tighter than OrElse, so R12 is rejected for any user without
                ' electronic-order rights, while E is rejected only if the CliqGo-order right is
                ' also missing. Example: a user with the CliqGo right but no electronic right may
                ' pick E but not R12.
                If ValidationHelper.StringsAreEqual(cbSystem.SelectedValue.ToString, "R12") OrElse ValidationHelper.StringsAreEqual(cbSystem.SelectedValue.ToString, "E") AndAlso Not ContextSecurityHelper.MayCreateCliqGoOrders Then
                    ' R12 Anlagen dürfen nur mittels Auftragsart R12 eingegeben werden
                    ' Cliq Go! - Anlagen dürfen nur in der Transaktion QUICK oder in Kombination mit der Transaktion E bzw. E-COCOS eingegeben werden
                    ExceptionHandler.ShowError(Properties.Resources.Rights_NoRightForSys)
                    ' Clearing the box raises this handler again, and the empty value then skips
                    ' the rights check.
                    SetComboBoxValue(cbSystem, Nothing)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same narrowing as for the system box. Profile 40 is then rejected and cleared for users
    ''' without electronic-order rights.
    ''' </summary>
    Private Sub cbProfileType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbProfileType.SelectedIndexChanged
        FilterCbOptions(cbSystem, _cbSystemSource, "AnlagenSystemID", New KeyValuePair(Of String, Object)("ProfilAusfuehrungenID", cbProfileType.SelectedValue), New KeyValuePair(Of String, Object)("AnlagenArtID", cbInstallationType.SelectedValue))
        FilterCbOptions(cbInstallationType, _cbInstallationTypeSource, "AnlagenArtID", New KeyValuePair(Of String, Object)("ProfilAusfuehrungenID", cbProfileType.SelectedValue), New KeyValuePair(Of String, Object)("AnlagenSystemID", cbSystem.SelectedValue))
        If Not ContextSecurityHelper.MayCreateElectronicOrders() AndAlso Not cbProfileType.SelectedValue Is Nothing AndAlso ValidationHelper.StringsAreEqual(cbProfileType.SelectedValue.ToString, "40") Then
            ' ProfilAusfüh. 40 Anlagen dürfen nur mittels Auftragsart 40 eingegeben werden
            ExceptionHandler.ShowError(Properties.Resources.Rights_NoRightForPA)
            SetComboBoxValue(cbProfileType, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Installation type only narrows the other two boxes; no rights check applies to it.
    ''' </summary>
    Private Sub cbInstallationType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbInstallationType.SelectedIndexChanged
        FilterCbOptions(cbSystem, _cbSystemSource, "AnlagenSystemID", New KeyValuePair(Of String, Object)("ProfilAusfuehrungenID", cbProfileType.SelectedValue), New KeyValuePair(Of String, Object)("AnlagenArtID", cbInstallationType.SelectedValue))
        FilterCbOptions(cbProfileType, _cbProfileTypeSource, "ProfilAusfuehrungenID", New KeyValuePair(Of String, Object)("AnlagenSystemID", cbSystem.SelectedValue), New KeyValuePair(Of String, Object)("AnlagenArtID", cbInstallationType.SelectedValue))
    End Sub

    ''' <summary>
    ''' Opens the attributes dialog on the shared configurator, passing the selected profile or
    ''' Nothing. On OK, the text box and SVA box mirror the configurator's new string.
    ''' </summary>
    Private Sub btnSpecialDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpecialDesign.Click
        Dim profil As String = Nothing
        If Not cbProfileType.SelectedValue Is Nothing Then
            profil = cbProfileType.SelectedValue.ToString()
        End If

        Dim sonderdesign As New Common.FrmInstallationAttributes(_configurator, profil)
        If sonderdesign.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.tbSpecialDesign.Text = _configurator.ConfigString
            chbxSVA.Checked = _configurator.ConfigString.Contains("SVA=J")
            ' This button is only enabled in edit mode, so the simulated click takes the
            ' validate-and-persist path.
            Me.btnEditOrTransfer_Click(Me.btnEditOrTransfer, System.EventArgs.Empty)
        End If
        ' A form shown with ShowDialog is not disposed on close, hence the explicit Dispose.
        sonderdesign.Dispose()
    End Sub

    Private Sub btnReadFromCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadFromCard.Click
        ' Builds a Sika from the card reader string and the articles' Autokorrektur setting. All
        ' checks and writing happen in CheckAndPersistSika.
        CheckAndPersistSika(New Sika(KartenLeser.GetSikaString, CyriVikContext.Articles.Autokorrektur))
    End Sub

    Private Sub tbSpecialDesign_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSpecialDesign.TextChanged
        ' Puts the full attribute string in the label's tooltip so it can be read in full.
        ttTheToolTip.SetToolTip(lblSpecialDesign, tbSpecialDesign.Text)
    End Sub

    Private Sub btnImportSika_Click(sender As Object, e As EventArgs) Handles btnImportSika.Click
        ' Runs only when the user may use saved cards. The dialog is seeded with the current
        ' number, and its chosen Sicherungskarte goes through the same checks as a freshly read
        ' card.
        If ContextSecurityHelper.MayUseSavedSikas Then
            Dim dialog As New frmEntriesFromStoredSikas(tbInstallationNumber.Text)
            dialog.ShowDialog()
            If dialog.DialogResult = DialogResult.OK Then CheckAndPersistSika(dialog.Sicherungskarte)
            dialog.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Sets SVA to J when checked. When unchecked it sets SVA to an empty value rather than
    ''' removing it, and the text box then shows whatever ConfigString produces. CheckAndPersistSika
    ''' calls this directly with Nothing arguments.
    ''' </summary>
    Private Sub chbSVA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chbxSVA.Click
        If chbxSVA.Checked Then
            _configurator.AddAttribute("SVA", "J")
        Else
            _configurator.AddAttribute("SVA", "")
        End If
        Me.tbSpecialDesign.Text = _configurator.ConfigString
    End Sub

    Private Sub tbInstallationNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbInstallationNumber.Leave
        ' For new installations the lookup returns at once.
        Me.RefreshMksInfo()
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Return is consumed here in edit mode to refresh the lookup. Other keys go to the base handling.
        If keyData = Keys.[Return] AndAlso _inEdit Then
            Me.RefreshMksInfo()
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function


#End Region

#Region "Public methods"
    ''' <summary>
    ''' Schreibt getätigte Änderungen auf die zusgrundeliegende DataRow, sofern vorhanden
    ''' </summary>
    Public Sub PersistChanges()
        ' Writes only in edit mode; outside it nothing is written and no event is raised. It needs
        ' AnlagenKopf and the configurator to be set.
        If _inEdit Then
            With Me.AnlagenKopf
                ' BeginEdit/EndEdit defer the row's change events and constraint checks until all
                ' columns are assigned.
                .BeginEdit()
                .AnlagenNr = tbInstallationNumber.Text
                ' This writes the supplier to the order, not to this row, and it also recomputes
                ' the customer number.
                HerstellerSpeichern(Me.SelectedSupplier)

                ' An empty combo value is stored as a null column rather than an empty string.
                ' SelectedValue must not be Nothing here, because ToString is called on it.
                If cbSystem.SelectedValue.ToString.Equals(String.Empty) Then
                    .SetAnlagenSystemNull()
                Else
                    .AnlagenSystem = cbSystem.SelectedValue.ToString
                End If
                If cbInstallationType.SelectedValue.ToString.Equals(String.Empty) Then
                    .SetAnlagenArtNull()
                Else
                    .AnlagenArt = cbInstallationType.SelectedValue.ToString
                End If
                If cbProfileType.SelectedValue.ToString.Equals(String.Empty) Then
                    .SetProfilAusfuehrungNull()
                Else
                    .ProfilAusfuehrung = cbProfileType.SelectedValue.ToString
                End If

                .EndEdit()
            End With
            ' The configurator writes its attributes only after the row edit ends, and listeners
            ' are told last.
            _configurator.PersistChanges()
            RaiseEvent ChangesPersisted(Me, EventArgs.Empty)
        End If
    End Sub

#End Region

#Region "Initialization process"
    ''' <summary>
    ''' Chooses the business unit through a fallback chain. First it tries the row's profile with
    ''' the supplier. Then it tries the supplier's preferred unit, taking the row's profile into
    ''' account when a row exists. Last it uses whichever radio is checked. The supplier comes from
    ''' the order header when an order exists, and from the combo otherwise.
    ''' </summary>
    Private Sub InitializeBu()

        Dim supplier As Hersteller
        If Not SuitableOrder Is Nothing Then
            supplier = SuitableOrder.Kopf.Hersteller(False)
        Else
            supplier = SelectedSupplier
        End If

        'BU der Anlage selbst.
        Dim bu As ArtikelBu = OrderManager.GetArticleBuByProfile(AnlagenKopf, supplier)
        If bu = ArtikelBu.NichtDefiniert Then
            'Dann in erster Linie die bevorzugte BU des Hersteller, oder aber irgendeine andere BU
            If Not AnlagenKopf Is Nothing Then
                bu = OrderManager.GetBuByHersteller(supplier, AnlagenKopf.ProfilAusfuehrung)
            Else
                bu = OrderManager.GetBuByHersteller(supplier).FirstOrDefault()
            End If

            'Dann abhängig vom angeklickten Kästchen. Aber nur wenn es explizit auch aktiv angeklickt ist.
            If bu = ArtikelBu.NichtDefiniert Then
                If rbBuObject.Checked Then bu = ArtikelBu.Object
                If rbBuSeries.Checked Then bu = ArtikelBu.Serie
            End If
        End If

        ' Applied with radio events suppressed, so the lists are not rebuilt here. SetBuRadio does
        ' nothing when the unit already matches CurrentBusinessUnit.
        SetBuRadio(bu, True)
    End Sub

    Private Sub InitializeLists(ByVal allowCliqGo As Boolean)
        ' Read once so that all three lists use the same unit and series flag.
        Dim bu As Integer = Me.CurrentBusinessUnit
        Dim seriesOnly As Boolean = OnlySeries
        'AnlagenSystem
        cbSystem.DisplayMember = "Key"
        ' DisplayMember and ValueMember are set before DataSource so the binding uses Key as the
        ' text and Value as the stored code from the start.
        cbSystem.ValueMember = "Value"
        _cbSystemSource = BindingHelper.CreateBindableInstallationSystemList(bu, IsNewInstallation, seriesOnly, True)
        cbSystem.DataSource = _cbSystemSource

        'ProfilAausführung
        cbProfileType.DisplayMember = "Key"
        cbProfileType.ValueMember = "Value"
        _cbProfileTypeSource = BindingHelper.CreateBindableProfileTypeList(bu, IsNewInstallation, seriesOnly, True)

        ' When allowCliqGo is False, the entry whose Key is "CliqGo" is removed. The Any test
        ' avoids copying the list when that entry is not present.
        If Not allowCliqGo AndAlso _cbProfileTypeSource.Any(Function(kvp) kvp.Key = "CliqGo") Then _cbProfileTypeSource = _cbProfileTypeSource.Where(Function(kvp) kvp.Key <> "CliqGo").ToList

        cbProfileType.DataSource = _cbProfileTypeSource

        'AnlagenArt
        cbInstallationType.DisplayMember = "Key"
        cbInstallationType.ValueMember = "Value"
        _cbInstallationTypeSource = BindingHelper.CreateBindableInstallationTypeList(bu, IsNewInstallation, seriesOnly, True)
        cbInstallationType.DataSource = _cbInstallationTypeSource
    End Sub

    Private Sub InitializeHersteller()
        ' The default selection is the smallest supplier code below 10000. Example: codes 12, 0
        ' and 35 give a default of "0". If every code is 10000 or more, nothing is preselected.
        Dim defaultValue As Integer = 10000
        ' The list is bound and _herstellerliste filled only on the first call; later calls only
        ' reapply the selection.
        If cbSupplier.DataSource Is Nothing Then
            cbSupplier.DisplayMember = "Key"
            cbSupplier.ValueMember = "Value"
            cbSupplier.DataSource = BindingHelper.CreateBindablerSupplierList(CyriVikContext.CurrentUser.GetHerstellerListeAsTable)
            For Each tblRow As DataRow In CyriVikContext.CurrentUser.GetHerstellerListeAsTable.Rows
                ' Column 0 holds the supplier code and must convert to Integer.
                _herstellerliste.Add(tblRow(0).ToString)
                If CType(tblRow(0), Integer) < defaultValue Then defaultValue = CType(tblRow(0), Integer)
            Next
            If defaultValue < 10000 Then cbSupplier.SelectedValue = defaultValue.ToString
        End If
        ' The order header's supplier overrides the default. Format "d" gives the numeric string
        ' that matches the combo values.
        If Not Me.SuitableOrder Is Nothing Then SetComboBoxValue(cbSupplier, Me.SuitableOrder.Kopf.Hersteller(True).ToString("d"))
    End Sub

    Private Sub InitializeData()
        ' Copies the row into the controls and creates a fresh configurator for it. With no row,
        ' nothing changes, including the configurator.
        If Not AnlagenKopf Is Nothing Then
            If Me.AnlagenKopf.IsAnlagenNrNull() Then
                Me.tbInstallationNumber.Text = String.Empty
            Else
                tbInstallationNumber.Text = Me.AnlagenKopf.AnlagenNr
                ' The card flag is set only when the row has a number; a row with a null number
                ' keeps the previous flag value.
                Me._sikaExists = OrderManager.GetSiKaForInstallation(Me.AnlagenKopf.AnlagenNr, Me.SuitableOrder) <> String.Empty
            End If
            ' SetComboBoxValue falls back to the upper-case and lower-case forms before clearing
            ' the box.
            SetComboBoxValue(cbSystem, Me.AnlagenKopf.AnlagenSystem)
            SetComboBoxValue(cbProfileType, Me.AnlagenKopf.ProfilAusfuehrung)
            SetComboBoxValue(cbInstallationType, Me.AnlagenKopf.AnlagenArt)

            _configurator = New InstallationAttributesConfigurator(Me.AnlagenKopf, CyriVikContext.Articles, Me.SuitableOrder)
            tbSpecialDesign.Text = _configurator.ConfigString
            chbxSVA.Checked = _configurator.ConfigString.Contains("SVA=J")
        End If
    End Sub

    Private Sub InitializeVisibility()
        ' anlagenKopfExists needs exactly one installation row in the order. isNewSupplier means
        ' the order's supplier is not among the user's suppliers.
        Dim anlagenKopfExists As Boolean = (Not Me.SuitableOrder Is Nothing AndAlso Me.SuitableOrder.AnlagenKopf.Rows.Count = 1)
        Dim isNewSupplier As Boolean = (Not Me.SuitableOrder Is Nothing AndAlso Not _herstellerliste.Contains(Me.SuitableOrder.Kopf.Hersteller(False).ToString("d")))

        ' Importing saved cards depends only on the right, not on edit or read-only state.
        btnImportSika.Enabled = ContextSecurityHelper.MayUseSavedSikas
        btnSpecialDesign.Enabled = Not Me.IsReadOnly AndAlso _inEdit
        btnEditOrTransfer.Enabled = Not Me.IsReadOnly
        btnCancel.Enabled = (Not Me.IsReadOnly AndAlso _inEdit)

        cbInstallationType.Enabled = Not Me.IsReadOnly AndAlso _inEdit
        cbProfileType.Enabled = Not Me.IsReadOnly AndAlso _inEdit
        cbSystem.Enabled = Not Me.IsReadOnly AndAlso _inEdit

        ' The supplier box is editable only with exactly one installation row and either a real
        ' choice (more than one supplier) or an order supplier outside the user's list. Example: a
        ' user with one supplier whose order uses that same supplier gets a disabled box.
        cbSupplier.Enabled = Not Me.IsReadOnly AndAlso _inEdit AndAlso anlagenKopfExists AndAlso (_herstellerliste.Count > 1 OrElse isNewSupplier)

        ' Internal users may edit the number even for new installations; others may edit it only
        ' for existing ones.
        If ContextSecurityHelper.MaySeePridarixIntern Then
            tbInstallationNumber.Enabled = Not IsReadOnly AndAlso _inEdit
        Else
            tbInstallationNumber.Enabled = Not Me.IsNewInstallation AndAlso Not Me.IsReadOnly AndAlso _inEdit
        End If

        ' Once a card exists, the business-unit, card and installation panels stay locked even in
        ' edit mode.
        tlpBusinessUnit.Enabled = Me.BuPanelEnabled AndAlso Not Me.IsReadOnly AndAlso _inEdit AndAlso Not SikaExists
        pnlSika.Enabled = Not Me.IsNewInstallation AndAlso Not Me.IsReadOnly AndAlso _inEdit AndAlso Not SikaExists
        lblBusinessUnit.Enabled = Not Me.IsNewInstallation AndAlso Not Me.IsReadOnly AndAlso _inEdit AndAlso Not SikaExists
        pnlInstallation.Enabled = Me.InstallationPanelEnabled AndAlso Not SikaExists

        ' The SVA box is shown only for KlauselNeu orders and users with the SVA right,
        ' independent of edit mode, but it is enabled only in edit mode.
        chbxSVA.Visible = Not Me.SuitableOrder Is Nothing AndAlso Me.SuitableOrder.AuftragsKopf.Any AndAlso Not Me.IsReadOnly AndAlso Me.SuitableOrder.AuftragsKopf(0).AuftragsArt = AuftragsArt.KlauselNeu AndAlso ContextSecurityHelper.MayCreateSVAInstallations
        chbxSVA.Enabled = Not Me.SuitableOrder Is Nothing AndAlso Me.SuitableOrder.AuftragsKopf.Any AndAlso Not Me.IsReadOnly AndAlso _inEdit
    End Sub

    ''' <summary>
    ''' Binds the row first, because every initialisation step reads AnlagenKopf.
    ''' </summary>
    Public Sub Initialize(anlagenKopfRow As DsAuftrag.AnlagenKopfRow, allowCliqGo As Boolean)
        Me.AnlagenKopf = anlagenKopfRow
        Me.Initialize(allowCliqGo)
    End Sub
    ''' <summary>
    ''' Order matters. The unit is set first because the lists depend on it, then the supplier list,
    ''' then the unit-filtered lists, then the row values selected from those lists, and finally
    ''' enablement.
    ''' </summary>
    Public Sub Initialize(ByVal allowCliqGo As Boolean)
        InitializeBu()
        InitializeHersteller()
        InitializeLists(allowCliqGo)
        InitializeData()
        InitializeVisibility()
    End Sub
#End Region

#Region "Public methods"
    ''' <summary>
    ''' Writes the supplier to the order header and recomputes the customer number of the first
    ''' order header row for the current user. Without an order it does nothing.
    ''' </summary>
    Private Sub HerstellerSpeichern(ByVal hersteller As Hersteller)
        If Not Me.SuitableOrder Is Nothing Then
            Me.SuitableOrder.Kopf.Hersteller(False) = hersteller
            Me.SuitableOrder.AuftragsKopf(0).KundenNr = UserManager.GetKundenNr(CyriVikContext.CurrentUser, hersteller)
        End If
    End Sub

    ''' <summary>
    ''' Does not restore control values or call InitializeVisibility itself; it only optionally
    ''' leaves edit mode and raises EditCanceled.
    ''' </summary>
    Public Sub CancelEdit(ByVal leaveEditMode As Boolean)
        If leaveEditMode Then
            Me.InEditMode = False
        End If
        RaiseEvent EditCanceled(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Gathers the order's first header row and the current control values, then delegates to
    ''' IsValidInternal. SuitableOrder, AnlagenKopf and all three combo values must be non-null,
    ''' because they are dereferenced before the internal null checks run.
    ''' </summary>
    Public Function IsValid(ByRef validationResult As String, Optional ByVal ignoreEmptyAaPaSys As Boolean = False, Optional ByVal isSVA As Boolean = False) As Boolean
        If Me.IsValidInternal(CyriVikContext.Articles, Me. _
                                SuitableOrder.AuftragsKopf(0), Me.AnlagenKopf.ID, tbInstallationNumber.Text, cbInstallationType.SelectedValue.ToString, _
                                cbSystem.SelectedValue.ToString(), cbProfileType.SelectedValue.ToString(), Me.CurrentBusinessUnit, _
                                validationResult, ignoreEmptyAaPaSys, isSVA) Then

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Collects every problem into one message instead of stopping at the first. Some checks ask a
    ''' Yes/No question and fail only when the answer is not Yes, so validation is interactive. When
    ''' everything passes, the returned text is empty, because every appended line comes with a
    ''' failure.
    ''' </summary>
    Private Function IsValidInternal(ByVal articles As DsArtikel, ByVal auftrKopf As DsAuftrag.AuftragsKopfRow, _
                                     ByVal instId As Guid, ByVal instNo As String, ByVal instType As String, _
                                     ByVal instSystem As String, ByVal profile As String, ByVal bu As Integer, ByRef validationResult As String, ByVal ignoreEmptyAaPaSys As Boolean, ByVal isSVA As Boolean) As Boolean

        ValidationHelper.CheckObjectIsNotNull(auftrKopf, "order")
        ValidationHelper.CheckObjectIsNotNull(articles, "articles")

        Dim successful As Boolean = True
        Dim validationErrors As New System.Text.StringBuilder

        ' An empty number is reported, but the remaining checks still run.
        If String.IsNullOrEmpty(instNo) Then
            successful = False
            validationErrors.AppendLine(Properties.Resources.InstallationValidation_InstallationNumber)
            validationErrors.AppendLine()
        End If

        If Not instNo Is Nothing Then
            ' The length limit is the MaxLength of the AnlagenNr column in the data set schema.
            If (instNo.Length > auftrKopf.MyDataSet.AnlagenKopf.AnlagenNrColumn.MaxLength) Then
                successful = False
                validationErrors.AppendLine(String.Format("{0} ({1})", Properties.Resources.InstallationValidation_WrongInstallationNumber, instNo))
                validationErrors.AppendLine()
            End If
        End If

        ' Checks against each valid installation link of this header that has a number, skipping
        ' the row with the same ID so an installation does not clash with itself. Example:
        ' A(ID1,"100") and B(ID2,"200"); changing B to "100" fails, while saving A as "100"
        ' passes.
        Dim existingAnlagenRows() As DsAuftrag.AuftragsKopf_AnlagenKopfRow = auftrKopf.GetAuftragsKopf_AnlagenKopfRows
        For Each anlagenRow As DsAuftrag.AuftragsKopf_AnlagenKopfRow In existingAnlagenRows.Where(Function(r) r.IsValid AndAlso Not r.AnlagenKopfRow.IsAnlagenNrNull)
            If anlagenRow.AnlagenKopfRow.AnlagenNr = instNo AndAlso anlagenRow.AnlagenKopfRow.ID <> instId Then
                ' Eine andere Anlage mit demselben AnlagenNr wurde gefunden.
                successful = False
                validationErrors.AppendLine(String.Format(Properties.Resources.InstallationValidation_AlreadyExists, instNo))
                validationErrors.AppendLine()
                Exit For
            End If
        Next

        ' With ignoreEmptyAaPaSys set and all three values empty, all combination checks are
        ' skipped. The system conversion check further down still runs.
        If ignoreEmptyAaPaSys AndAlso String.IsNullOrEmpty(instType) AndAlso String.IsNullOrEmpty(instSystem) AndAlso String.IsNullOrEmpty(profile) Then
            ' Wir machen gar nichts...
            ' Die Anlage darf hinzugefügt werden, auch wenn AaPaSys komplett leer ist.
        Else
            'Wir prüfen beim Hinzufügen, ob der Profiltyp zur aktuellen BU gehört
            If Not String.IsNullOrEmpty(profile) Then
                Dim changeSupplier As Boolean = False
                Dim customError As String = Nothing
                ' The supplier is read from the combo rather than from the parameters; CInt of
                ' Nothing gives 0.
                Dim supplier As Integer = CInt(cbSupplier.SelectedValue)
                ' Only the Object and Serie units are compared with the profile's unit; any other
                ' unit value skips this check.
                Select Case bu
                    Case ArtikelBu.Object
                        If OrderManager.GetArticleBuByProfile(profile, supplier) <> ArtikelBu.Object Then
                            changeSupplier = True
                            customError = Properties.Resources.InstallationValidation_NotBuConform
                        End If
                    Case ArtikelBu.Serie
                        If OrderManager.GetArticleBuByProfile(profile, supplier) <> ArtikelBu.Serie Then
                            changeSupplier = True
                            customError = Properties.Resources.InstallationValidation_NotBuConform
                        End If
                End Select

                'ProfilAusführungen die nicht mit den BUs übereinstimmen dürfen nicht eingetragen werden -> DE2085
                If changeSupplier Then
                    ' Answering Yes accepts a profile that does not match the unit.
                    If ExceptionHandler.ShowQuestion(String.Format("{0} {1}", customError, Properties.Resources.Continue_anyway), , MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
                        successful = False
                        validationErrors.AppendLine(customError)
                        validationErrors.AppendLine()
                    End If
                End If
            End If

            ' Each allowed list is computed from the other two selections, the same way
            ' FilterCbOptions narrows the boxes.
            Dim paFilter As New KeyValuePair(Of String, Object)("ProfilAusfuehrungenID", cbProfileType.SelectedValue)
            Dim sysFilter As New KeyValuePair(Of String, Object)("AnlagenSystemID", cbSystem.SelectedValue)
            Dim aaFilter As New KeyValuePair(Of String, Object)("AnlagenArtID", cbInstallationType.SelectedValue)

            Dim allowedInstallationTypes As New List(Of String)(Me.GetValidValueList(_cbInstallationTypeSource, "AnlagenArtID", paFilter, sysFilter))
            Dim allowedSystems As New List(Of String)(Me.GetValidValueList(_cbSystemSource, "AnlagenSystemID", paFilter, aaFilter))
            Dim allowedProfiles As New List(Of String)(Me.GetValidValueList(_cbProfileTypeSource, "ProfilAusfuehrungenID", aaFilter, sysFilter))

            ' An empty installation type on an SVA installation, or when isSVA is passed, is
            ' treated as H for the combination check only; the combo box itself is not changed.
            If String.IsNullOrEmpty(instType) AndAlso Not IsNothing(auftrKopf.MyDataSet.Anlage) AndAlso (auftrKopf.MyDataSet.Anlage.IsSVA Or isSVA) Then
                instType = "H"
            End If

            'Bei einer Kombination, die nicht in der DB ist fragen wir, ob wir diese trotzdem übernehmen sollen
            If Not allowedInstallationTypes.Contains(instType) Or Not allowedProfiles.Contains(profile) Or Not allowedSystems.Contains(instSystem) Then
                If ExceptionHandler.ShowQuestion(String.Format("{0} {1}", Properties.Resources.InstallationValidation_InvalidCombination, Properties.Resources.Continue_anyway), , MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
                    successful = False
                    validationErrors.AppendLine(Properties.Resources.InstallationValidation_InvalidCombination)
                End If
            End If

            ' For profiles 15 and 23 on KlauselNeu orders, non-internal users need both the SVA
            ' right and a checked SVA box. Each missing one adds its own message.
            Select Case profile
                Case "15", "23"

                    If auftrKopf.AuftragsArt = AuftragsArt.KlauselNeu AndAlso Not ContextSecurityHelper.MaySeePridarixIntern Then 'bei Klausel auf Neu prüfen
                        If Not ContextSecurityHelper.MayCreateSVAInstallations Then
                            successful = False
                            'DE369 bescheid wegen Knowhow (PA15-Text geändert)
                            validationErrors.AppendLine(Properties.Resources.Rights_NoRightForPA) 'DE1684

                        End If

                        If Not chbxSVA.Checked Then
                            successful = False
                            validationErrors.AppendLine(Properties.Resources.InstallationValidation_PA_SVA)
                        End If
                    End If
            End Select

            ' For electronic orders, profile 40 or 41, or system R12 or E, triggers a question,
            ' and any answer other than Yes fails.
            If Not IsNothing(auftrKopf) AndAlso auftrKopf.AuftragsArt = AuftragsArt.ElektronischeBestellung Then
                Dim selectedProfile As String = cbProfileType.SelectedValue.ToString
                If selectedProfile = "40" OrElse selectedProfile = "41" OrElse CStr(cbSystem.SelectedValue) = "R12" OrElse CStr(cbSystem.SelectedValue) = "E" Then
                    If ExceptionHandler.ShowQuestion(Properties.Resources.InstallationValidation_ElectronicReorder, , MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
                        successful = False
                        validationErrors.AppendLine(Properties.Resources.CheckOrder_NoElectronicThisOrderType)
                    End If
                End If
            End If

        End If

        ' Runs whenever CheckSystemType is set, whichever branch ran above. Any conversion result
        ' other than Keine fails without asking.
        If CheckSystemType AndAlso InfoManager.OrderManager.IsConvertSystemRequired(cbSystem.SelectedValue.ToString(), Me.AnlagenKopf) <> AnlagenTypKonvertierung.Keine Then
            successful = False
            validationErrors.AppendLine(Properties.Resources.ConvertSystem_NotAllowed)
        End If


        If Not successful Then
            ' The intro line is inserted in front only when something failed.
            validationErrors.Insert(0, Properties.Resources.InstallationValidation_MessageIntro + vbNewLine + vbNewLine)
        End If

        validationResult = validationErrors.ToString
        Return successful
    End Function


#End Region

#Region "Sika"
    Public Sub ReadSiKa()
        ' Drives the buttons in code: enter edit mode, read the card, then cancel if Cancel is
        ' still enabled. A successful read leaves edit mode and refreshes enablement, which
        ' disables Cancel. A failed read reinitialises while still in edit mode, so the cancel
        ' runs.
        If Not _inEdit AndAlso btnEditOrTransfer.Enabled AndAlso Not Me.SikaExists Then
            btnEditOrTransfer.PerformClick()
            btnReadFromCard.PerformClick()
            If btnCancel.Enabled Then btnCancel.PerformClick()
        End If
    End Sub

    Private ReadOnly Property SikaExists As Boolean
        Get
            Return _sikaExists
        End Get
    End Property
    Private _sikaExists As Boolean
#End Region

#Region "Preset-String processing"

    ''' <summary>
    ''' Builds comma-separated key=value pairs for supplier, system, profile and type, then appends
    ''' the design string, and trims trailing commas. Example: supplier 0, system X, profile 12,
    ''' empty type and no design give "Supplier=0,SYS=X,PA=12,AA=". SetByConfigString reads this
    ''' format back.
    ''' </summary>
    Public Function GetConfigString() As String
        Dim result As String = String.Empty
        result &= String.Format("{0}={1},", "Supplier", cbSupplier.SelectedValue)
        result &= String.Format("{0}={1},", "SYS", cbSystem.SelectedValue)
        result &= String.Format("{0}={1},", "PA", cbProfileType.SelectedValue)
        result &= String.Format("{0}={1},", "AA", cbInstallationType.SelectedValue)
        If Not String.IsNullOrEmpty(Me.tbSpecialDesign.Text) Then
            result &= String.Format("{0}", Me.tbSpecialDesign.Text)
        End If

        Return result.TrimEnd(","c)
    End Function

    ''' <summary>
    ''' Splits on commas and keeps only the parts containing '='. The four known keys go to the
    ''' combo boxes, and any other key goes to the configurator and the design text. Only the text
    ''' between the first and second '=' is used as the value. Any non-empty input returns True.
    ''' </summary>
    Public Function SetByConfigString(ByVal presetString As String) As Boolean
        If String.IsNullOrEmpty(presetString) Then
            Return False
        Else
            For Each keyValuePair As String In presetString.Split(","c).Where(Function(s) s.Contains("="))
                Select Case keyValuePair.Split("="c)(0)
                    Case "Supplier"
                        ' Setting SelectedValue directly fires the change handlers, so filtering
                        ' runs after each key, in the order the keys appear.
                        cbSupplier.SelectedValue = keyValuePair.Split("="c)(1)
                    Case "SYS"
                        cbSystem.SelectedValue = keyValuePair.Split("="c)(1)
                    Case "PA"
                        cbProfileType.SelectedValue = keyValuePair.Split("="c)(1)
                    Case "AA"
                        cbInstallationType.SelectedValue = keyValuePair.Split("="c)(1)
                    Case Else
                        _configurator.AddAttribute(keyValuePair.Split("="c)(0), keyValuePair.Split("="c)(1))
                        tbSpecialDesign.Text += String.Format(",{0}", keyValuePair)

                End Select

            Next
            Me.chbxSVA.Checked = presetString.Contains("SVA=J")
            ' Persisting writes only in edit mode; outside it the values stay in the controls
            ' only.
            Me.PersistChanges()
            Return True
        End If
    End Function
#End Region

#Region "Helper methods"
    ''' <summary>
    ''' Returns early when the unit already equals CurrentBusinessUnit, which itself reads the
    ''' supplier and radios. Object or Serie selects supplier "0"; any other value is used directly
    ''' as a supplier code. Example: Serie checks the series radio and sets the supplier to "0".
    ''' </summary>
    Private Sub SetBuRadio(ByVal bu As Integer, ByVal surpressEvents As Boolean)
        If bu = Me.CurrentBusinessUnit Then Exit Sub

        ' With surpressEvents False, the radio changes rebuild the lists and reload data through
        ' rbBu_CheckedChanged. The flag is always reset at the end.
        If surpressEvents Then _surpressRadioEvents = True

        rbBuObject.Visible = True
        rbBuSeries.Visible = True

        rbBuObject.Checked = bu = ArtikelBu.Object
        rbBuSeries.Checked = bu = ArtikelBu.Serie

        If bu = ArtikelBu.Object OrElse bu = ArtikelBu.Serie Then
            ' Changing the supplier fires cbsupplier_selctValueChange, which in edit mode saves
            ' the supplier and rebuilds the lists.
            If cbSupplier.SelectedValue Is Nothing OrElse cbSupplier.SelectedValue.ToString <> "0" Then cbSupplier.SelectedValue = "0"
        Else
            If cbSupplier.SelectedValue Is Nothing OrElse cbSupplier.SelectedValue.ToString <> bu.ToString Then cbSupplier.SelectedValue = bu.ToString
        End If

        _surpressRadioEvents = False
    End Sub

    ''' <summary>
    ''' Gibt eine Liste aller zulässigen Werte für einen Filter zurück
    ''' </summary>
    ''' <param name="source">Quelle, auf welcher gefiltert werden soll</param>
    ''' <param name="outputColumnName">Name der Spalte, für welche wir einen Filter liefern sollen</param>
    ''' <param name="conditions">Sämtliche bereits bestehenden Bedingungen</param>
    Private Function GetValidValueList(ByVal source As IEnumerable(Of KeyValuePair(Of String, String)), ByVal outputColumnName As String, ByVal ParamArray conditions() As KeyValuePair(Of String, Object)) As IEnumerable(Of String)
        ' Returns Nothing when the source is missing or a filter is already running. Conditions
        ' with null or empty values are dropped, so an unselected box does not restrict the
        ' result. The Finally block resets the flag even though the Try returns.
        If source Is Nothing OrElse _isFilteringCbOptions Then Return Nothing

        _isFilteringCbOptions = True
        Try
            Return InformationManager.InfoManager.Current.ArticleManager.GetFilteredSystemDataValues(CurrentBusinessUnit, IsNewInstallation, OnlySeries, outputColumnName, conditions.Where(Function(c) Not c.Value Is Nothing AndAlso c.Value.ToString.Length > 0).Select(Function(c) New KeyValuePair(Of String, String)(c.Key, c.Value.ToString)))
        Finally
            _isFilteringCbOptions = False
        End Try
    End Function

    ''' <summary>
    ''' Rebinds a box to the entries of its full source whose value is empty or allowed by the other
    ''' boxes' selections, then restores the selection. The shared flag suppresses the nested
    ''' filtering that rebinding fires.
    ''' </summary>
    Private Sub FilterCbOptions(ByVal comboBox As ComboBox, ByVal source As IEnumerable(Of KeyValuePair(Of String, String)), ByVal outputColumnName As String, ByVal ParamArray conditions() As KeyValuePair(Of String, Object))
        If source Is Nothing OrElse _isFilteringCbOptions Then Exit Sub

        _isFilteringCbOptions = True
        Try
            Dim validValues As IEnumerable(Of String) = InformationManager.InfoManager.Current.ArticleManager.GetFilteredSystemDataValues(CurrentBusinessUnit, IsNewInstallation, OnlySeries, outputColumnName, conditions.Where(Function(c) Not c.Value Is Nothing AndAlso c.Value.ToString.Length > 0).Select(Function(c) New KeyValuePair(Of String, String)(c.Key, c.Value.ToString)))
            ' Captured before rebinding, which resets the selection. IIf evaluates both arms, so
            ' SelectedValue is read even when nothing is selected.
            Dim comboBoxValue As String = IIf(comboBox.SelectedIndex = -1, String.Empty, comboBox.SelectedValue).ToString
            ' Entries with an empty Value are always kept, so a blank choice remains.
            Dim newDataSource As List(Of KeyValuePair(Of String, String)) = source.Where(Function(s) String.IsNullOrEmpty(s.Value) OrElse validValues.Contains(s.Value)).ToList

            comboBox.SuspendLayout()
            comboBox.DataSource = newDataSource
            ' With exactly two entries, each non-empty one is selected in turn, so the last
            ' non-empty entry ends up selected. With the usual single blank entry, the one real
            ' option is chosen automatically.
            If newDataSource.Count = 2 Then
                For Each row In newDataSource.Where(Function(pair1) pair1.Value <> String.Empty)
                    comboBox.SelectedValue = row.Value
                Next
            Else
                ' Otherwise the previous value is reselected only if it is still present; if not,
                ' the box keeps whatever rebinding selected.
                If comboBoxValue.ToString.Length > 0 Then
                    For Each row In newDataSource
                        If row.Value = comboBoxValue Then comboBox.SelectedValue = comboBoxValue
                    Next
                End If
            End If

            comboBox.ResumeLayout()
        Finally
            _isFilteringCbOptions = False
        End Try
    End Sub

    ''' <summary>
    ''' Checks the card in order: it was read correctly, it complies with the first order header,
    ''' and it is not already recorded for its number. Each failed check shows its message and
    ''' stops. Then the controls are filled from the card and validated. Only valid data records the
    ''' card string, persists, leaves edit mode and raises SikaAdded.
    ''' </summary>
    Private Sub CheckAndPersistSika(ByVal sika As Sika)
        If Not sika.SikaOk Then
            ExceptionHandler.ShowInformation(Properties.Resources.SiKa_Error_ReadingCard, Properties.Resources.SiKa)
        Else

            Dim errorMessage As String = String.Empty
            If Not OrderManager.IsSiKaOrderCompliant(sika, Me.SuitableOrder.AuftragsKopf(0), errorMessage) Then
                ExceptionHandler.ShowInformation(Properties.Resources.SiKa_Error_InstallationNotSuitable, Properties.Resources.SiKa)
            Else

                If Not OrderManager.GetSiKaForInstallation(sika.AnlagenNummer, Me.SuitableOrder).Equals(String.Empty) Then
                    ExceptionHandler.ShowInformation(Properties.Resources.SiKa_Error_ReadTwice, Properties.Resources.SiKa)

                Else
                    'Anschliessend wird versucht, die SiKa einzutragen
                    If cbSupplier.SelectedValue Is Nothing OrElse CType(cbSupplier.SelectedValue, Integer) = 0 Then
                        SetBuRadio(sika.BU, False)
                    End If

                    tbInstallationNumber.Text = sika.AnlagenNummer
                    SetComboBoxValue(cbSystem, sika.AnlagenSystem)
                    SetComboBoxValue(cbProfileType, sika.WertPA)

                    ' A card type of SVA is not a combo value; SVA is carried by the check box
                    ' instead.
                    If Not String.IsNullOrEmpty(sika.AnlagenArt) AndAlso sika.AnlagenArt.ToUpper <> "SVA" Then SetComboBoxValue(cbInstallationType, sika.AnlagenArt)

                    Me.chbxSVA.Checked = sika.SVA
                    ' Setting Checked in code does not raise Click, so the handler is called
                    ' directly to sync the SVA attribute and design text.
                    chbSVA_Click(Nothing, Nothing)

                    ' Set before validation so a later visibility refresh locks the panels; it is
                    ' cleared again on failure.
                    Me._sikaExists = True

                    Dim validationResult As String = String.Empty
                    If IsValid(validationResult, , chbxSVA.Checked) Then
                        Me.SuitableOrder.SikaStrings.AddNewSikaStringsRow(sika.SikaString, True)
                        Me.PersistChanges()
                        Me.InEditMode = False
                        Me.InitializeVisibility()
                        RaiseEvent SikaAdded(Me, sika)
                    Else
                        ExceptionHandler.ShowInformation(validationResult, Properties.Resources.InstallationValidation_ValidationFailed)
                        ' Full reinitialisation reloads the unchanged row, discarding the card's
                        ' values from the controls.
                        Me._sikaExists = False
                        ' Derived from the order header so that reinitialising keeps the profile
                        ' entry the order allows.
                        Dim allowCliqGo As Boolean = Not Me.SuitableOrder Is Nothing AndAlso Not Me.SuitableOrder.Kopf Is Nothing AndAlso Me.SuitableOrder.Kopf.CliqGo
                        Me.Initialize(allowCliqGo)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tries the value as given, then in upper case, then in lower case, and falls back to the
    ''' empty value; a Nothing input selects the empty value. A failed match shows up as
    ''' SelectedValue being Nothing after the assignment. Example: the row holds "k" and the list
    ''' has "K", so the upper-case attempt matches.
    ''' </summary>
    Private Shared Sub SetComboBoxValue(ByVal cb As System.Windows.Forms.ComboBox, ByVal val As String)
        If val Is Nothing Then
            cb.SelectedValue = String.Empty
        Else
            cb.SelectedValue = val
            If cb.SelectedValue Is Nothing Then
                cb.SelectedValue = val.ToUpper
                If cb.SelectedValue Is Nothing Then
                    cb.SelectedValue = val.ToLower
                    If cb.SelectedValue Is Nothing Then
                        cb.SelectedValue = String.Empty
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up the typed number. On a hit it copies the found order's supplier, first installation
    ''' row and attribute rows into the controls and context, then raises SplFound. On a miss it
    ''' resets the three boxes, the design text and CyriVikContext.CurrentLockchart.
    ''' </summary>
    Private Sub RefreshMksInfo()
        If IsNewInstallation Then Exit Sub

        Me.SuspendLayout()
        Dim requestedOrder As DsAuftrag = Nothing
        Try
            ' Trimmed and upper-cased so " ab1 " and "AB1" share one cache entry and one query.
            Dim installationNo As String = Me.tbInstallationNumber.Text.Trim.ToUpper
            ' No auch als String auffasssen. Alphanumerisch.
            If _cachedMksInfo.Key = installationNo Then
                requestedOrder = _cachedMksInfo.Value
            ElseIf Not String.IsNullOrWhiteSpace(installationNo) AndAlso installationNo <> "0" Then
                requestedOrder = InfoManager.OrderManager.GetLatestLockchart(installationNo)

            End If

            If Not requestedOrder Is Nothing Then

                If Not Me.SuitableOrder Is Nothing Then
                    ' Written directly on the header; unlike HerstellerSpeichern, this does not
                    ' touch the customer number.
                    Me.SuitableOrder.Kopf.Hersteller(False) = requestedOrder.Kopf.Hersteller(False)

                End If

                Dim anlageRow As DsAuftrag.AnlagenKopfRow = requestedOrder.AnlagenKopf(0)

                ' Replaces the typed text with the number as stored in the found order.
                tbInstallationNumber.Text = anlageRow.AnlagenNr

                ' Direct assignments trigger the filter handlers, and null columns leave their box
                ' as it was.
                If Not anlageRow.IsAnlagenSystemNull Then cbSystem.SelectedValue = anlageRow.AnlagenSystem
                If Not anlageRow.IsAnlagenArtNull Then cbInstallationType.SelectedValue = anlageRow.AnlagenArt
                If Not anlageRow.IsProfilAusfuehrungNull Then cbProfileType.SelectedValue = anlageRow.ProfilAusfuehrung

                For Each mksRow As DsAuftrag.MerkmaleRow In anlageRow.GetMerkmale(False)
                    ' Attributes are added to the existing configurator rather than to a new one.
                    _configurator.AddAttribute(mksRow.Merkmal, mksRow.Auspraegung)
                Next
                tbSpecialDesign.Text = _configurator.ConfigString
                anlageRow = Nothing


                CyriVikContext.CurrentLockchart = requestedOrder

                RaiseEvent SplFound(Me, New EventArgs())
            Else
                ' Index 0 is the first entry of each list, and the filter handlers then run
                ' against it.
                If cbProfileType.Items.Count > 0 Then cbProfileType.SelectedIndex = 0
                If cbSystem.Items.Count > 0 Then cbSystem.SelectedIndex = 0
                If cbInstallationType.Items.Count > 0 Then cbInstallationType.SelectedIndex = 0

                tbSpecialDesign.Text = String.Empty

                CyriVikContext.CurrentLockchart = Nothing
            End If

            ' Cached on both paths, with Nothing stored for a miss.
            _cachedMksInfo = New KeyValuePair(Of String, DsAuftrag)(installationNo, requestedOrder)

        Finally
            ' ResumeLayout(True) applies the layout changes suspended during the update.
            Me.ResumeLayout(True)
        End Try

    End Sub
#End Region

End Class
