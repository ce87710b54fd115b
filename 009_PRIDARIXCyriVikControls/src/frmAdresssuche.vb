' Searches object addresses by free text, shows them in a grid and lets the user pick an
' installation number and then one follow-up action. A search starts from Enter in the search box
' or from a direct call to SucheAnlageByAdresse, which loads and binds the addresses. Selecting a
' row sets Anlage, whose setter looks up the lock chart and re-evaluates every action button. Each
' action button records its choice and closes the form, so the caller reads NextAktion, Anlage and
' the lock chart properties after the dialog ends.
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Controls.Common

Public Class frmAdresssuche
    Inherits CyriVikFormBase

    Private _schliessplanauftragskopf As DsAuftrag.AuftragsKopfRow
    Private _schliessplanvorhanden As Boolean = False
    Private _dtAddresses As DataTable
    Private _nextAction As frmNextAction.NextAction
    Private _anlage As String


    Public Sub New()

        ' Dieser Aufruf ist für Designer erforderlich.
        InitializeComponent()

        btnCreateExtension.Text = Resources.ResultAction_CreateExtension
        btnReorderCylinder.Text = Resources.ResultAction_ReorderCylinder
        btnReorderKeys.Text = Resources.ResultAction_ReorderKey
        btnShowLastOrders.Text = Resources.ResultAction_ShowLastOrders
        btnReorderKeys.Image = My.Resources.KeyAdd_16x16.ToBitmap()
        btnReorderCylinder.Image = My.Resources.ZylinderWizard_16x16.ToBitmap()
        ' Visibility of the docu-only button depends only on the security check; its enabled state
        ' is set later by SetButtonsForInstallation.
        btnDocuOnlyOrder.Visible = ContextSecurityHelper.MayDocumentSVA()

    End Sub

    Public ReadOnly Property SchliessplanAuftragskopf() As DsAuftrag.AuftragsKopfRow
        Get
            Return _schliessplanauftragskopf
        End Get
    End Property

    Public ReadOnly Property Schliessplanvorhanden() As Boolean
        Get
            Return _schliessplanvorhanden
        End Get
    End Property

    Public ReadOnly Property Adressen() As DataTable
        Get
            Return _dtAddresses
        End Get
    End Property

    Public ReadOnly Property NextAktion() As frmNextAction.NextAction
        Get
            If IsNothing(_nextAction) Then _nextAction = frmNextAction.NextAction.Unknown
            Return _nextAction
        End Get

    End Property

    Public Property Anlage() As String
        Get
            Return _anlage
        End Get
        Set(ByVal value As String)
            ' "0" is treated as no installation, matching the grid filter that hides rows with
            ' AnlagenNr '0', so all installation buttons end up disabled.
            If value = "0" Then
                value = ""
            End If

            ' The change check stops recursion: SetButtonsForInstallation writes Anlage back in
            ' upper case. For "v12", the nested call runs with "V12", and its own write of "V12"
            ' changes nothing, so it stops.
            If value <> _anlage Then
                _anlage = value
                lblInstNo.Text = value
                SetButtonsForInstallation()
            End If

        End Set
    End Property


#Region "EventHandlers"

    ''' <summary>
    ''' Every action handler follows this pattern of recording the chosen action and closing the
    ''' form.
    ''' </summary>
    Private Sub btnOpenLockchart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLockchart.Click
        _nextAction = frmNextAction.NextAction.Spl
        Close()
    End Sub

    Private Sub btnReorderKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReorderKeys.Click
        _nextAction = frmNextAction.NextAction.ReorderKeys
        Close()
    End Sub

    Private Sub btnReorderCylinder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReorderCylinder.Click
        _nextAction = frmNextAction.NextAction.ReorderCyl
        Close()
    End Sub

    Private Sub btnCliqCloneWizard_Click(sender As Object, e As EventArgs) Handles btnCliqCloneOrder.Click
        _nextAction = frmNextAction.NextAction.CliqCloneWizard
        Close()
    End Sub

    Private Sub btnCliqReturnAnnouncementWizard_Click(sender As Object, e As EventArgs) Handles btnCliqReturnAnnouncement.Click
        _nextAction = frmNextAction.NextAction.CliqReturnAnnouncementWizard
        Close()
    End Sub

    Private Sub btnCreateExtension_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateExtension.Click
        _nextAction = frmNextAction.NextAction.CreateExtension
        Close()
    End Sub

    Private Sub btnDocuOnlyOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocuOnlyOrder.Click
        _nextAction = frmNextAction.NextAction.CreateDocuOnlyOrder
        Close()
    End Sub

    Private Sub btnShowLastOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLastOrders.Click
        _nextAction = frmNextAction.NextAction.ShowLastOrders
        Close()
    End Sub

    Private Sub tbSearchtext_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSearchtext.KeyDown
        ' Enter on an empty search box does nothing, so an empty text never reaches the address
        ' lookup.
        If e.KeyCode = Keys.Enter AndAlso tbSearchtext.Text.Length > 0 Then
            SucheAnlageByAdresse(tbSearchtext.Text)
        End If
    End Sub

    Private Sub dgvAddressBook_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAddressBook.SelectionChanged

        Try
            ' When no row is selected, SelectedRows(0) throws and the installation is cleared,
            ' which disables the action buttons.
            Anlage = dgvAddressBook.SelectedRows(0).Cells(0).Value.ToString()
        Catch ex As Exception
            Anlage = ""
        End Try
    End Sub

