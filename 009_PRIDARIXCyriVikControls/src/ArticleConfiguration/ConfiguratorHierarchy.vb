' Hosts a cascading selection UI for article configuration: chapter, subchapter and article-group
' combo boxes narrow down the article, and the chosen article's attributes are shown as a pooled
' list of AttributeLine controls. Each combo's SelectedIndexChanged handler rebinds the next combo
' and calls the next handler, ending in cbArticle_SelectedIndexChanged, which sets the
' configurator's ArticleId and rebuilds the attribute lines. The _initializing flag mutes these
' handlers while a DataSource is being bound, and _initializeFromCatalog makes the chain preselect
' the configurator's CatalogHierarchy values instead of defaults. Configurator must be assigned
' before Initialize is called; the transfer button validates and persists through it.
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Gnet.Account
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Controls.Common

Namespace ArticleConfiguration
Partial Public Class ConfiguratorHierarchy
    Inherits CyriVikControlBase
    Implements IConfiguratorControl


    ''' <summary>
    ''' Number of AttributeLine controls created in the constructor; ClearAttributeLines keeps this
    ''' many for reuse and disposes only the extra ones.
    ''' </summary>
    Private Const PreloadedAttributeControls As Integer = 10
    ''' <summary>
    ''' Used both as the vertical gap between attribute lines and as their left margin.
    ''' </summary>
    Private Const AttributelineVerticalSpace As Integer = 5

    ''' <summary>
    ''' True while a combo DataSource is being bound, so the SelectedIndexChanged handlers return
    ''' early instead of reacting to the intermediate selections the binding produces.
    ''' </summary>
    Private _initializing As Boolean
    ''' <summary>
    ''' Set only during Initialize when a catalog hierarchy exists; it tells the chapter and
    ''' subchapter handlers to select the catalog's values instead of defaults.
    ''' </summary>
    Private _initializeFromCatalog As Boolean
    Private _configurator As ArticleConfigurator
    Private _installation As DsAuftrag.AnlagenKopfRow
    ''' <summary>
    ''' Pool of attribute lines; index i shows attribute i, and the first PreloadedAttributeControls
    ''' entries are never removed.
    ''' </summary>
    Private ReadOnly _attributeControls As List(Of AttributeLine)

    ''' <summary>
    ''' Raised by the cancel button only; this control does not roll anything back itself.
    ''' </summary>
    Public Event Cancel(ByVal sender As Object, ByVal e As EventArgs)

    Public Event DataPersistet(ByVal sender As Object, ByVal e As EventArgs) Implements IConfiguratorControl.DataPersistet

    ''' <summary>
    ''' Message Display
    ''' </summary>
    Property MessageLabel As ColorLabel Implements IConfiguratorControl.MessageLabel

    ''' <summary>
    ''' The ArticleDs
    ''' </summary>
    Property ArticleDs As DsArtikel Implements IConfiguratorControl.ArticleDs

    ''' <summary>
    ''' The Orderds
    ''' </summary>
    Property OrderDs As DsAuftrag Implements IConfiguratorControl.OrderDs

    ''' <summary>
    ''' The Items
    ''' </summary>
    Property Items As DsAuftrag.PositionenRow() Implements IConfiguratorControl.Items


    ''' <summary>
    ''' The Article Configurator
    ''' </summary>
    Public Property Configurator As ArticleConfigurator Implements IConfiguratorControl.Configurator
        Get
            Return _configurator
        End Get
        Set(value As ArticleConfigurator)
            ' The reference check keeps the same configurator from being subscribed twice, and the
            ' old one is unsubscribed first so it no longer updates this control.
            If Not Object.ReferenceEquals(_configurator, value) Then
                If _configurator IsNot Nothing Then
                    RemoveHandler _configurator.ArticleConfigurationChanged, AddressOf _configurator_ArticleConfigurationChanged
                    RemoveHandler _configurator.ChangedStateChanged, AddressOf _configurator_ChangedStateChanged
                End If
                _configurator = value
                If _configurator IsNot Nothing Then
                    AddHandler _configurator.ArticleConfigurationChanged, AddressOf _configurator_ArticleConfigurationChanged
                    AddHandler _configurator.ChangedStateChanged, AddressOf _configurator_ChangedStateChanged
                End If
            End If
        End Set
    End Property

    Public Property Installation As DsAuftrag.AnlagenKopfRow Implements IConfiguratorControl.Installation
        Get
            Return _installation
        End Get
        Set(value As DsAuftrag.AnlagenKopfRow)
            ' The id is pushed to the configurator only if one is already assigned, so
            ' Configurator should be set before Installation.
            _installation = value

            ' refresh installation in configurator
            If Configurator IsNot Nothing Then
                If _installation Is Nothing Then
                    Configurator.InstallationId = Nothing
                Else
                    Configurator.InstallationId = value.ID
                End If
            End If
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _attributeControls = New List(Of AttributeLine)

        ' Creates the pool up front; the lines are added to pnlAttributes only later in
        ' UpdateAttributes.
        For i As Integer = 0 To PreloadedAttributeControls - 1
            AddAttributeLine()
        Next
    End Sub

    Private Sub AddAttributeLine()
        Dim attributeControl As New AttributeLine
        _attributeControls.Add(attributeControl)

        'Set properties
        attributeControl.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        ' Stacks lines by their position in the pool: line n gets Top = 5 + (n - 1) * (Height +
        ' 5), so with a height of 20 the first three sit at 5, 30 and 55.
        attributeControl.Top = (_attributeControls.Count * (attributeControl.Height + AttributelineVerticalSpace)) - attributeControl.Height
        attributeControl.Left = AttributelineVerticalSpace
        attributeControl.Visible = True
    End Sub

    Private Sub ClearAttributeLines()
        ' Remove all panel controls
        pnlAttributes.Controls.Clear()

        ' Remove additional attribute controls and set configurator property to nothing to save RAM
        For i As Integer = 0 To _attributeControls.Count - 1
            ' Indices above PreloadedAttributeControls are clamped to it because each removal
            ' shifts the next extra line into that slot; with 13 lines, i = 10, 11 and 12 each
            ' dispose the element at index 10, leaving 10.
            Dim index As Integer = Math.Min(i, PreloadedAttributeControls)
            _attributeControls(index).Configurator = Nothing
            If i >= PreloadedAttributeControls Then
                _attributeControls(PreloadedAttributeControls).Dispose()
                _attributeControls.RemoveAt(PreloadedAttributeControls)
            End If

        Next
    End Sub

    Private Sub SetNotificationString(ByVal notification As String)
        If MessageLabel IsNot Nothing Then
            ' Does nothing when no MessageLabel has been supplied.
            MessageLabel.SetNotificationText(notification, 1500, True)
        End If
    End Sub

    Public Function Initialize() As Boolean Implements IConfiguratorControl.Initialize
        ' Throws before any binding if no configurator is set.
        ValidationHelper.CheckObjectIsNotNull(_configurator, "Configurator")

        _initializing = True

        ' Buttons start in the configurator's current changed state; later changes arrive via
        ' _configurator_ChangedStateChanged.
        btnCancel.Enabled = _configurator.Changed
        btnTransfer.Enabled = _configurator.Changed


        cbChapter.DisplayMember = "Key"
        cbChapter.ValueMember = "Value"
        cbChapter.DataSource = InfoManager.ArticleManager.GetFilteredChapterList(Me.ArticleDs, _configurator.ArticleBU, False)


        _initializing = False

        ' CatalogHierarchy is a nullable value; without it the chain runs with the first chapter
        ' and the method reports a mismatch and returns False.
        If _configurator.CatalogHierarchy IsNot Nothing Then
            _initializeFromCatalog = True
            ' Assigning a SelectedValue equal to the current one does not change the index and so
            ' raises no SelectedIndexChanged, so the handler is called directly; otherwise the
            ' assignment itself fires it.
            If cbChapter.SelectedValue.ToString().Equals(_configurator.CatalogHierarchy.Value.Chapter.ToString()) Then
                cbChapter.SelectedValue = _configurator.CatalogHierarchy.Value.Chapter.ToString()
                Me.cbChapter_SelectedIndexChanged(Me, System.EventArgs.Empty)
            Else
                cbChapter.SelectedValue = _configurator.CatalogHierarchy.Value.Chapter.ToString()
            End If
            ' The whole chain runs synchronously inside the calls above, so the flag can be reset
            ' here.
            _initializeFromCatalog = False
            Initialize = True
        Else
            Me.cbChapter_SelectedIndexChanged(Me, System.EventArgs.Empty)
            SetNotificationString(Localisation.Properties.Resources.ArticleConfiguration_ArticleMismatch)
            Initialize = False
        End If

        tbConfiguredArticle.Text = _configurator.ConfigString

    End Function

    Public Sub Clear() Implements IConfiguratorControl.Clear
        'cbArticle
        If cbArticle.Items.Count > 0 Then
            cbArticle.SelectedValue = String.Empty
        End If

        'attributes
        ClearAttributeLines()

        'configured article
        tbConfiguredArticle.Text = String.Empty
    End Sub

    Private Sub UpdateAttributes()
        ClearAttributeLines()

        ' The attribute list depends on the ArticleId set just before in
        ' cbArticle_SelectedIndexChanged.
        Dim attributeList = _configurator.GetAttributeList()

        'Erstellt wenn nötig weitere Attribut-Textboxes
        For i As Integer = PreloadedAttributeControls To attributeList.Count - 1
            AddAttributeLine()
        Next

        ' Layout is suspended so adding many lines triggers one layout pass at ResumeLayout.
        pnlAttributes.SuspendLayout()

        'Set all attribute boxes
        For i As Integer = 0 To attributeList.Count - 1

            Dim ai As AttributeInformation = attributeList(i)

            _attributeControls(i).Configurator = _configurator
            _attributeControls(i).AttributeName = ai.Name
            _attributeControls(i).Description = ai.Description
            _attributeControls(i).Tag = ai.Name
            _attributeControls(i).DataSource = _configurator.GetAttributeValueList(ai.Name, Taldetra.Catalog.ItemType.All)
            _attributeControls(i).AttributeValue = _configurator.GetAttributeValue(ai.Name)
            _attributeControls(i).IsMandatory = ai.IsMandatory
            ' Each line is made 10 narrower than the panel.
            _attributeControls(i).Width = pnlAttributes.Width - PreloadedAttributeControls
            pnlAttributes.Controls.Add(_attributeControls(i))
        Next

        pnlAttributes.ResumeLayout()
    End Sub

    Private Sub _configurator_ArticleConfigurationChanged(ByVal sender As Object, ByVal e As EventArgs)
        tbConfiguredArticle.Text = _configurator.ConfigString
    End Sub

    Private Sub _configurator_ChangedStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        btnCancel.Enabled = _configurator.Changed
        btnTransfer.Enabled = _configurator.Changed
    End Sub

    Private Sub cbChapter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbChapter.SelectedIndexChanged
        Dim chapter As Integer
        ' A missing or non-integer chapter value stops the chain here, leaving subchapter and
        ' article lists as they were.
        If _initializing OrElse cbChapter.SelectedValue Is Nothing OrElse Not Integer.TryParse(cbChapter.SelectedValue.ToString(), chapter) Then
            Return
        End If

        _initializing = True
        cbSubChapter.DisplayMember = "Key"
        cbSubChapter.ValueMember = "Value"
        cbSubChapter.DataSource = InfoManager.ArticleManager.GetFilteredSubChapterList(Me.ArticleDs, _configurator.ArticleBU, chapter, False)
        _initializing = False
        ' From the catalog the subchapter is matched against the hierarchy using the same
        ' equal-value rule as in Initialize; otherwise the first subchapter bound is used and the
        ' chain is continued directly.
        If _initializeFromCatalog Then
            If cbSubChapter.SelectedValue IsNot Nothing AndAlso cbSubChapter.SelectedValue.ToString().Equals(_configurator.CatalogHierarchy.Value.SubChapter.ToString()) Then
                cbSubChapter.SelectedValue = _configurator.CatalogHierarchy.Value.SubChapter.ToString()
                Me.cbSubChapter_SelectedIndexChanged(Me, System.EventArgs.Empty)
            Else
                cbSubChapter.SelectedValue = _configurator.CatalogHierarchy.Value.SubChapter.ToString()
            End If
        Else
            Me.cbSubChapter_SelectedIndexChanged(Me, System.EventArgs.Empty)
        End If

    End Sub

    Private Sub cbSubChapter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSubChapter.SelectedIndexChanged
        Dim chapter, subchapter As Integer

        If _initializing OrElse Not Integer.TryParse(cbChapter.SelectedValue.ToString(), chapter) OrElse cbSubChapter.SelectedValue Is Nothing OrElse Not Integer.TryParse(cbSubChapter.SelectedValue.ToString(), subchapter) Then
            Return
        End If

        _initializing = True
        cbArticle.DisplayMember = "Key"
        cbArticle.ValueMember = "Value"
        cbArticle.DataSource = InfoManager.ArticleManager.GetFilteredArticleGroupList(Me.ArticleDs, _configurator.ArticleBU, chapter, subchapter, True)
        _initializing = False
        ' From the catalog, the article-group selection is left to fire
        ' cbArticle_SelectedIndexChanged through the event when the value changes.
        If _initializeFromCatalog Then
            cbArticle.SelectedValue = _configurator.CatalogHierarchy.Value.ArticleGroup
            Return
        End If
        ' Outside catalog initialization the article group is reset to empty and the handler is
        ' called directly, which clears ArticleId.
        cbArticle.SelectedValue = String.Empty
        Me.cbArticle_SelectedIndexChanged(Me, System.EventArgs.Empty)
    End Sub

    Private Sub cbArticle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbArticle.SelectedIndexChanged
        If _initializing Then
            Return
        End If

        ' An empty selection clears the article; otherwise the article group value is mapped to an
        ' article row and its Id is used.
        If cbArticle.SelectedValue.ToString() = String.Empty Then
            _configurator.ArticleId = String.Empty
        Else
            'select Article Id instead of Article group
            Dim row As DsArtikel.ArtikelRow
            row = InfoManager.ArticleManager.GetArticleByArticleGroup(ArticleDs, cbArticle.SelectedValue.ToString())
            _configurator.ArticleId = row.Id
        End If

        ' Runs before UpdateAttributes so the rebuilt lines show the values left after the
        ' compliance test.
        _configurator.PerformAttributeComplianceTest()
        UpdateAttributes()
    End Sub

    Private Sub btnTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransfer.Click
        Dim message As String = String.Empty
        Dim ret As System.Windows.Forms.DialogResult
        ' ValidateConfiguration fills message with the reasons; the user may still persist after
        ' confirming with Yes.
        If Not _configurator.ValidateConfiguration(message) Then
            message = message & Environment.NewLine & Environment.NewLine & Localisation.Properties.Resources.Continue_anyway

            ret = Common.ExceptionHandler.ShowQuestion(message, Localisation.Properties.Resources.ArticleConfiguration_ValidationFailed, MessageBoxButtons.YesNo, Nothing, "")
            If ret = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        If _configurator IsNot Nothing Then
            ' Writes the configuration into the bound order items, then notifies listeners through
            ' DataPersistet.
            _configurator.PersistChanges(Items)
            RaiseEvent DataPersistet(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent Cancel(Me, EventArgs.Empty)
    End Sub

End Class
End Namespace
