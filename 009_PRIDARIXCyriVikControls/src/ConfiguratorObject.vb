' A Windows Forms user control for choosing an article for order positions and editing its
' attribute values through an ArticleConfigurator. The host sets the datasets, Items, Configurator
' and Installation, then calls Initialize, which fills the article combo box and builds the
' attribute lines. Later combo changes and configurator events re-run the same refresh: attribute
' lines, configuration string and validation colouring. Attribute lines are hidden rather than
' removed from the panel so they can be reused. The transfer button persists the configuration to
' Items and raises DataPersistet, while the cancel button only raises Cancel.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog
Imports PRIDARIX.CyriVik.ApplicationContext

''' <summary>
''' This object represents a configurator-control.  
''' It can be added to a dataitem and than it will show both the datafields for configuration and the 
''' attributes in a attribute/value pairs.  
''' </summary>
''' <remarks></remarks>
Public Class ConfiguratorObject
    Inherits CyriVikControlBase
    Implements IConfiguratorControl

    Private Const PreloadedAttributeControls As Integer = 12
    Private Const AttributelineVerticalSpace As Integer = 5

#Region "Constructor Stuff"
    ''' <summary>
    ''' Sets the default item type and pre-creates the attribute line controls so the first
    ''' attribute refresh can reuse them instead of building new ones.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.ArticleType = ItemType.Article
        For n = 0 To 11
            AddAttributeLine()
        Next
    End Sub

    Private ReadOnly Property AttributeControls As IEnumerable(Of AttributeLine)
        Get
            Return pnlAttributes.Controls.OfType(Of AttributeLine)()
        End Get
    End Property

    ''' <summary>
    ''' Returns the first hidden line for reuse; only when none is hidden does it create and place a
    ''' new one, so a reused line keeps its earlier Top. With k visible lines of height H, the new
    ''' line's Top is k*(H+5)-H, which is (k-1)*(H+5)+5; for example, the third line with H=20 gets
    ''' 3*25-20 = 55.
    ''' </summary>
    Private Function AddAttributeLine() As AttributeLine
        Dim attributeLine As AttributeLine = AttributeControls.FirstOrDefault(Function(a) Not a.Visible)
        If attributeLine Is Nothing Then
            attributeLine = New AttributeLine() With {.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top, .Left = 5, .Visible = True}
            pnlAttributes.Controls.Add(attributeLine)
            attributeLine.Top = ((AttributeControls.Count(Function(a) a.Visible()) * (attributeLine.Height + 5)) - attributeLine.Height)
        End If

        Return attributeLine
    End Function

    ''' <summary>
    ''' Runs in reverse over a snapshot of the lines. It detaches and hides each one, but none
    ''' leaves the panel.
    ''' </summary>
    Private Sub ClearAttributeLines()
        Dim lines = AttributeControls.ToList
        For n = lines.Count - 1 To 0 Step -1
            lines(n).Configurator = Nothing
            RemoveAttributeLine(lines(n))
        Next
    End Sub


    ''' <summary>
    ''' Does nothing when the host has not assigned a MessageLabel.
    ''' </summary>
    Private Sub SetNotificationString(ByVal notification As String)
        If MessageLabel IsNot Nothing Then
            MessageLabel.SetNotificationText(notification, 1500, True)
        End If
    End Sub

