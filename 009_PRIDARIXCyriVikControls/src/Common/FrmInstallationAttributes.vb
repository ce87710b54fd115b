' Dialog for building an installation attribute configuration, either by picking attributes and
' values in two combo boxes or by editing the configuration string directly, all held in a shared
' configurator. The constructor sets the profile and binds both lists. Choosing an attribute
' rebinds the value list, and choosing a value writes the pair to the configurator and refreshes
' the string. Transfer parses and validates any hand-edited string before closing with OK.
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.InformationManager.InstallationAttributesConfigurator
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace Common
Friend Class FrmInstallationAttributes
    Inherits CyriVikFormBase

    ''' <summary>
    ''' True only while BindAttributeLists runs, so the SelectedIndexChanged events raised by
    ''' resetting DataSource and SelectedValue are ignored instead of writing attributes back.
    ''' </summary>
    Private _initializing As Boolean
    Private ReadOnly _configurator As InstallationAttributesConfigurator

    Public Sub New(configurator As InstallationAttributesConfigurator, profile As String)
        If configurator Is Nothing Then Throw New ArgumentNullException("configurator")

        InitializeComponent()

        Me.Icon = My.Resources.M_Logo
        Me.btnCancel.Image = My.Resources.Abbruch_16x16.ToBitmap()
        Me.btnTransfer.Image = My.Resources.OK_16x16.ToBitmap()

        _configurator = configurator
        ' The handler is Shared and needs no form state. The transfer and cancel buttons remove it
        ' again.
        AddHandler _configurator.InstallationAttributesRemoved, AddressOf _configurator_InstallationAttributesRemoved

        ' The profile is set before the lists are bound, so the attribute list and the config
        ' string are read after it.
        _configurator.ProfileId = profile

        BindAttributeLists(False)
        Me.tbConfiguredArticle.Text = _configurator.ConfigString


    End Sub

    Private Sub cbAttribute_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAttribute.SelectedIndexChanged
        If _initializing Then Return

        ' When the user lacks the right to create SVA installations and picks "SVA", an error is
        ' shown and the selection is cleared to an empty value before the value list is rebound.
        If Not ContextSecurityHelper.MayCreateSVAInstallations() AndAlso cbAttribute.SelectedValue IsNot Nothing Then
            If ValidationHelper.StringsAreEqual(cbAttribute.SelectedValue.ToString(), "SVA") Then
                ExceptionHandler.ShowError(Localisation.Properties.Resources.Rights_NoRightForAA)
                cbAttribute.SelectedValue = String.Empty
            End If
        End If

        BindAttributeLists(True)
    End Sub

    Private Sub cbValue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbValue.SelectedIndexChanged
        If _initializing Then Return
        ' Adds the current attribute/value pair to the configurator, then shows the resulting
        ' config string.
        _configurator.AddAttribute(cbAttribute.SelectedValue.ToString(), cbValue.SelectedValue.ToString())
        Me.tbConfiguredArticle.Text = _configurator.ConfigString

    End Sub

    ''' <summary>
    ''' With valuesOnly True, the attribute list and its selection are kept, and only the values for
    ''' the selected attribute are rebound.
    ''' </summary>
    Private Sub BindAttributeLists(valuesOnly As Boolean)
        _initializing = True

        If valuesOnly = False Then
            cbAttribute.Enabled = True
            cbAttribute.DisplayMember = "Key"
            cbAttribute.ValueMember = "Value"
            cbAttribute.DataSource = _configurator.GetAttributeList()

        End If

        cbValue.Enabled = True
        cbValue.DisplayMember = "Key"
        cbValue.ValueMember = "Value"
        ' With no attribute selected, cbValue keeps whatever data source it had before.
        If cbAttribute.SelectedValue IsNot Nothing Then
            cbValue.DataSource = _configurator.GetAttributeValueList(cbAttribute.SelectedValue.ToString())
            cbValue.SelectedValue = _configurator.GetAttributeValue(cbAttribute.SelectedValue.ToString())
        End If

        _initializing = False
    End Sub

    Private Shared Sub _configurator_InstallationAttributesRemoved(sender As Object, e As AttributesRemovedEventArgs)
        ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.ArticleConfiguration_AttributesRemoved, Environment.NewLine & Environment.NewLine, e.RemovedAttributes), "", Nothing, MessageBoxButtons.OK, "")
    End Sub

    Private Sub btnTransfer_Click(sender As Object, e As EventArgs) Handles btnTransfer.Click
        ' Parsing runs only when the text differs from the configurator's string. On a parse
        ' failure the text is restored and the dialog stays open.
        If Not Me.tbConfiguredArticle.Text.Equals(_configurator.ConfigString) Then
            If Not _configurator.ConfigureFromConfigString(Me.tbConfiguredArticle.Text) Then
                ExceptionHandler.ShowInformation(Localisation.Properties.Resources.InstallationConfiguration_ParseError, Localisation.Properties.Resources.InstallationConfiguration_ParseErrorTitle, Nothing, MessageBoxButtons.OK, "")
                Me.tbConfiguredArticle.Text = _configurator.ConfigString
                Return
            End If

            Dim invalidAttributes As String = Nothing
            ' ValidateConfiguration fills invalidAttributes with a message, and a question is
            ' appended to it. Answering No calls Configure, reloads the text and keeps the dialog
            ' open. Yes falls through to closing with OK.
            If Not _configurator.ValidateConfiguration(invalidAttributes) Then
                invalidAttributes &= String.Format("{0}{1}", Environment.NewLine, Localisation.Properties.Resources.Continue_anyway)
                If ExceptionHandler.ShowQuestion(invalidAttributes, Localisation.Properties.Resources.InstallationConfiguration_ValidationFailed, MessageBoxButtons.YesNo, Nothing, "") = System.Windows.Forms.DialogResult.No Then
                    _configurator.Configure()
                    Me.tbConfiguredArticle.Text = _configurator.ConfigString
                    Return
                End If
            End If

        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        RemoveHandler _configurator.InstallationAttributesRemoved, AddressOf _configurator_InstallationAttributesRemoved

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' Calls Configure on the configurator before unhooking the removal handler.
        _configurator.Configure()
        RemoveHandler _configurator.InstallationAttributesRemoved, AddressOf _configurator_InstallationAttributesRemoved
    End Sub


End Class
End Namespace
