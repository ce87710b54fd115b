' First wizard step that decides which installation an order's cylinder data belongs to. The
' installation can come from a Sika read by the card reader, from a stored Sika picked in a
' dialog, from a key number looked up locally or through the web service, or from a typed
' installation number. SetBySika and SucheAnlNr feed their results through the LastFoundAnlNr
' setter, which keeps the labels and buttons in step. UnloadControl then turns the result into an
' installation row on the order and may copy lockchart data into it. It finally writes everything
' into the shared ZylExpressContext for the later steps.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Common.Enums

Public Class ctlZylExpressWizard_01_Sika
    Inherits WizardControl

    Public Property Auftrag() As DsAuftrag
    ''' <summary>
    ''' Key of the ZylExpressContext entry in the wizard's shared Context dictionary; later steps
    ''' read the values UnloadControl stores under it.
    ''' </summary>
    Friend Const ZylexpressContextKey As String = "ZylExpressContext"

    Private ReadOnly _nurSchl As Boolean = False
    Private ReadOnly _anlagenNr As String
    Private ReadOnly _schlNr As String
    Private ReadOnly _artikel As DsArtikel


    ''' <summary>
    ''' Installation row added to Auftrag; UnloadControl only creates one when this is still
    ''' Nothing, so a row built from a Sika takes precedence.
    ''' </summary>
    Private _lastInstallation As DsAuftrag.AnlagenKopfRow
    Private _sika As Sika
    Private _searchedSchlNr As String = String.Empty
    ''' <summary>
    ''' Row returned by the local key number lookup; it is copied into the order in UnloadControl
    ''' only if no Sika row exists.
    ''' </summary>
    Private _lastfoundAnl As DsAuftrag.AnlagenKopfRow = Nothing
    Private _lastfoundAnlNr As String = String.Empty
    ''' <summary>
    ''' Last normalised key number handled on Leave, so leaving the box unchanged does not repeat
    ''' the lookup, which may call the web service.
    ''' </summary>
    Private _lastSchlNrTxt As String = ""

    Public Sub New(order As DsAuftrag, artikel As DsArtikel, anlNr As String, snr As String, sika As Sika, Optional ByVal nurSchl As Boolean = False)
        InitializeComponent()

        ValidationHelper.CheckObjectIsNotNull(order, "order")
        ValidationHelper.CheckObjectIsNotNull(artikel, "artikel")

        If order Is Nothing Then
            order = InfoManager.Current.OrderManager.GetNewOrder()
        End If

        ' An order without a header row gets one of type Zylinder before the step uses it.
        If order.AuftragsKopf.Rows.Count = 0 Then
            InfoManager.Current.OrderManager.AddNewAuftragsKopfRow(order, AuftragsArt.Zylinder, "n", CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)
        End If

        btnImportSika.Image = My.Resources.CopySikasBlau.ToBitmap
        btnReadFromCard.Text = Resources.Button_ReadSika
        lblSchlNr.Text = Resources.Wizard_Schliessungsnummer_suchen
        lblAnlNr.Text = String.Format(Resources.Wizard_Anlage, "")
        lblInstNo.Text = String.Empty

        ' Only users allowed to use saved Sikas get the import button; the LastFoundAnlNr setter
        ' and SucheAnlNr change this state later.
        btnImportSika.Enabled = ContextSecurityHelper.MayUseSavedSikas

        Auftrag = order
        _artikel = artikel
        _nurSchl = nurSchl

        _anlagenNr = anlNr
        _schlNr = snr

        _sika = sika

    End Sub

    ''' <summary>
    ''' Values passed to the constructor prefill the boxes and lock them. VB compares Nothing equal
    ''' to String.Empty, so a Nothing argument is treated as absent.
    ''' </summary>
    Private Sub ctlZylExpressWizard_01_Sika_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If _anlagenNr <> String.Empty Then
            txtAnlNr.Text = _anlagenNr
            txtAnlNr.Enabled = False
            LastFoundAnlNr = _anlagenNr
        End If

        If _schlNr <> String.Empty Then
            txtSchlNr.Text = _schlNr
            txtSchlNr.Enabled = False
            _searchedSchlNr = txtSchlNr.Text
        End If

        ' A Sika passed in is applied after the prefill, so its installation number and locked
        ' inputs override the text values.
        If _sika IsNot Nothing Then
            SetBySika(_sika)
        End If

        OnStatusChanged(EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Shared handler for both buttons; it tells them apart by the sender's name. The Sika display
    ''' is cleared first, so a cancelled or rejected read leaves the indicator hidden.
    ''' </summary>
    Private Sub ReadSika(sender As Object, e As EventArgs) Handles btnReadFromCard.Click, btnImportSika.Click
        pbSika.Visible = False
        pbSika.Image = My.Resources.white.ToBitmap
        lblSika.Text = String.Empty

        Dim sicherungsKarte As Sika = Nothing
        If CType(sender, Button).Name = btnReadFromCard.Name Then
            Dim sikaString As String = KartenLeser.GetSikaString
            If IsNothing(sikaString) Then Exit Sub
            sicherungsKarte = New Sika(sikaString)
        ElseIf CType(sender, Button).Name = btnImportSika.Name Then
            If Not ContextSecurityHelper.MayUseSavedSikas Then Exit Sub
            Using frmEntriesFromStoredSikas As New frmEntriesFromStoredSikas(LastFoundAnlNr)
                frmEntriesFromStoredSikas.ShowDialog()
                If Not frmEntriesFromStoredSikas.DialogResult = DialogResult.OK Then Exit Sub
                sicherungsKarte = frmEntriesFromStoredSikas.Sicherungskarte
            End Using
        End If

        If Not IsNothing(sicherungsKarte) Then
            ' A card is accepted only when SikaOk is set and its installation number has at most 8
            ' characters, the same limit enforced on txtAnlNr. Other cards are ignored without a
            ' message.
            If sicherungsKarte.SikaOk AndAlso sicherungsKarte.AnlagenNummer.Length <= 8 Then
                SetBySika(sicherungsKarte)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds an installation row built from the Sika to the order and stores the Sika's BU in the
    ''' context. It then shows the card and disables both buttons and both boxes, so the
    ''' installation can't be changed on this step afterwards.
    ''' </summary>
    Private Sub SetBySika(sika As Sika)
        _sika = sika
        _lastInstallation = InfoManager.Current.OrderManager.AddNewAnlageBySiKa(Auftrag, _sika)

        GetContext.BU = _sika.BU

        pbSika.Image = My.Resources.Sika_ok.ToBitmap
        pbSika.Visible = True
        lblSika.Text = _sika.SikaString
        LastFoundAnlNr = _sika.AnlagenNummer
        ' BU was stored above, so the setter has already labelled the number as a series. For
        ' GnetArt it also wrote the number into txtAnlNr; here it is moved to the key number box
        ' instead.
        If _sika.BU = ArtikelBu.GnetArt Then
            txtSchlNr.Text = _sika.AnlagenNummer
            txtAnlNr.Text = String.Empty
        End If


        btnImportSika.Enabled = False
        btnReadFromCard.Enabled = False
        txtAnlNr.Enabled = False
        txtSchlNr.Enabled = False
        OnStatusChanged(EventArgs.Empty)
    End Sub


    ''' <summary>
    ''' Going back is always disabled on this step.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Resources.ZylExpress_Step1_Title
        End Get
    End Property

    ''' <summary>
    ''' Setting a value writes it into txtAnlNr and refreshes the label, the search button and the
    ''' import button. An empty value clears the label, enables import and shows the search button.
    ''' A non-empty value labels the number as series or installation by BU and hides the search
    ''' button. Import is enabled only if stored Sikas exist for that number, and any exception
    ''' disables it.
    ''' </summary>
    Private Property LastFoundAnlNr() As String
        Get
            Return _lastfoundAnlNr
        End Get
        Set(ByVal anr As String)

            ' Reassigning the same value does nothing, which also skips opening the stored Sikas
            ' form just to count its entries.
            If _lastfoundAnlNr = anr Then Exit Property

            txtAnlNr.Text = anr
            _lastfoundAnlNr = anr


            If anr.Length = 0 Then
                lblInstNo.Text = String.Empty
                btnImportSika.Enabled = True
                btnSchlNrSuche.Visible = True
                Exit Property
            End If

            If GetContext.BU = ArtikelBu.GnetArt Then
                lblInstNo.Text = String.Format(Resources.Wizard_Serie, anr)
            Else
                lblInstNo.Text = String.Format(Resources.Wizard_Anlage, anr)
            End If
            btnSchlNrSuche.Visible = False

            Try
                ' Without the saved Sikas right, the import button keeps whatever state it had.
                If Not ContextSecurityHelper.MayUseSavedSikas Then Exit Property
                Using frmEntriesFromStoredSikas As New frmEntriesFromStoredSikas(anr)
                    btnImportSika.Enabled = frmEntriesFromStoredSikas.AnzahlEintraege > 0
                End Using
            Catch ex As Exception
                btnImportSika.Enabled = False
            End Try

        End Set
    End Property

    ''' <summary>
    ''' Normalises the key number before searching; for example " ab 12 " becomes "AB12".
    ''' </summary>
    Private Sub txtSchlNr_Leave(sender As Object, e As EventArgs) Handles txtSchlNr.Leave
        txtSchlNr.Text = txtSchlNr.Text.ToUpper
        txtSchlNr.Text = txtSchlNr.Text.Replace(" ", "")
        If txtSchlNr.Text = _lastSchlNrTxt Then Exit Sub

        _lastSchlNrTxt = txtSchlNr.Text

        SucheAnlNr()
    End Sub
    ''' <summary>
    ''' The number is uppercased here but not trimmed; UnloadControl trims it when it creates the
    ''' row.
    ''' </summary>
    Private Sub txtAnlNr_Leave(sender As Object, e As EventArgs) Handles txtAnlNr.Leave
        txtAnlNr.Text = txtAnlNr.Text.ToUpper
        LastFoundAnlNr = txtAnlNr.Text
        OnStatusChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Next is allowed when the order already has an installation, when the installation number has
    ''' 1 to 8 characters, or when the key number has at least 8 characters. For example, an empty
    ''' installation number with key number "ABCDEFGH" enables Next.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get

            Return Auftrag.AnlagenKopf.Rows.Count > 0 Or
                (txtAnlNr.Text.Length > 0 And txtAnlNr.Text.Length <= 8) Or
                txtSchlNr.Text.Length >= 8
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Resources.Buttons_Next
        End Get
    End Property


    ''' <summary>
    ''' Picks the installation in priority order: the Sika row, then a copy of the row found by key
    ''' number (BU ZylinderArt), then a new row from the typed number. The new row gets BU GnetArt
    ''' if the key number matches the series pattern, otherwise ZylinderArt.
    ''' </summary>
    Public Overrides Function UnloadControl() As Boolean

        Dim ctx = GetContext

        If IsNothing(_lastInstallation) And Not IsNothing(_lastfoundAnl) Then
            _lastInstallation = Auftrag.AddNewAnlageByOldAnlagenkopf(_lastfoundAnl)
            ctx.BU = ArtikelBu.ZylinderArt
        End If

        If IsNothing(_lastInstallation) And txtAnlNr.Text.Length > 0 Then
            _lastInstallation = Auftrag.AnlagenKopf.AddNewAnlagenKopfRow(txtAnlNr.Text.Trim())
            If BasicHelper.RegExSnrSerie.IsMatch(txtSchlNr.Text) Then
                ctx.BU = ArtikelBu.GnetArt
            Else
                ctx.BU = ArtikelBu.ZylinderArt
            End If
        End If

        ' A non-empty installation number guarantees the block above has set _lastInstallation, so
        ' the copy below always has a row to write to.
        If ctx.BU = ArtikelBu.ZylinderArt And txtAnlNr.Text.Length > 0 Then
            ctx.SPL = InfoManager.Current.OrderManager.GetLatestLockchart(txtAnlNr.Text)

            ' OrElse keeps Anlage from being read when SPL is Nothing. A missing or empty
            ' lockchart leaves SPL as Nothing in the context.
            If IsNothing(ctx.SPL) OrElse IsNothing(ctx.SPL.Anlage) OrElse (ctx.SPL.AnlagenKopf.Count = 0) Then
                ctx.SPL = Nothing
            Else
                Dim aNeu = ctx.SPL.Anlage


                _lastInstallation.AnlagenSystem = aNeu.AnlagenSystem
                _lastInstallation.ProfilAusfuehrung = aNeu.ProfilAusfuehrung
                _lastInstallation.AnlagenArt = aNeu.AnlagenArt
                ' Nullable typed DataSet columns throw when read while null, so the codes are
                ' copied only when present; otherwise the row keeps its own values.
                If Not aNeu.IsSobezKennzahlSNull Then
                    _lastInstallation.SobezKennzahlS = aNeu.SobezKennzahlS
                End If
                If Not aNeu.IsSobezKennzahlZNull Then
                    _lastInstallation.SobezKennzahlZ = aNeu.SobezKennzahlZ
                End If

                For Each m As DsAuftrag.MerkmaleRow In aNeu.GetMerkmale(False)
                    _lastInstallation.SetAnlagenkopfdatenUnique(m.Merkmal, m.Auspraegung)
                Next
            End If
        End If

        ' Hands every result of this step to the shared context before the base class unloads the
        ' control.
        ctx.Order = Auftrag
        ctx.Artikel = _artikel
        ctx.LastInstallation = _lastInstallation
        ctx.LastSika = _sika
        ctx.SearchedSchlNr = _searchedSchlNr
        ctx.NurSchl = _nurSchl
        Return MyBase.UnloadControl()

    End Function

    ''' <summary>
    ''' First resets the controls and the searched number, so an empty key number leaves a clean,
    ''' editable state. After a local lookup hit, the installation box is locked. On a miss it asks
    ''' the web service and uses the first returned entry, trimmed.
    ''' </summary>
    Private Sub SucheAnlNr()
        btnImportSika.Enabled = True
        lblInstNo.Text = String.Empty
        _searchedSchlNr = String.Empty
        txtAnlNr.Enabled = True
        txtSchlNr.BackColor = PositionLineColors.StandardBackgroundColour
        btnSchlNrSuche.Visible = False

        If String.IsNullOrEmpty(txtSchlNr.Text) Then Exit Sub

        _searchedSchlNr = txtSchlNr.Text

        Try

            Cursor = Cursors.WaitCursor

            Dim anl As DsAuftrag.AnlagenKopfRow = InfoManager.Current.OrderManager.GetAnlageForKeyNumber(txtSchlNr.Text)
            If Not IsNothing(anl) Then
                _lastfoundAnl = anl
                LastFoundAnlNr = anl.AnlagenNr.ToUpper

                txtAnlNr.Enabled = False
            Else
                _lastfoundAnl = Nothing
                LastFoundAnlNr = String.Empty
                Dim substrSchl As String() = InfoManager.Current.OrderManager.GetAnlagennummerBySchlNr(txtSchlNr.Text, CyriVikContext.Current.CurrentUserDs, CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl, False)
                If Not IsNothing(substrSchl) AndAlso Not IsNothing(substrSchl(0)) Then
                    LastFoundAnlNr = substrSchl(0).Trim
                ElseIf Not txtSchlNr.Text.IsObjektSchlNr Then
                    If Not BasicHelper.RegExSnrSerie.IsMatch(txtSchlNr.Text) Then
                        txtSchlNr.BackColor = PositionLineColors.Errorbackgroundcolor
                    Else
                        GetContext.BU = ArtikelBu.GnetArt
                        LastFoundAnlNr = txtSchlNr.Text
                    End If
                End If
            End If

        Catch ex As Exception
            Throw

        Finally
            Cursor = Cursors.Default
        End Try

        OnStatusChanged(EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Creates the context on first access, so every reader and writer shares one instance per
    ''' wizard Context.
    ''' </summary>
    Private ReadOnly Property GetContext() As ZylExpressContext
        Get
            If Not Context.ContainsKey(ZylexpressContextKey) Then
                Context(ZylexpressContextKey) = New ZylExpressContext
            End If

            Return CType(Context(ZylexpressContextKey), ZylExpressContext)
        End Get
    End Property

    ''' <summary>
    ''' Flags installation numbers longer than 8 characters on every keystroke and raises a status
    ''' change, so the Next button follows the text.
    ''' </summary>
    Private Sub txtAnlNr_TextChanged(sender As Object, e As EventArgs) Handles txtAnlNr.TextChanged
        If txtAnlNr.TextLength > 8 Then
            txtAnlNr.BackColor = PositionLineColors.Errorbackgroundcolor
            lblHint.Text = Resources.Wizard_InstallationIdTooLong
        Else
            txtAnlNr.BackColor = PositionLineColors.StandardBackgroundColour
            lblHint.Text = String.Empty
        End If

        OnStatusChanged(e)
    End Sub

    ''' <summary>
    ''' Carries this step's results to later steps; OrderType and LastException are not set by this
    ''' control.
    ''' </summary>
    Public Class ZylExpressContext
        Public OrderType As AuftragsArt = AuftragsArt.Zylinder
        Public Artikel As DsArtikel = Nothing
        Public Order As DsAuftrag = Nothing
        Public SPL As DsAuftrag = Nothing
        Public LastInstallation As DsAuftrag.AnlagenKopfRow = Nothing
        Public LastSika As Sika = Nothing
        Public SearchedSchlNr As String = String.Empty
        Public BU As ArtikelBu = ArtikelBu.Unspecified
        Public LastException As Exception = Nothing
        Public NurSchl As Boolean = False
    End Class
End Class
