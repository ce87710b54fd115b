' Lets the user add positions to the DsAuftrag order held in the wizard's shared
' "ZylExpressContext", one SchlNr with its counts, article string and L/OF attributes at a time.
' LoadControl pulls the order, SPL, article data, installation and flags from that context and
' sets up the form for ArtikelBu.KSA or ArtikelBu.SiZy; UnloadControl writes the order, article
' data and installation back. Leaving an input box runs txtBx_Leave, which normalises the text,
' expands article shortcuts and enables btnPlus only when the entry is complete. btnPlus_Click
' checks the SchlNr against the installation, builds a PositionenRow with its SchliessungenRow and
' attributes, validates it and rebuilds the grid through Binding. HandleUrSprung caches the
' matching SPL row and its article strings for each SchlNr, and these feed the origin combo box.
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Localisation

Public Class ctlZylExpressWizard_02_Position
    Inherits WizardControl
    Private _order As DsAuftrag
    Private _spl As DsAuftrag
    Private _artikel As DsArtikel
    ''' <summary>
    ''' Installation header whose AnlagenNr the entered SchlNr is compared against in CheckAnlNr;
    ''' LoadControl creates one when the order has no header and none was passed in.
    ''' </summary>
    Private _lastInstallation As DsAuftrag.AnlagenKopfRow
    Private _sika As Sika
    Private _searchedSchlNr As String = String.Empty
    ''' <summary>
    ''' Becomes True once the first position is accepted and is never reset here, not even when rows
    ''' are deleted; it is the only input to ButtonNextEnabled.
    ''' </summary>
    Private _ok As Boolean = False
    Private _bu As ArtikelBu = Nothing
    ''' <summary>
    ''' When True, txtArticle, txtCyl, txtLA, txtLB and txtOF are hidden, the article-number check
    ''' in txtBx_Leave is skipped and btnPlus_Click skips configuration validation.
    ''' </summary>
    Private _nurSchl As Boolean = False
    Private ReadOnly _err As New ErrorProvider(Me)
    ''' <summary>
    ''' Keyed by SchlNr text: the distinct article strings of the matching SPL Schliessungen row, or
    ''' Nothing when no row was found; HandleUrSprung extends and sorts these lists in place.
    ''' </summary>
    Private ReadOnly _snrOrigin As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Keyed by SchlNr text: the SPL row returned by FindBySchlNr. A Nothing result is stored too,
    ''' so a number that is not found is looked up only once.
    ''' </summary>
    Private ReadOnly _snrSchl As New Dictionary(Of String, DsAuftrag.SchliessungenRow)
    ''' <summary>
    ''' Set while HandleUrSprung rebinds CbxOriginArticles, so the SelectedIndexChanged raised by
    ''' the rebinding does not copy an article into the inputs.
    ''' </summary>
    Private _updateting As Boolean = False

    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            Return _ok
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Localisation.Properties.Resources.Buttons_Next
        End Get
    End Property

    ''' <summary>
    ''' Plain cast of the context entry; unlike GetContext it does not check for the key or create
    ''' an entry.
    ''' </summary>
    Private ReadOnly Property InstallContext() As ctlZylExpressWizard_01_Sika.ZylExpressContext
        Get
            Return CType(Context.Item("ZylExpressContext"), ctlZylExpressWizard_01_Sika.ZylExpressContext)
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Localisation.Properties.Resources.ZylExpress_Step2_Title
        End Get
    End Property


    Public Overrides Sub LoadControl(ByVal parentControl As AdvancedControls.WizardForm)
        MyBase.LoadControl(parentControl)

        ' Lade Parameter aus dem Context
        Dim ctx As ctlZylExpressWizard_01_Sika.ZylExpressContext = InstallContext
        _order = ctx.Order
        _spl = ctx.SPL
        _artikel = ctx.Artikel
        _lastInstallation = ctx.LastInstallation
        _sika = ctx.LastSika
        _searchedSchlNr = ctx.SearchedSchlNr
        _bu = ctx.BU
        _nurSchl = ctx.NurSchl

        ' A null AnlagenNr becomes "0", so the label formatting below and the string comparisons
        ' in CheckAnlNr always have a value.
        If Not IsNothing(_lastInstallation) AndAlso _lastInstallation.IsAnlagenNrNull Then
            _lastInstallation.AnlagenNr = "0"
        End If

        Me.lblProfil.Text = Localisation.Properties.Resources.Drucken_Profil
        Me.lblSchlNr.Text = Localisation.Properties.Resources.Drucken_SchlNr
        Me.lblArticle.Text = Localisation.Properties.Resources.Drucken_Artikel
        Me.lblCyl.Text = Localisation.Properties.Resources.Drucken_ZA
        Me.lblKeys.Text = Localisation.Properties.Resources.Drucken_SLA
        Me.lblOF.Text = Localisation.Properties.Resources.Drucken_OF
        Me.lblLA.Text = Localisation.Properties.Resources.Drucken_LA
        Me.lblLB.Text = Localisation.Properties.Resources.Drucken_LB
        Me.cbxFunktionWie.Text = Localisation.Properties.Resources.ZylExpress_FktWie
        Me.lblOrigin.Text = Localisation.Properties.Resources.ZylExpress_ArticleFromOriginal
        Me.tsmiDelete.Text = Localisation.Properties.Resources.DeleteRow

        ' KSA prefills SchlNr with the searched number and resolves SPL data for it through
        ' HandleUrSprung. SiZy takes the profile from the Sika, locks SchlNr to the installation
        ' number and hides FunktionWie and the origin combo. Any other BU keeps the designer
        ' defaults.
        Select Case _bu
            Case ArtikelBu.KSA '(alle Fehlernummern-Schlösser)
                Me.txtProfile.Text = String.Empty
                Me.txtSchlNr.Text = _searchedSchlNr
                If Not IsNothing(_lastInstallation) Then
                    Me.lblInstNo.Text = String.Format(Localisation.Properties.Resources.Wizard_Anlage, _lastInstallation.AnlagenNr)
                End If
                Me.cbxFunktionWie.Visible = Not _nurSchl
                HandleUrSprung()

            Case ArtikelBu.SiZy 'StaZy
                If Not _sika Is Nothing Then
                    Me.txtProfile.Text = _sika.Profil
                    Me.txtSchlNr.Enabled = False
                End If
                If Not IsNothing(_lastInstallation) Then
                    Me.txtSchlNr.Text = _lastInstallation.AnlagenNr
                    Me.lblInstNo.Text = String.Format(Localisation.Properties.Resources.Wizard_Serie, _lastInstallation.AnlagenNr)
                End If
                '(Serienzylinder werden immer mit FunktionWie bestellt.)
                Me.cbxFunktionWie.Visible = False
                CbxOriginArticles.Visible = False
                lblOrigin.Visible = False
        End Select

        ' The profile can be edited only for SiZy and only when no profile came from the Sika; for
        ' KSA it stays disabled.
        Me.txtProfile.Enabled = _bu = ArtikelBu.SiZy AndAlso String.IsNullOrWhiteSpace(Me._txtProfile.Text)

        ' btnPlus_Click reads AnlagenKopf.Item(0), so an order without any header gets a new row
        ' here; the label is cleared because there is no installation number to show.
        If _order.AnlagenKopf.Rows.Count = 0 And IsNothing(_lastInstallation) Then
            _lastInstallation = _order.AnlagenKopf.AddNewAnlagenKopfRow
            Me.lblInstNo.Text = String.Empty
            Me.txtSchlNr.Text = _searchedSchlNr
        End If

        ' In SchlNr-only mode every article-related input and its label is hidden.
        Me.txtArticle.Visible = Not _nurSchl
        Me.lblArticle.Visible = Not _nurSchl
        Me.txtCyl.Visible = Not _nurSchl
        Me.lblCyl.Visible = Not _nurSchl
        Me.txtLA.Visible = Not _nurSchl
        Me.lblLA.Visible = Not _nurSchl
        Me.txtLB.Visible = Not _nurSchl
        Me.lblLB.Visible = Not _nurSchl
        Me.txtOF.Visible = Not _nurSchl
        Me.lblOF.Visible = Not _nurSchl
        SetFocus()
    End Sub

    ''' <summary>
    ''' Resolves the current txtSchlNr text against _spl and marks the box red with an error when no
    ''' row exists. FunktionWie is shown only for a found row whose SchliessungsArtVerwendung is not
    ''' 2. Does nothing when _nurSchl is set or no SPL is present.
    ''' </summary>
    Private Sub HandleUrSprung()
        If _nurSchl OrElse _spl Is Nothing Then Exit Sub
        ' Both lookups go through the caches, so each distinct SchlNr text calls FindBySchlNr and
        ' FindUniqeArtikels at most once.
        If Not _snrSchl.ContainsKey(txtSchlNr.Text) Then
            _snrSchl.Add(txtSchlNr.Text, _
                         _spl.Schliessungen.FindBySchlNr(txtSchlNr.Text))
        End If

        If Not _snrOrigin.ContainsKey(txtSchlNr.Text) Then
            Dim schl As DsAuftrag.SchliessungenRow = _snrSchl(txtSchlNr.Text)
            If Not schl Is Nothing Then
                _snrOrigin.Add(txtSchlNr.Text, schl.FindUniqeArtikels.ToList())
            Else
                _snrOrigin.Add(txtSchlNr.Text, Nothing)
            End If
        End If

        Dim snr As DsAuftrag.SchliessungenRow = _snrSchl(txtSchlNr.Text)
        If snr Is Nothing Then
            txtSchlNr.BackColor = PositionLineColors.Errorbackgroundcolor
            _err.SetError(txtSchlNr, Localisation.Properties.Resources.Wizard_SNRNotFound)
        Else
            txtSchlNr.BackColor = PositionLineColors.StandardBackgroundColour
            _err.SetError(txtSchlNr, Nothing)
        End If
        Me.cbxFunktionWie.Visible = snr IsNot Nothing _
            AndAlso snr.SchliessungsArtVerwendung <> 2

        Dim dstr = _snrOrigin(txtSchlNr.Text)
        ' The combo is hidden when nothing was found or every entry is blank. Otherwise the
        ' ComboBoxNullText entry is added once (the cached list itself is changed, so the Contains
        ' check stops duplicates), the list is sorted and then bound.
        If dstr Is Nothing OrElse dstr.All(Function(s) String.IsNullOrWhiteSpace(s)) Then
            CbxOriginArticles.Visible = False
            lblOrigin.Visible = False
        Else
            _updateting = True
            CbxOriginArticles.Visible = True
            lblOrigin.Visible = True
            If Not dstr.Contains(Localisation.Properties.Resources.ComboBoxNullText) Then
                dstr.Add(Localisation.Properties.Resources.ComboBoxNullText)
            End If
            dstr.Sort()
            CbxOriginArticles.DataSource = dstr
            _updateting = False
        End If
        SetFocus()
    End Sub

    ''' <summary>
    ''' Uses GetContext rather than InstallContext, so the write-back still works when the entry is
    ''' missing or Nothing. SPL, Sika, BU and the flags are only read by this step and are not
    ''' written back.
    ''' </summary>
    Public Overrides Function UnloadControl() As Boolean
        'Lade Parameter in den Context

        Dim ctx As ctlZylExpressWizard_01_Sika.ZylExpressContext = GetContext()
        ctx.Order = _order
        ctx.Artikel = _artikel
        ctx.LastInstallation = _lastInstallation

        Return MyBase.UnloadControl()
    End Function

    ' Holt oder erstellt den Context des Wizards.
    Private Function GetContext() As ctlZylExpressWizard_01_Sika.ZylExpressContext
        Dim ctx As ctlZylExpressWizard_01_Sika.ZylExpressContext = Nothing

        If Me.Context.ContainsKey("ZylExpressContext") Then
            ctx = CType(Me.Context("ZylExpressContext"), ctlZylExpressWizard_01_Sika.ZylExpressContext)
        End If

        If ctx Is Nothing Then
            ctx = New ctlZylExpressWizard_01_Sika.ZylExpressContext
            Me.Context("ZylExpressContext") = ctx
        End If

        Return ctx
    End Function

    Private Sub btnPlus_Click(sender As Object, e As EventArgs) Handles btnPlus.Click
        Dim bError As Boolean
        Dim sError As String

        ' Bereite Anzeige vor
        Me.txtSchlNr.BackColor = PositionLineColors.StandardBackgroundColour
        Me.txtArticle.BackColor = PositionLineColors.StandardBackgroundColour
        Me.txtOF.BackColor = PositionLineColors.StandardBackgroundColour
        Me.txtLA.BackColor = PositionLineColors.StandardBackgroundColour
        Me.txtLB.BackColor = PositionLineColors.StandardBackgroundColour
        Me.lblHint.Text = String.Empty

        ' Prüfe Anlagennummer
        sError = String.Empty
        ' A failed check does not block the position: the user is asked, a Yes answer carries on,
        ' and a No answer returns without adding anything or clearing the inputs.
        bError = Not CheckAnlNr(sError)

        ' Falls eine Abweichung besteht, Hinweis Anzeigen
        If bError Then
            Me.txtSchlNr.BackColor = PositionLineColors.Errorbackgroundcolor
            If Not String.IsNullOrEmpty(sError) Then Me.lblHint.Text = sError & vbCrLf

            Dim qans As DialogResult = Common.ExceptionHandler.ShowQuestion(sError & Localisation.Properties.Resources.Continue_anyway, sError, MessageBoxButtons.YesNo, Nothing, "")

            ' Falls er trotzdem fortfahren will, Eintrag erzeugen
            If Not qans = DialogResult.Yes Then Exit Sub
        End If

        ' Falls alle Prüfungen OK, neuen Eintrag in Tabelle anlegen und Binden
        Dim row As DsAuftrag.PositionenRow = _order.Positionen.AddNewPositionenRow(_order.AuftragsKopf.Item(0).ID, "N")
        row.SchliessungenRow = _order.Schliessungen.AddNewSchliessungenRow(_order.AnlagenKopf.Item(0).ID, Nothing, Nothing, txtSchlNr.Text, "", "B")

        ' Counts are set only when their box has text; txtBx_Leave clears non-numeric text from
        ' these boxes, and EmptyFields leaves "0".
        If Not String.IsNullOrEmpty(txtKeys.Text) Then row.AnzahlS = CType(txtKeys.Text, Integer)
        If Not String.IsNullOrEmpty(txtCyl.Text) Then row.AnzahlZ = CType(txtCyl.Text, Integer)

        row.Serienprofil = Me.txtProfile.Text
        row.AnlagenKopfRow = _order.AnlagenKopf.Item(0)

        ' Prüfe Konfigurationsstatus
        Dim result As ArticleParseResult = Nothing
        Dim text As String = txtArticle.Text

        ' Handle special case of empty article: 
        ' since nothing exists at the moment, we should delete all Attributes and also the articlenumber
        If text.Equals(String.Empty) Then
            row.DeleteAlleMerkmale()
            row.SetArtikelNrNull()
            row.ArtikelIstAlias = False
        End If

        ' A successful parse replaces all attributes and sets article number, BU and alias; a
        ' failed parse leaves the row as it was built above.
        If ArticleConfigurator.ParseArticleString(_artikel, text, result, False) Then
            row.DeleteAlleMerkmale()
            row.ArtikelNr = result.Article
            row.ArtikelBU = CInt(result.ArticleBu)
            If result.IsAlias.HasValue Then row.ArtikelIstAlias = result.IsAlias.Value
            With row
                For Each attr As String In result.Attributes.Keys
                    .SetMerkmalUnique(attr, result.Attributes(attr))
                Next
            End With
        End If

        Dim AttributeText As String

        ' Artikel handlich erzeugen
        ' Standardwerte in den Controls überschreiben
        AttributeText = (String.Format("{0}/{1}", txtLA.Text, txtLB.Text)).Trim("/"c)
        row.SetMerkmalUnique("L", AttributeText.ToUpper)

        AttributeText = txtOF.Text
        row.SetMerkmalUnique("OF", AttributeText.ToUpper())

        ' Without FunktionWie, AuftragskennzeichenID and Kommission keep the values given by
        ' AddNewPositionenRow.
        If Me.cbxFunktionWie.Checked Then
            row.AuftragskennzeichenID = "F"
            row.Kommission = "FunktionWie"
        End If

        ' Configuration validation runs only when article fields are in use and the installation
        ' header has a non-empty AnlagenSystem.
        If Not _nurSchl AndAlso Not IsNothing(row.AnlagenKopfRow) AndAlso Not row.AnlagenKopfRow.IsAnlagenSystemNull AndAlso row.AnlagenKopfRow.AnlagenSystem <> "" Then
            Dim Validate As List(Of ArticleConfigurator.ErrorResult) = New ArticleConfigurator(row, row.ArtikelBU, _artikel).ValidateConfiguration

            If Validate.Any OrElse result.ParseError <> 0 Then

                Dim result2 = Validate.Aggregate(String.Empty, Function(current, errorResult) current & Environment.NewLine & errorResult.ErrorText).Trim

                ' Each error origin colours its own input: Length marks LA and LB, Surface marks
                ' OF, and any other origin marks the article box, so several boxes can turn red at
                ' once.
                If Validate.Any(Function(f) f.Origin = ArticleConfigurator.ErrorResult.ErrorOrigin.Length) Then
                    txtLA.BackColor = PositionLineColors.Errorbackgroundcolor
                    txtLB.BackColor = PositionLineColors.Errorbackgroundcolor
                End If

                If Validate.Any(Function(f) f.Origin = ArticleConfigurator.ErrorResult.ErrorOrigin.Surface) Then
                    txtOF.BackColor = PositionLineColors.Errorbackgroundcolor
                End If

                If Validate.Any(Function(f) f.Origin <> ArticleConfigurator.ErrorResult.ErrorOrigin.Length AndAlso f.Origin <> ArticleConfigurator.ErrorResult.ErrorOrigin.Surface) Then
                    txtArticle.BackColor = PositionLineColors.Errorbackgroundcolor
                End If

                ' The error text stays in lblHint after the dialog; a No answer deletes the new
                ' position, so only accepted positions reach the grid.
                lblHint.Text &= result2
                result2 = String.Format("{0}{1}{1}{2}", result2, Environment.NewLine, Localisation.Properties.Resources.Continue_anyway)
                Dim qans As DialogResult = Common.ExceptionHandler.ShowQuestion(result2, Localisation.Properties.Resources.ArticleConfiguration_ValidationFailed, MessageBoxButtons.YesNo, Nothing, "")

                ' Falls er trotzdem fortfahren will, Eintrag erzeugen
                If Not qans = DialogResult.Yes Then
                    row.Delete()
                    Exit Sub
                End If
            End If
        End If

        ' After acceptance the grid is rebuilt, Next is enabled and the inputs are reset. SiZy
        ' keeps profile and SchlNr locked for further positions, while KSA clears SchlNr for the
        ' next number. btnPlus stays disabled until txtBx_Leave approves new input.
        Binding()

        ' Wizardstep ok
        _ok = True

        ' Reset Controls
        EmptyFields()
        Select Case _bu
            Case ArtikelBu.SiZy
                txtProfile.Enabled = False
                txtSchlNr.Enabled = False
            Case ArtikelBu.KSA
                txtSchlNr.Text = String.Empty
        End Select

        btnPlus.Enabled = False

        Me.cbxFunktionWie.Visible = False
        CbxOriginArticles.Visible = False
        lblOrigin.Visible = False

        ' Auftragsstatus ändern !!!
        OnStatusChanged(EventArgs.Empty)
        SetFocus()
    End Sub

    ''' <summary>
    ''' Also runs on every text change of txtKeys. Colours are reset first, then the checks run in
    ''' order, and each failing check overwrites lblHint: with both counts empty and no article,
    ''' both count boxes stay red but the hint shows the missing-article text.
    ''' </summary>
    Private Sub txtBx_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfile.Leave, txtSchlNr.Leave, txtKeys.Leave, txtCyl.Leave, txtArticle.Leave, txtKeys.TextChanged, txtOF.Leave, txtLA.Leave, txtLB.Leave

        ' Setze Startwerte
        Dim bPlus As Boolean = True

        txtCyl.BackColor = PositionLineColors.StandardBackgroundColour
        txtKeys.BackColor = PositionLineColors.StandardBackgroundColour
        txtArticle.BackColor = PositionLineColors.StandardBackgroundColour
        txtSchlNr.BackColor = PositionLineColors.StandardBackgroundColour
        txtOF.BackColor = PositionLineColors.StandardBackgroundColour
        txtLA.BackColor = PositionLineColors.StandardBackgroundColour
        txtLB.BackColor = PositionLineColors.StandardBackgroundColour

        lblHint.Text = ""

        ' Falls Schlossnummer fehlt
        If txtSchlNr.Text.Length = 0 Then

            ' Checke Schlossnummer 
            txtSchlNr.BackColor = PositionLineColors.Errorbackgroundcolor
            lblHint.Text = Localisation.Properties.Resources.Wizard_KeyCodeMissing
            bPlus = False
        End If

        ' For SiZy a profile is also required; when it is missing btnPlus is disabled without any
        ' hint.
        If _bu = ArtikelBu.SiZy Then
            bPlus = bPlus AndAlso txtProfile.Text.Length > 0
        End If

        ' Disables the add button and exits before the FunktionWie visibility is updated.
        If Not bPlus Then
            btnPlus.Enabled = False
            Exit Sub
        End If

        ' Artikeldaten
        Dim t As TextBox = CType(sender, TextBox)
        Select Case t.Name
            Case txtCyl.Name, txtKeys.Name, txtLA.Name, txtLB.Name
                ' Non-numeric counts or lengths are cleared instead of flagged; an empty count is
                ' then treated as zero by the check below.
                If Not IsNumeric(t.Text) Then t.Text = String.Empty
            Case txtSchlNr.Name, txtProfile.Name
                ' SchlNr and profile are uppercased with spaces removed before HandleUrSprung, so
                ' the cache keys and FindBySchlNr see the normalised text; "ab 12" becomes "AB12".
                t.Text = t.Text.ToUpper.Replace(" ", "")
                HandleUrSprung()
            Case txtArticle.Name
                If txtArticle.Text.Length > 0 Then
                    ' A non-empty translation of the stored shortcut string wins. Otherwise, when
                    ' GetArtikelByShortCut returns something other than the typed text, standard
                    ' values are appended. In both cases FillLengthAndSurface moves L and OF into
                    ' their boxes and the leading comma is trimmed.
                    Dim articleStr As String = ArticleConfigurator.GetArtikelByShortCut(_order.AnlagenKopf.Item(0), txtArticle.Text)
                    Dim translations As String = ArticleConfigurator.TranslateArticle(CyriVikConfig.Current.UserConfiguration.ArticleShortCutSection.Item(txtArticle.Text.ToUpper).StoredArticleString, Nothing, _order.AnlagenKopf.Item(0), True)

                    If Not String.IsNullOrEmpty(translations) Then
                        txtArticle.Text = translations
                        txtArticle.Text = FillLengthAndSurface(txtArticle.Text).Trim(","c)
                    ElseIf articleStr <> txtArticle.Text Then
                        articleStr &= ArticleConfigurator.GetArtikelWithStandardValues(_order.AnlagenKopf.Item(0), articleStr)  ' Add standard values (like "L=90")
                        txtArticle.Text = FillLengthAndSurface(articleStr).Trim(","c)
                    End If
                End If

                ' The shortcut hint set on entering the article box is removed on leaving it,
                ' unless another message has already replaced it.
                If lblHint.Text = Localisation.Properties.Resources.Wizard_ArticleShortCutHint Then lblHint.Text = ""
        End Select

        ' A position needs at least one count above zero; empty or "0" in both boxes blocks
        ' btnPlus.
        If txtCyl.Text.Length = 0 OrElse CInt(txtCyl.Text) = 0 Then
            If txtKeys.Text.Length = 0 OrElse CInt(txtKeys.Text) = 0 Then
                lblHint.Text = Localisation.Properties.Resources.Wizard_ArticleAmountMissing
                txtCyl.BackColor = PositionLineColors.Errorbackgroundcolor
                txtKeys.BackColor = PositionLineColors.Errorbackgroundcolor
                bPlus = False
            End If
        End If

        If txtArticle.Text.Trim.Length = 0 And Not _nurSchl Then
            lblHint.Text = Localisation.Properties.Resources.Wizard_ArticleNumberMissing
            txtArticle.BackColor = PositionLineColors.Errorbackgroundcolor
            bPlus = False
        End If

        btnPlus.Enabled = bPlus
        ' FunktionWie setzen
        Dim snr As DsAuftrag.SchliessungenRow = Nothing
        ' FunktionWie follows the same rule as HandleUrSprung. With an SPL present, a SchlNr
        ' missing from the cache, or mapped to Nothing, or with SchliessungsArtVerwendung 2, hides
        ' it. Without an SPL only validity, BU and _nurSchl decide.
        Dim snrOk As Boolean = _spl Is Nothing OrElse _
            (_snrSchl.TryGetValue(txtSchlNr.Text, snr) AndAlso snr IsNot Nothing AndAlso snr.SchliessungsArtVerwendung <> 2)
        Me.cbxFunktionWie.Visible = (bPlus And _bu <> ArtikelBu.SiZy And Not _nurSchl And snrOk)
        ' In SchlNr-only mode a valid entry that leaves the article box sends focus straight to
        ' btnPlus.
        If bPlus And t.Name = txtArticle.Name And _nurSchl Then btnPlus.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds a detached DataTable of strings from every position in _order on each call and
    ''' rebinds dgvItems to it. The grid columns named here are looked up by name on dgvItems. The
    ''' ID column is added first and then hidden, because tsmiDelete_Click reads it at index 0.
    ''' </summary>
    Private Sub Binding()
        ' Binde dgvItems.DataSource an eine Tabelle der Positionen
        Dim dt As New DataTable With {
            .TableName = "Positionen"
        }
        dt.Columns.Add(_order.Positionen.IDColumn.ColumnName)
        dt.Columns.Add(_order.Schliessungen.SchliessungsNrColumn.ColumnName)
        dt.Columns.Add(_order.Positionen.SerienprofilColumn.ColumnName)
        dt.Columns.Add(_order.Positionen.AnzahlZColumn.ColumnName)
        dt.Columns.Add(_order.Positionen.AnzahlSColumn.ColumnName)
        dt.Columns.Add(_order.Positionen.ArtikelNrColumn.ColumnName)
        dt.Columns.Add("sf")
        dt.Columns.Add("la")
        dt.Columns.Add("lb")

        dgvItems.Columns("SchlNr").DataPropertyName = _order.Schliessungen.SchliessungsNrColumn.ColumnName
        dgvItems.Columns("Profil").DataPropertyName = _order.Positionen.SerienprofilColumn.ColumnName
        dgvItems.Columns("AnzahlZ").DataPropertyName = _order.Positionen.AnzahlZColumn.ColumnName
        dgvItems.Columns("AnzahlS").DataPropertyName = _order.Positionen.AnzahlSColumn.ColumnName
        dgvItems.Columns("Article").DataPropertyName = _order.Positionen.ArtikelNrColumn.ColumnName
        ' The column is named SF: .NET finds a column by name ignoring case, Mono only by the exact name.
        dgvItems.Columns("SF").DataPropertyName = "sf"
        dgvItems.Columns("la").DataPropertyName = "la"
        dgvItems.Columns("lb").DataPropertyName = "lb"

        Dim row As DataRow
        For Each pos As DsAuftrag.PositionenRow In _order.Positionen.Rows
            row = dt.NewRow()
            row.Item(_order.Positionen.IDColumn.ColumnName) = pos.ID
            row.Item(_order.Schliessungen.SchliessungsNrColumn.ColumnName) = pos.SchliessungenRow.SchliessungsNr
            row.Item(_order.Positionen.SerienprofilColumn.ColumnName) = pos.Serienprofil
            row.Item(_order.Positionen.AnzahlZColumn.ColumnName) = pos.AnzahlZ
            row.Item(_order.Positionen.AnzahlSColumn.ColumnName) = pos.AnzahlS
            ' The article column leaves out L and OF because they are shown in the separate sf, la
            ' and lb columns.
            row.Item(_order.Positionen.ArtikelNrColumn.ColumnName) = pos.GetArticleString(New String() {"L", "OF"})

            Dim sfStr As String = pos.GetMerkmalsWertByMerkmal("OF")
            If sfStr <> String.Empty Then
                row.Item("sf") = sfStr
            End If
            ' FormatAttributeL splits the L value into la and lb; an empty L or OF leaves those
            ' cells unset.
            Dim laStr As String = pos.GetMerkmalsWertByMerkmal("L")
            If laStr <> String.Empty Then
                Dim la As String = String.Empty
                Dim lb As String = String.Empty
                InfoManager.Current.ArticleManager.FormatAttributeL(laStr, la, lb)
                row.Item("la") = la
                row.Item("lb") = lb
            End If
            dt.Rows.Add(row)
        Next

        dgvItems.DataSource = dt
        dgvItems.Columns(_order.Positionen.IDColumn.ColumnName).Visible = False
    End Sub

    ''' <summary>
    ''' SiZy keeps SchlNr and profile so the next position reuses them. Counts go back to "0", which
    ''' SetFocus and txtBx_Leave treat as missing. Focus moves to SchlNr for KSA and to the cylinder
    ''' count otherwise.
    ''' </summary>
    Private Sub EmptyFields()
        If _bu <> ArtikelBu.SiZy Then
            Me.txtSchlNr.Text = String.Empty
            Me.txtProfile.Text = String.Empty
        End If

        Me.txtCyl.Text = CStr(0)
        Me.txtKeys.Text = CStr(0)
        Me.txtArticle.Text = String.Empty
        Me.txtOF.Text = String.Empty
        Me.txtLA.Text = String.Empty
        Me.txtLB.Text = String.Empty
        Me.cbxFunktionWie.Checked = False

        If _bu = ArtikelBu.KSA Then
            Me.txtSchlNr.Select()
        Else
            Me.txtCyl.Select()
        End If
    End Sub

    ''' <summary>
    ''' Exit For means only the first selected grid row is removed: its hidden ID in column 0 is
    ''' parsed as a Guid to find the PositionenRow, and the grid is then rebuilt.
    ''' </summary>
    Private Sub tsmiDelete_Click(sender As Object, e As EventArgs) Handles tsmiDelete.Click
        For Each row As DataGridViewRow In Me.dgvItems.SelectedRows
            Dim dataRow As DataRow = CType(row.DataBoundItem, DataRowView).Row
            Dim id As New Guid(dataRow.Item(0).ToString)
            Dim rowDel As DsAuftrag.PositionenRow = _order.Positionen.FindByID(id)
            rowDel.Delete()
            Exit For
        Next
        Binding()
    End Sub


    ''' <summary>
    ''' Returns True when the SchlNr belongs to _lastInstallation or when no installation is found
    ''' anywhere. Returns False, with a message in ftxt, when the text is not an object SchlNr or a
    ''' found installation differs. SiZy skips all checks. The local lookup runs first, and the
    ''' remote one only when it finds nothing.
    ''' </summary>
    Private Function CheckAnlNr(ByRef ftxt As String) As Boolean
        ' Prüft die Angegebene Schlossnummer auf Legalität und Plausibilität. 

        If _bu = ArtikelBu.SiZy Then
            Return True
        End If

        If Not txtSchlNr.Text.IsObjektSchlNr Then
            ftxt = Localisation.Properties.Resources.SchlNrSuche_NotASchlNr
            Return False
        End If


        '1. Suche in Datenbank
        '2. Falls nicht vorhanden, in AS400 suchen
        'Die Analgennummermuss vorhanden sein, aber auch gültig, in eigenerm und anderm Auftrag

        '1. Suche in Datenbank
        Dim anlage As DsAuftrag.AnlagenKopfRow = InfoManager.Current.OrderManager.GetAnlageForKeyNumber(txtSchlNr.Text)

        ' The found number is uppercased before it is compared with _lastInstallation.AnlagenNr,
        ' which is used as stored.
        If Not IsNothing(anlage) AndAlso anlage.AnlagenNr.ToUpper = _lastInstallation.AnlagenNr Then
            Return True
        ElseIf Not IsNothing(anlage) AndAlso anlage.AnlagenNr.ToUpper <> _lastInstallation.AnlagenNr Then
            ftxt = String.Format(Localisation.Properties.Resources.SchlNrSuche_WrongInstallation, txtSchlNr.Text, anlage.AnlagenNr.ToUpper())
            Return False
        End If


        '2. Falls nicht vorhanden, in AS400 suchen
        Dim anlagennr() As String = InfoManager.Current.OrderManager.GetAnlagennummerBySchlNr(txtSchlNr.Text, CyriVikContext.Current.CurrentUserDs, CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl, False)

        '3. Vergleiche gefundene Anlagennummer mit gewünschter
        If Not IsNothing(anlagennr) AndAlso Not IsNothing(anlagennr(0)) AndAlso anlagennr(0).Trim.ToUpper = _lastInstallation.AnlagenNr Then

            'Gleich->SchlNr in gewünschten Anlage
            Return True
        ElseIf Not IsNothing(anlagennr) AndAlso Not IsNothing(anlagennr(0)) AndAlso anlagennr(0).Trim.ToUpper <> _lastInstallation.AnlagenNr Then

            'Ungleich->SchlNr nicht in gewünschten Anlage
            ftxt = String.Format(Localisation.Properties.Resources.SchlNrSuche_WrongInstallation, txtSchlNr.Text, anlagennr(0).Trim.ToUpper)
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Moves L and OF out of a comma-separated article string into txtLA/txtLB and txtOF, and
    ''' returns the rest. For "ABC,L=30/35,OF=NI" it sets LA "30", LB "35" and OF "NI" and returns
    ''' ",ABC". An L without "/" clears LB. Parts with no "=", or with "=" at position 0, stay in
    ''' the string.
    ''' </summary>
    Private Function FillLengthAndSurface(ByVal artstr As String) As String
        If String.IsNullOrEmpty(artstr) Then Return artstr
        Dim array As String() = artstr.Split(","c)
        For Each str As String In array
            If str.IndexOf("="c) > 0 Then
                If str.Split("="c)(0) = "OF" Then
                    txtOF.Text = str.Split("="c)(1)
                    artstr = artstr.Replace(str, "").Trim(","c)
                    artstr = artstr.Replace(",,", ",").Trim(","c)
                ElseIf str.Split("="c)(0) = "L" Then
                    txtLA.Text = str.Split("="c)(1)
                    txtLB.Text = ""
                    If str.IndexOf("/"c) > 0 Then
                        txtLA.Text = str.Split("="c)(1).Split("/"c)(0)
                        txtLB.Text = str.Split("="c)(1).Split("/"c)(1)
                    End If
                    artstr = artstr.Replace(str, "").Trim(","c)
                    artstr = artstr.Replace(",,", ",").Trim(","c)
                End If
            End If
        Next
        ' Every caller trims this leading comma again.
        Return "," & artstr
    End Function

    Private Sub txtArticle_Enter(sender As Object, e As System.EventArgs) Handles txtArticle.Enter
        'Kurzinfo ausgeben
        lblHint.Text = Localisation.Properties.Resources.Wizard_ArticleShortCutHint
    End Sub

    ''' <summary>
    ''' Picking the ComboBoxNullText entry clears all inputs through EmptyFields. Picking an article
    ''' splits it into article, L and OF and then validates it as if the user had left the article
    ''' box.
    ''' </summary>
    Private Sub CbxOriginArticles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxOriginArticles.SelectedIndexChanged
        If _updateting Then Exit Sub
        Dim artStr As String = Me.CbxOriginArticles.Text
        Select Case artStr
            Case String.Empty
                Exit Sub
            Case Localisation.Properties.Resources.ComboBoxNullText
                EmptyFields()
            Case Else
                Me.txtArticle.Text = FillLengthAndSurface(artStr).Trim(","c)
                txtBx_Leave(txtArticle, Nothing)
                SetFocus()
        End Select
    End Sub

    ''' <summary>
    ''' Focuses the first enabled box still missing a value, in the order SchlNr, profile, cylinder
    ''' count, key count; a count of "0" counts as missing. When all are filled, focus stays where
    ''' it is.
    ''' </summary>
    Private Sub SetFocus()
        If txtSchlNr.Enabled AndAlso txtSchlNr.Text.Length = 0 Then
            txtSchlNr.Focus()
            txtSchlNr.SelectAll()
        ElseIf txtProfile.Enabled AndAlso txtProfile.Text.Length = 0 Then
            txtProfile.Focus()
            txtProfile.SelectAll()
        ElseIf txtCyl.Enabled AndAlso (txtCyl.Text.Length = 0 OrElse txtCyl.Text = CStr(0)) Then
            txtCyl.Focus()
            txtCyl.SelectAll()
        ElseIf txtKeys.Enabled AndAlso (txtKeys.Text.Length = 0 OrElse txtKeys.Text = CStr(0)) Then
            txtKeys.Focus()
            txtKeys.SelectAll()
        End If
    End Sub
End Class