#End Region
#Region "Public Properties"
    ''' <summary>
    ''' A colorlabel control that displays messages to the user
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MessageLabel As ColorLabel Implements IConfiguratorControl.MessageLabel

    ''' <summary>
    ''' The dataset containing all available articles
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ArticleDs() As DsArtikel Implements IConfiguratorControl.ArticleDs

    ''' <summary>
    ''' The dataset used to keep and aggregate all orderdata
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OrderDs() As DsAuftrag Implements IConfiguratorControl.OrderDs

    ''' <summary>
    ''' Items currently selected
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Items() As DsAuftrag.PositionenRow() Implements IConfiguratorControl.Items

    ''' <summary>
    ''' The configurator used to configure this object
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Configurator() As ArticleConfigurator Implements IConfiguratorControl.Configurator
        Get
            Return _configurator
        End Get
        Set(ByVal value As ArticleConfigurator)
            ' The reference check stops a repeated assignment of the same configurator from
            ' subscribing its handlers twice. The old configurator is unsubscribed before the new
            ' one is hooked up, so events from a replaced configurator no longer reach this
            ' control.
            If Not Object.ReferenceEquals(_configurator, value) Then
                If _configurator IsNot Nothing Then
                    RemoveHandler _configurator.ArticleConfigurationChanged, AddressOf _configurator_ArticleConfigurationChanged
                    RemoveHandler _configurator.ChangedStateChanged, AddressOf _configurator_ChangedStateChanged
                    RemoveHandler _configurator.ArticleAttributesRemoved, AddressOf _configurator_ArticleAttributesRemoved

                End If
                _configurator = value
                If _configurator IsNot Nothing Then
                    AddHandler _configurator.ArticleConfigurationChanged, AddressOf _configurator_ArticleConfigurationChanged
                    AddHandler _configurator.ChangedStateChanged, AddressOf _configurator_ChangedStateChanged
                    AddHandler _configurator.ArticleAttributesRemoved, AddressOf _configurator_ArticleAttributesRemoved

                End If
            End If
        End Set
    End Property

    Private _configurator As ArticleConfigurator

    ''' <summary>
    ''' Installation used by this configuratorobject
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Installation() As DsAuftrag.AnlagenKopfRow Implements IConfiguratorControl.Installation
        Get
            Return _installation
        End Get
        Set(ByVal value As DsAuftrag.AnlagenKopfRow)
            ' The installation ID reaches the configurator only if a configurator is already set,
            ' so hosts should assign Configurator before Installation. Assigning Nothing clears
            ' the configurator's InstallationId.
            _installation = value
            If _configurator IsNot Nothing Then
                If _installation Is Nothing Then
                    _configurator.InstallationId = Nothing
                Else
                    _configurator.InstallationId = value.ID
                End If
            End If
        End Set
    End Property

    Private _installation As DsAuftrag.AnlagenKopfRow
    ''' <summary>
    ''' The itemtype this configurator is configuring
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ArticleType() As ItemType
        Get
            Return _ArticleType
        End Get
        Set(ByVal value As ItemType)
            Me._ArticleType = value
        End Set
    End Property

#End Region
#Region "Public Methods"

    ''' <summary>
    ''' Initalizes any connected controls.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Initialize() As Boolean Implements IConfiguratorControl.Initialize
        ' A configurator must be set before Initialize. The cancel and transfer buttons start out
        ' mirroring its Changed state.
        ValidationHelper.CheckObjectIsNotNull(_configurator, "Configurator")
        Me.btnCancel.Enabled = _configurator.Changed
        Me.btnTransfer.Enabled = _configurator.Changed
        Dim retval As Boolean
        Dim platform As String = Nothing
        Dim series As String = Nothing
        Dim signature As String = Nothing

        ' Without an installation, platform, series and signature stay Nothing and are passed that
        ' way to the article filter.
        If Installation IsNot Nothing Then
            platform = _installation.AnlagenArt
            series = _installation.AnlagenSystem
            signature = _installation.ProfilAusfuehrung
        End If
        ' While this flag is set, cbArticle_SelectedIndexChanged returns early, so rebinding and
        ' preselecting the combo does not write back into the configurator.
        _initializing = True
        cbArticle.DisplayMember = "Key"
        cbArticle.ValueMember = "Value"
        cbArticle.DataSource = ArticleManager.GetFilteredArticleList(ArticleDs, _configurator.ArticleBU, platform, series, signature, ArticleType)
        ' Selecting a value that is not in the filtered list leaves SelectedValue as Nothing. That
        ' case is mapped to an empty selection and treated as an article mismatch, which is
        ' reported only for configurators that are not known and orders that are not read-only.
        If _configurator.ArticleId IsNot Nothing Then
            cbArticle.SelectedValue = _configurator.ArticleId
            If cbArticle.SelectedValue Is Nothing Then
                cbArticle.SelectedValue = String.Empty
                If Not _configurator.IsKnown AndAlso Not _configurator.UnderlyingDeliveryItem.AuftragsKopfRow.IsReadOnlySpl Then
                    SetNotificationString(PRIDARIX.CyriVik.Localisation.Properties.Resources.ArticleConfiguration_ArticleMismatch)
                End If
            Else
                ' Only a successful preselection lets the result depend on ValidateArticle; every
                ' other path returns False.
                retval = True
            End If
        End If
        _initializing = False
        ' Writes the combo's final selection back, which may be the empty string after a mismatch,
        ' then re-runs the compliance test and rebuilds the attribute lines from the result.
        _configurator.ArticleId = cbArticle.SelectedValue.ToString()
        _configurator.PerformAttributeComplianceTest()
        UpdateAttributes()
        tbConfiguredArticle.Text = _configurator.ConfigString
        If retval Then
            Dim retvalString As String = ""
            retval = ValidateArticle(retvalString)
        Else
            retval = False
        End If

        Return retval
    End Function

    ''' <summary>
    ''' Setting Configurator to Nothing first unsubscribes the event handlers, so the UI resets
    ''' below cannot trigger configurator refreshes.
    ''' </summary>
    Public Sub Clear() Implements IConfiguratorControl.Clear

        Configurator = Nothing
        If cbArticle.Items.Count > 0 Then
            cbArticle.SelectedValue = String.Empty
        End If
        ClearAttributeLines()
        tbConfiguredArticle.Text = String.Empty
        ' With every line hidden, this call hides the set-defaults panel.
        SetDefaultsPanel()
    End Sub