#End Region

    Public Function SucheAnlageByAdresse(suchtext As String) As DataTable

        ' The result is kept so that Adressen and Binding read the same table.
        _dtAddresses = InfoManager.OrderManager.GetObjectAdresses(suchtext)

        tbSearchtext.Text = suchtext

        ' Exactly one hit preselects its installation. With no hits or several hits, the user must
        ' pick a row. A single hit of "0" still becomes empty through the setter.
        If _dtAddresses.Rows.Count = 1 Then
            Anlage = _dtAddresses.Rows(0).Item("AnlagenNr")
        Else
            Anlage = String.Empty
        End If

        Binding()

        Return _dtAddresses
    End Function

    Private Sub Binding()
        ' The grid columns come from the designer and are mapped to data fields below instead of
        ' being generated.
        dgvAddressBook.AutoGenerateColumns = False

        Dim defaultView As DataView = Adressen.DefaultView
        ' The filter stays on the table's default view, and ToTable gives the grid a separate copy
        ' that holds only the filtered rows.
        defaultView.RowFilter = String.Format("not AnlagenNr ='0'")

        dgvAddressBook.DataSource = defaultView.ToTable()

        colAnlNr.DataPropertyName = "AnlagenNr"
        colName.DataPropertyName = "BenutzerNachname"
        colCompany.DataPropertyName = "BenutzerFirmenname1"
        colStreet.DataPropertyName = "BenutzerStrasse"
        colCity.DataPropertyName = "BenutzerOrt"

    End Sub

    Private Sub SetButtonsForInstallation()

        ' Every action first depends only on an installation being set; the block below narrows
        ' this further.
        btnCreateExtension.Enabled = Anlage.Length > 0
        btnDocuOnlyOrder.Enabled = Anlage.Length > 0
        btnOpenLockchart.Enabled = Anlage.Length > 0
        btnReorderCylinder.Enabled = Anlage.Length > 0
        btnReorderKeys.Enabled = Anlage.Length > 0
        btnShowLastOrders.Enabled = Anlage.Length > 0
        btnCliqCloneOrder.Enabled = Anlage.Length > 0
        btnCliqReturnAnnouncement.Enabled = Anlage.Length > 0
        ' The lock chart state is reset first, so an empty installation never keeps the header
        ' from a previous selection.
        _schliessplanvorhanden = False
        _schliessplanauftragskopf = Nothing

        If Anlage.Length <> 0 Then
            Anlage = Anlage.ToUpper()
            ' Installations starting with V or E cannot reorder cylinders or keys. For example,
            ' "E42" disables both buttons.
            btnReorderCylinder.Enabled = btnReorderCylinder.Enabled And Not (Anlage.StartsWith("V") Or Anlage.StartsWith("E"))
            btnReorderKeys.Enabled = btnReorderKeys.Enabled And Not (Anlage.StartsWith("V") Or Anlage.StartsWith("E"))

            Dim plan As DsAuftrag = InfoManager.OrderManager.GetLockinPlansForInstallNr(Anlage)

            ' A lock chart counts as present only if at least one order header is not an empty
            ' lock chart; the first such header is the one opened.
            _schliessplanauftragskopf = If(IsNothing(plan), Nothing, plan.AuftragsKopf.FirstOrDefault(Function(a) Not a.IsEmptyLockchart))
            _schliessplanvorhanden = _schliessplanauftragskopf IsNot Nothing
            btnCreateExtension.Enabled = _schliessplanvorhanden
            ' Docu-only orders additionally require an SVA number, and both CLIQ actions require
            ' the CLIQ flag on the installation type.
            btnDocuOnlyOrder.Enabled = _schliessplanvorhanden AndAlso plan.Anlage.IsSVANummer
            btnCliqCloneOrder.Enabled = _schliessplanvorhanden AndAlso plan.AnlagenTyp.HasFlag(AnlagenTyp.CLIQ)
            btnCliqReturnAnnouncement.Enabled = _schliessplanvorhanden AndAlso plan.AnlagenTyp.HasFlag(AnlagenTyp.CLIQ)


            ' The same button either opens the existing lock chart or requests one, and both cases
            ' report NextAction.Spl.
            If _schliessplanvorhanden Then
                btnOpenLockchart.Text = Resources.ResultAction_OpenLockchart
            Else
                btnOpenLockchart.Text = Resources.ResultAction_RequestLockchart
            End If
        End If

    End Sub

End Class
