' Shows the last step of a wizard. When the step loads, it takes the order, the last installation
' and the card data from a context object that all wizard steps share. It then fills in the
' order-header text boxes and builds a read-only grid of the order positions. If no valid card is
' present yet, the user can read one from a card reader or take one from a stored backup, and a
' new installation is then added to the order. Edits to the text boxes and to the documentation
' check box are written straight into the first order header row. The Next button is enabled once
' either text box has text.
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation

Partial Public Class ctlZylExpressWizard_03_Finish
    Inherits WizardControl


    ''' <summary>
    ''' The order, the installation and the card are copied from InstallContext in LoadControl. The
    ''' card handler replaces the installation and the card and writes them back to the context.
    ''' </summary>
    Private _order As DsAuftrag
    Private _lastInstallation As DsAuftrag.AnlagenKopfRow
    ''' <summary>
    ''' When this is Nothing no card has been captured yet, so the read and import buttons are
    ''' shown.
    ''' </summary>
    Private _sika As Sika
    ''' <summary>
    ''' This flag backs ButtonNextEnabled. It becomes True when HBN or Kommission is not empty and
    ''' starts False until a handler sets it.
    ''' </summary>
    Private _ok As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            Return _ok
        End Get
    End Property

    ''' <summary>
    ''' Returns the object stored under "ZylExpressContext" in the wizard's shared Context. The card
    ''' handler changes that same object, so the new installation and card stay in it for any later
    ''' reader of the key.
    ''' </summary>
    Private ReadOnly Property InstallContext() As ctlZylExpressWizard_01_Sika.ZylExpressContext
        Get
            Return CType(Context("ZylExpressContext"), ctlZylExpressWizard_01_Sika.ZylExpressContext)
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.ZylExpress_Step3_Title
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.Buttons_Ready
        End Get
    End Property

    Public Overrides Sub LoadControl(ByVal parentFrm As WizardForm)
        MyBase.LoadControl(parentFrm)

        With Me.InstallContext
            _order = .Order
            _lastInstallation = .LastInstallation
            _sika = .LastSika

            ' Puts the installation number into the localized label template. The card handler
            ' repeats this after it replaces the installation.
            lblInstNo.Text = String.Format(Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.Wizard_Anlage, _lastInstallation.AnlagenNr)

            btnReadFromCard.Text = Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.Button_ReadSika

            lblKommission.Text = Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.Drucken_Kommission
            lblHBN.Text = Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.Drucken_HBN

            ' Only the first header row, AuftragsKopf(0), is used, so the order must have at least
            ' one. Setting these texts raises TextChanged, which recomputes _ok and writes both
            ' boxes back into that row.
            txtKommission.Text = _order.AuftragsKopf(0).Kommission
            txtHBN.Text = _order.AuftragsKopf(0).HBN

            ' Whether the import button is enabled depends only on permission. Whether it is shown
            ' depends on the card state below.
            btnImportSika.Enabled = ApplicationContext.ContextSecurityHelper.MayUseSavedSikas

            If IsNothing(_sika) Then
                pbSika.Image = My.Resources.Sika_not_ok.ToBitmap
                btnImportSika.Visible = True
                btnReadFromCard.Visible = True
                btnImportSika.Image = My.Resources.CopySikasBlau.ToBitmap()
            Else
                pbSika.Image = My.Resources.Sika_ok.ToBitmap
                btnImportSika.Visible = False
                btnReadFromCard.Visible = False
            End If

            ' AndAlso stops at the first Nothing, so SPL and SPL.Anlage are never dereferenced
            ' when they are missing.
            cbxDocuOnly.Visible = ApplicationContext.ContextSecurityHelper.MayDocumentSVA AndAlso .SPL IsNot Nothing _
                AndAlso .SPL.Anlage IsNot Nothing AndAlso .SPL.Anlage.IsSVA

            ' This is set after the visibility is decided. The CheckStateChanged handler only
            ' writes DocumentationOnly when the box is visible, so a hidden box leaves the order's
            ' value as it was.
            cbxDocuOnly.CheckState = CheckState.Indeterminate
            Binding()

            txtKommission.Focus()
        End With
    End Sub

    Private Sub btnReadFromCard_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnReadFromCard.Click, btnImportSika.Click

        Dim newSika As Sika = Nothing

        ' One handler serves both buttons, so the sender's Name chooses between reading a card and
        ' importing a stored card.
        If CType(sender, Button).Name = btnReadFromCard.Name Then
            Dim sikaString As String = KartenLeser.GetSikaString

            ' If the reader gives Nothing, the method exits without changing anything.
            If IsNothing(sikaString) Then
                GoTo Leave_From_Method
            Else
                newSika = New Sika(sikaString)
            End If
        ElseIf CType(sender, Button).Name = btnImportSika.Name Then
            If Not ApplicationContext.ContextSecurityHelper.MayUseSavedSikas Then
                GoTo Leave_From_Method
            End If
            Using frmSicherungsDaten As New frmEntriesFromStoredSikas(_lastInstallation.AnlagenNr)
                frmSicherungsDaten.ShowDialog()
                ' Leaving with GoTo still disposes the dialog, because the Using block ends. Any
                ' result other than OK changes nothing.
                If frmSicherungsDaten.DialogResult <> DialogResult.OK Then GoTo Leave_From_Method
                'Uebernimm Daten aus vorhandener Sicherung
                newSika = frmSicherungsDaten.Sicherungskarte
            End Using

        End If

        If Not IsNothing(newSika) Then
            ' A card that fails SikaOk is ignored without notice. The buttons stay visible so the
            ' user can try again.
            If newSika.SikaOk Then
                _sika = newSika
                ' A new installation is added to the order from the card and becomes the current
                ' installation here and in the context.
                _lastInstallation = InfoManager.Current.OrderManager.AddNewAnlageBySiKa(_order, newSika)
                'Set values to Install Context
                With Me.InstallContext
                    .LastSika = newSika
                    .LastInstallation = _lastInstallation
                    .BU = newSika.BU
                    lblInstNo.Text = String.Format(Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.Wizard_Anlage, _lastInstallation.AnlagenNr)

                    pbSika.Image = My.Resources.Sika_ok.ToBitmap
                    btnImportSika.Visible = False
                    btnReadFromCard.Visible = False
                End With
                ' The flag still depends only on the two text boxes, but StatusChanged is raised
                ' every time so the wizard refreshes its buttons after a card is accepted.
                _ok = (txtHBN.Text.Length > 0 Or txtKommission.Text.Length > 0)
                OnStatusChanged(EventArgs.Empty)
            End If
        End If
Leave_From_Method:
    End Sub

    Private Sub Binding()
        ' create table to show
        Dim dtPositions As DataTable
        dtPositions = New DataTable
        dtPositions.TableName = "Positionen"
        ' The columns are added by name only, so they are string columns. The counts are stored as
        ' text.
        dtPositions.Columns.Add(_order.Schliessungen.SchliessungsNrColumn.ColumnName)
        dtPositions.Columns.Add(_order.Positionen.SerienprofilColumn.ColumnName)
        dtPositions.Columns.Add(_order.Positionen.AnzahlZColumn.ColumnName)
        dtPositions.Columns.Add(_order.Positionen.AnzahlSColumn.ColumnName)
        dtPositions.Columns.Add(_order.Positionen.ArtikelNrColumn.ColumnName)
        dtPositions.Columns.Add("sf")
        dtPositions.Columns.Add("la")
        dtPositions.Columns.Add("lb")

        ' bind columns to datasource
        dgvItems.Columns.Item("SchlNr").DataPropertyName = _order.Schliessungen.SchliessungsNrColumn.ColumnName
        ' Each grid column is found by its designer name and pointed at the matching table column.
        dgvItems.Columns.Item("Profil").DataPropertyName = _order.Positionen.SerienprofilColumn.ColumnName
        dgvItems.Columns.Item("AnzahlZ").DataPropertyName = _order.Positionen.AnzahlZColumn.ColumnName
        dgvItems.Columns.Item("AnzahlS").DataPropertyName = _order.Positionen.AnzahlSColumn.ColumnName
        dgvItems.Columns.Item("Article").DataPropertyName = _order.Positionen.ArtikelNrColumn.ColumnName
        ' The column is named SF: .NET finds a column by name ignoring case, Mono only by the exact name.
        dgvItems.Columns.Item("SF").DataPropertyName = "sf"
        dgvItems.Columns.Item("la").DataPropertyName = "la"
        dgvItems.Columns.Item("lb").DataPropertyName = "lb"
        ' insert values to datasource and bind datasource to datagrid

        For Each older In _order.Positionen.Rows
            ' One grid row is made for each position row, in table order. The closing number comes
            ' from the parent Schliessungen row of the position.
            Dim newOrder As DataRow = dtPositions.NewRow
            newOrder.Item(_order.Schliessungen.SchliessungsNrColumn.ColumnName) = CType(older, DsAuftrag.PositionenRow).SchliessungenRow.SchliessungsNr
            newOrder.Item(_order.Positionen.SerienprofilColumn.ColumnName) = CType(older, DsAuftrag.PositionenRow).Serienprofil
            newOrder.Item(_order.Positionen.AnzahlZColumn.ColumnName) = CType(older, DsAuftrag.PositionenRow).AnzahlZ
            newOrder.Item(_order.Positionen.AnzahlSColumn.ColumnName) = CType(older, DsAuftrag.PositionenRow).AnzahlS
            newOrder.Item(_order.Positionen.ArtikelNrColumn.ColumnName) = CType(older, DsAuftrag.PositionenRow).GetArticleString("L", "OF")
            ' Format values for ol L merkmale
            Dim ms As DsAuftrag.MerkmaleRow = CType(older, DsAuftrag.PositionenRow).GetMerkmaleValidRows("OF").FirstOrDefault
            ' Only the first valid "OF" attribute is used. If there is none, the sf cell is left
            ' empty.
            If Not IsNothing(ms) Then
                newOrder.Item("sf") = ms.Auspraegung
            End If

            Dim ml As DsAuftrag.MerkmaleRow = CType(older, DsAuftrag.PositionenRow).GetMerkmaleValidRows("L").FirstOrDefault
            If Not IsNothing(ml) Then
                Dim la As String = String.Empty
                Dim lb As String = String.Empty
                ' la and lb start as empty strings and are passed to FormatAttributeL with the
                ' first valid "L" attribute. The values they hold afterwards are what the grid
                ' shows.
                InfoManager.Current.ArticleManager.FormatAttributeL(ml, la, lb)
                newOrder.Item("la") = la
                newOrder.Item("lb") = lb
            End If
            dtPositions.Rows.Add(newOrder)
        Next

        ' The grid shows a separate copy of the data, so edits to the grid never reach
        ' _order.Positionen.
        dgvItems.DataSource = dtPositions
    End Sub

    Private Sub txtBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles txtKommission.TextChanged, txtHBN.TextChanged
        ' The old state is kept so StatusChanged is raised only when _ok flips. For example,
        ' typing a second character into a non-empty box keeps it True and raises nothing.
        Dim lastStatus As Boolean = _ok

        _ok = (txtHBN.Text.Length > 0 Or txtKommission.Text.Length > 0)
        ' Every change is written back at once, so the order header always matches the boxes.
        _order.AuftragsKopf(0).Kommission = txtKommission.Text
        _order.AuftragsKopf(0).HBN = txtHBN.Text

        If _ok <> lastStatus Then
            OnStatusChanged(EventArgs.Empty)
        End If
    End Sub

    Private Sub cbxDocuOnly_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbxDocuOnly.CheckStateChanged
        ' A hidden check box never changes DocumentationOnly.
        If cbxDocuOnly.Visible Then
            Select Case cbxDocuOnly.CheckState

                Case CheckState.Indeterminate
                    cbxDocuOnly.BackColor = Color.FromArgb(255, 224, 192)
                    ' Indeterminate means undecided and is stored as Nothing. The box stays
                    ' highlighted until the user picks Checked or Unchecked, which store True or
                    ' False.
                    _order.AuftragsKopf(0).DocumentationOnly = Nothing

                Case CheckState.Unchecked
                    cbxDocuOnly.BackColor = Nothing
                    _order.AuftragsKopf(0).DocumentationOnly = New Nullable(Of Boolean)(False)

                Case CheckState.Checked
                    cbxDocuOnly.BackColor = Nothing
                    _order.AuftragsKopf(0).DocumentationOnly = New Nullable(Of Boolean)(True)

            End Select
        End If
    End Sub

End Class