#End Region

#Region "Private stuff"
    Private _initializing As Boolean

    Dim _ArticleType As InformationManager.Taldetra.Catalog.ItemType

    ''' <summary>
    ''' The line stays in the panel hidden and detached, so AddAttributeLine can hand it out again.
    ''' </summary>
    Private Sub RemoveAttributeLine(ByVal line As AttributeLine)
        line.Configurator = Nothing
        line.Visible = False
    End Sub

    ''' <summary>
    ''' Tag keeps the attribute name. The value list depends on the current ArticleType, and the
    ''' width leaves a 10-pixel margin inside the panel.
    ''' </summary>
    Private Sub UpdateAttributeLine(ByVal line As AttributeLine, ByVal attrInfo As AttributeInformation)
        line.Visible = True
        line.Configurator = _configurator
        line.AttributeName = attrInfo.Name
        line.Description = attrInfo.Description
        line.Tag = attrInfo.Name
        line.DataSource = _configurator.GetAttributeValueList(attrInfo.Name, ArticleType)
        line.AttributeValue = _configurator.GetAttributeValue(attrInfo.Name)
        line.IsMandatory = attrInfo.IsMandatory
        line.Width = pnlAttributes.Width - 10
        line.DefaultValue = attrInfo.DefaultValue
    End Sub

    ''' <summary>
    ''' Existing lines are matched to attributes in panel order: the first attrList.Count lines are
    ''' filled and the rest are hidden. Attributes beyond the existing lines get lines from
    ''' AddAttributeLine, where n continues as the attribute index.
    ''' </summary>
    Private Sub UpdateAttributes()
        Dim attrList = _configurator.GetAttributeList()

        pnlAttributes.SuspendLayout()
        Dim n = 0
        For Each line As AttributeLine In AttributeControls.ToList
            If attrList.Count - 1 < n Then
                RemoveAttributeLine(line)
                Continue For
            End If
            UpdateAttributeLine(line, attrList(n))
            n += 1
        Next
        For index As Integer = n To attrList.Count - 1
            Dim line As AttributeLine = AddAttributeLine()
            UpdateAttributeLine(line, attrList(n))
            n += 1
        Next

        ' Aligns every value combo box to the widest visible attribute label, with at least 30
        ' pixels. For example, a widest label of 22 becomes 30, so the combo starts at 38 and in a
        ' 300-pixel panel is 300-10-38 = 252 wide. Hidden lines are aligned as well.
        Dim longestAttributeName As Integer = 0
        If AttributeControls.Any(Function(l) l.Visible()) Then
            longestAttributeName = AttributeControls.Where(Function(l) l.Visible).Max(Function(l) l.lblAttributeName.Width)
        End If
        If longestAttributeName < 30 Then
            longestAttributeName = 30
        End If

        For Each l In AttributeControls
            l.cbValue.Location = New Point(longestAttributeName + 8, l.cbValue.Location.Y)
            l.cbValue.Width = pnlAttributes.Width - 10 - (longestAttributeName + 8)
        Next

        SetDefaultsPanel()
        pnlAttributes.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Sizes the attribute panel to fit its visible lines and places the set-defaults panel
    ''' directly beneath it, or hides that panel when no line is visible.
    ''' </summary>
    Private Sub SetDefaultsPanel()

        If AttributeControls IsNot Nothing Then
            If Not AttributeControls.Any(Function(a) a.Visible) Then
                pnlSetDefaults.Visible = False
                Exit Sub
            End If
            ' diff is the room between the top of the attribute panel and the configured-article
            ' label, minus the panel's vertical padding. For example, label at 400, panel at 50
            ' and padding 5+5 give diff 340. A last line ending at 300 needs 305, and adding a
            ' 40-pixel defaults panel makes 345, which exceeds 340, so the height is capped at
            ' 300.
            Dim diff = lblConfiguredArticle.Top - pnlAttributes.Top - pnlAttributes.Padding.Top - pnlAttributes.Padding.Bottom
            Dim maxheight = diff
            Dim lastLocationBottom = AttributeControls.LastOrDefault(Function(a) a.Visible())
            If lastLocationBottom IsNot Nothing Then maxheight = (lastLocationBottom.Top + lastLocationBottom.Height) + pnlAttributes.Padding.Bottom
            If maxheight + pnlSetDefaults.Height > diff Then
                maxheight = diff - pnlSetDefaults.Height
            End If
            pnlAttributes.Height = maxheight
            pnlSetDefaults.Top = pnlAttributes.Top + pnlAttributes.Height
            pnlSetDefaults.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the shown configuration string and attribute lines. ValidateArticle is called only
    ''' for its effect on the colouring, tooltips and shortcut button; its result is not used.
    ''' </summary>
    Private Sub _configurator_ArticleConfigurationChanged(ByVal sender As Object, ByVal e As EventArgs)
        tbConfiguredArticle.Text = _configurator.ConfigString
        UpdateAttributes()
        Dim retvalString As String = ""
        ValidateArticle(retvalString)
    End Sub

    ''' <summary>
    ''' Keeps the cancel and transfer buttons enabled only while the configurator reports unsaved
    ''' changes.
    ''' </summary>
    Private Sub _configurator_ChangedStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.btnCancel.Enabled = _configurator.Changed
        Me.btnTransfer.Enabled = _configurator.Changed
    End Sub

    Private Shared Sub _configurator_ArticleAttributesRemoved(ByVal sender As Object, ByVal e As AttributesRemovedEventArgs)
    End Sub

    ''' <summary>
    ''' Handles a user's article choice with the same three steps Initialize uses after binding. It
    ''' is skipped while Initialize runs and when no configurator is attached.
    ''' </summary>
    Private Sub cbArticle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles cbArticle.SelectedIndexChanged
        If _initializing OrElse _configurator Is Nothing Then Exit Sub
        _configurator.ArticleId = cbArticle.SelectedValue.ToString()
        _configurator.PerformAttributeComplianceTest()
        UpdateAttributes()
    End Sub

    ''' <summary>
    ''' A failed validation does not block saving on its own. The user is asked whether to continue,
    ''' and only a No answer stops the persist.
    ''' </summary>
    Private Sub btnTransfer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTransfer.Click
        If _configurator Is Nothing Then Exit Sub

        Dim errormessage As String = String.Empty
        If Not _configurator.ValidateConfiguration(errormessage) Then
            errormessage += Environment.NewLine + Environment.NewLine + PRIDARIX.CyriVik.Localisation.Properties.Resources.Continue_anyway
            If Common.ExceptionHandler.ShowQuestion(errormessage, PRIDARIX.CyriVik.Localisation.Properties.Resources.ArticleConfiguration_ValidationFailed, MessageBoxButtons.YesNo, Nothing, "") = Windows.Forms.DialogResult.No Then
                Exit Sub
                'Adjust the underlying deliveryitem
            End If
        End If
        ' Writes the configuration into the selected positions, then tells the host through
        ' DataPersistet.
        _configurator.PersistChanges(Items)
        RaiseEvent DataPersistet(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Only notifies the host; this handler itself does not discard the configurator's changes.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        RaiseEvent Cancel(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Returns True only when the underlying position is checked and no errors are found. The ByRef
    ''' string receives the message also shown as the tooltip, which starts as the no-errors text.
    ''' </summary>
    Private Function ValidateArticle(ByRef retval As String) As Boolean
        retval = PRIDARIX.CyriVik.Localisation.Properties.Resources.NoErrorsFound

        Dim noerrors As Boolean = True

        Dim pos As DsAuftrag.PositionenRow = _configurator.UnderlyingDeliveryItem
        ' For missing, invalid or read-only positions this exits before the colour, tooltips and
        ' shortcut button are touched, leaving them as they were.
        If pos Is Nothing OrElse Not pos.IsValid OrElse pos.AuftragsKopfRow.IsReadOnlySpl Then
            'If the item is not valid, then we just compute the validators to avoid any validatorerrors.
            Return False
        End If
        If pos.IsCylinderGroupPseudoposition Then
            retval = PRIDARIX.CyriVik.Localisation.Properties.Resources.CylinderGroup_Errors_NoProductAsignmentPossible
            Return False
        End If

        ' A position that already has an article number but no matching combo selection is
        ' reported as an article mismatch.
        If Not pos.IsArtikelNrNull AndAlso Not String.IsNullOrEmpty(pos.ArtikelNr) Then
            'Check for current article
            If cbArticle.SelectedValue.ToString() = String.Empty Then
                retval = PRIDARIX.CyriVik.Localisation.Properties.Resources.ArticleConfiguration_ArticleMismatch
                noerrors = False
            End If
        End If

        ' AndAlso skips the configurator's own validation after a mismatch, so the mismatch
        ' message is not overwritten.
        noerrors = noerrors AndAlso _configurator.ValidateConfiguration(retval)

        ' Marks the configured-article box with the error colour on failure, and enables saving a
        ' shortcut only for an error-free configuration.
        tbConfiguredArticle.BackColor = CType(IIf(noerrors, SystemColors.Control, PositionLineColors.Errorbackgroundcolor), Color)
        ttTheToolTip.SetToolTip(Me.tbConfiguredArticle, retval)
        ttTheToolTip.SetToolTip(Me.lblConfiguredArticle, retval)
        btnSaveShortCut.Enabled = noerrors

        Return noerrors
    End Function

    ''' <summary>
    ''' Applies defaults only to mandatory attributes that have a default value; optional ones keep
    ''' their current values.
    ''' </summary>
    Private Sub btnSetDefaults_Click(sender As Object, e As EventArgs) Handles btnSetDefaults.Click

        For Each ac In AttributeControls.Where(Function(a) a.HasDefaultValue)
            If ac.IsMandatory Then
                ac.SetDefaultValue()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Re-runs the panel layout because the room available to the attribute panel depends on the
    ''' control's size.
    ''' </summary>
    Private Sub ConfiguratorObject_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        SetDefaultsPanel()
    End Sub

    ''' <summary>
    ''' Saves the article-coded configuration string, translated for the installation's platform,
    ''' under an uppercased name the user types in. An empty name, which is also what a cancelled
    ''' input box returns, saves nothing, and any exception is shown to the user instead of
    ''' propagating.
    ''' </summary>
    Private Sub btnSaveShortCut_Click(sender As Object, e As EventArgs) Handles btnSaveShortCut.Click
        Try
            Dim SaveString As String = ArticleConfigurator.TranslateArticle(_configurator.ConfigStringForCodingSystem(Taldetra.Catalog.CodingSystemType.Article), ArticleConfigurator.GetPlatformByAnlagenKopf(_installation))
            Dim ConfigName As String = InputBox(PRIDARIX.CyriVik.Localisation.Properties.Resources.ArticleConfiguration_Enter_ShortCut, PRIDARIX.CyriVik.Localisation.Properties.Resources.ArticleConfiguration_Enter_ShortCut).ToUpper
            If String.IsNullOrEmpty(ConfigName) Then Exit Sub

            'Save to user config
            CyriVikConfig.Current.UserConfiguration.ArticleShortCutSection.Item(ConfigName).StoredArticleString = SaveString
        Catch ex As Exception
            Common.ExceptionHandler.ShowError(ex.Message, ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Raised by the cancel button; the host decides how to discard the edits.
    ''' </summary>
    Public Event Cancel(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised after the transfer button has persisted the configuration to Items.
    ''' </summary>
    Public Event DataPersistet As IConfiguratorControl.DataPersistetEventHandler Implements IConfiguratorControl.DataPersistet
End Class
