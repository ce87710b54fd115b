' An options dialog that edits the configuration object returned by CyriVikConfig.Clone across up
' to five tab pages and writes it back only when OK passes every tab's check. Load takes the
' clone, registers the database-changing handler on it and fills each page that is still attached
' to the tab control. ShowOnlyOneTab must run before Load for the removed pages to skip filling,
' because every per-tab step tests the page's Parent. Most control handlers write into _config as
' the user edits, while user and firm data are persisted by their own controls inside the OK
' checks. After the dialog closes, the caller reads UserMustLoginAgain and KundenNrChanged.
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Configuration
Imports System.IO
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer.Database

Public Class FrmOptions
    ''' <summary>
    ''' Nothing until Load runs, which is why btnOK_Click returns early on Nothing.
    ''' </summary>
    Private _config As CyriVikConfig
    ''' <summary>
    ''' When True, the log level box and the create-database button are disabled and btnOK_Click
    ''' saves only the user part.
    ''' </summary>
    Private ReadOnly Property IsAppConfigReadOnly As Boolean
        Get
            Return _config.ApplicationConfiguration.IsReadOnly
        End Get
    End Property
    ''' <summary>
    ''' The numeric values must match the page positions in tbcContainer, because ActivateTab and
    ''' ShowOnlyOneTab use them as tab indexes. After ShowOnlyOneTab only index 0 passes the range
    ''' check, and it selects whichever page remains.
    ''' </summary>
    Enum OptionTabs
        UserData
        FirmData
        Application
        Database
        Extras
    End Enum

#Region "Member"
    ''' <summary>
    ''' Read by the caller after the dialog closes. It changes when authentication is reset or the
    ''' database is switched (HandleDatabaseChanging).
    ''' </summary>
    Friend UserMustLoginAgain As LogoutReason = LogoutReason.NoNewsletterPost
    ''' <summary>
    ''' Set in canExit_FirmData when any firm row's KundenNr differs from its original version.
    ''' </summary>
    Friend KundenNrChanged As Boolean = False
    ''' <summary>
    ''' Set by ShowOnlyOneTab; InitDatabase shows the external-program link only when it is True.
    ''' </summary>
    Private _showsOnlyOneTab As Boolean
    ''' <summary>
    ''' Set in CanExitApplication when the chosen language id differs from the stored one.
    ''' </summary>
    Private _languageChanged As Boolean = False
    ''' <summary>
    ''' Holds off cbCatalogUpdatesFrequency_SelectedValueChanged while InitApplicationData assigns
    ''' the list and its selection, so filling the box writes nothing into the configuration.
    ''' </summary>
    Private _cbCatalogUpdateFrequencySuppressEvents As Boolean = False
#End Region

    Public Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _showsOnlyOneTab = False
    End Sub
    ''' <summary>
    ''' The handler is registered on the ConnectionStringManager of this same clone because the
    ''' database tab's controls and the wizard are handed _config, not the shared configuration.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _config = CyriVikConfig.Clone
        _config.ConnectionStringManager.AddDatabaseChangingHandler(AddressOf HandleDatabaseChanging)

        'Init TabPages
        If (tbpUserData.Parent IsNot Nothing) Then
            InitUserData()
        End If
        If (tbpFirm.Parent IsNot Nothing) Then
            InitFirmData()
        End If
        If (tbpApplication.Parent IsNot Nothing) Then
            InitApplicationData()
        End If
        If (tbpDatabase.Parent IsNot Nothing) Then
            InitDatabase()
        End If
        If (tbpExtras.Parent IsNot Nothing) Then
            InitExtras()
        End If

        ' F1 on the dialog opens the help file's keyword index at the options keyword.
        HelpProvider1.HelpNamespace = Common.Configuration.CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, Localisation.Properties.Resources.Help_Keyword_Options)
    End Sub
    ''' <summary>
    ''' Brings a failing tab to the front for btnOK_Click and ignores values outside the current
    ''' page count.
    ''' </summary>
    Private Sub ActivateTab(ByVal tab As OptionTabs)
        If (CInt(tab) >= 0 AndAlso CInt(tab) <= tbcContainer.TabCount - 1) Then
            tbcContainer.SelectTab(CInt(tab))
        End If
    End Sub
    ''' <summary>
    ''' Removes every page except the requested one. An out-of-range value leaves all pages in place
    ''' and the flag False.
    ''' </summary>
    Public Sub ShowOnlyOneTab(ByVal tab As OptionTabs)
        If CInt(tab) >= 0 AndAlso CInt(tab) <= tbcContainer.TabCount - 1 Then
            Dim remain = tbcContainer.TabPages(CInt(tab))

            ' The pages are copied to a list first because removing from TabPages while
            ' enumerating it directly would break the enumeration.
            For Each t As TabPage In tbcContainer.TabPages.Cast(Of TabPage).ToList()
                If t IsNot remain Then
                    tbcContainer.TabPages.Remove(t)
                End If
            Next

            tbcContainer.SelectTab(remain.Name)
            _showsOnlyOneTab = True
        End If
        'show only one tab
    End Sub


    ''' <summary>
    ''' Checks the attached pages in tab order, stops at the first that fails and shows that page,
    ''' so the dialog stays open. Only when all pages pass are the configurations saved and
    ''' DialogResult set.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnOK.Click

        If (_config Is Nothing) Then
            Return
        End If

        ' The checks have side effects: the user and firm checks persist their data and call
        ' UpdateUser, so a later page that fails does not undo them.
        If tbpUserData.Parent IsNot Nothing AndAlso Not canExit_UserData() Then
            ActivateTab(OptionTabs.UserData)
            Return
        End If

        If (tbpFirm.Parent IsNot Nothing AndAlso Not canExit_FirmData()) Then
            ActivateTab(OptionTabs.FirmData)
            Return
        End If

        If (tbpApplication.Parent IsNot Nothing AndAlso Not CanExitApplication()) Then
            ActivateTab(OptionTabs.Application)
            Return
        End If

        If (tbpDatabase.Parent IsNot Nothing AndAlso Not canExit_Database()) Then
            ActivateTab(OptionTabs.Database)
            Return
        End If

        If (tbpExtras.Parent IsNot Nothing AndAlso Not CanExitExtras()) Then
            ActivateTab(OptionTabs.Extras)
            Return
        End If

        'No validation errors occured -> save values
        _config.UserConfiguration.Save()
        ' The user part is always saved; the application part only when it can be written.
        If (Not IsAppConfigReadOnly) Then
            _config.ApplicationConfiguration.Save()
        End If
        CyriVikConfig.Discard()
        My.Settings.Save()

        ' This is the only place that sets OK; the reset-authentication button and
        ' HandleDatabaseChanging both reach it through btnOK.PerformClick.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub
#Region "UserData"
    ''' <summary>
    ''' The save-login box starts checked when a login name is stored. The user control is
    ''' initialized only when both the current user and its dataset exist.
    ''' </summary>
    Private Sub InitUserData()
        chkSaveLoginname.Checked = (_config.UserConfiguration.UserLoginName.Length > 0)
        Dim userDs = CyriVikContext.CurrentUserDs
        Dim user = CyriVikContext.CurrentUser
        If (userDs IsNot Nothing AndAlso user IsNot Nothing) Then
            UserData1.Init(userDs, user, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns False to keep the tab open when the control refuses to persist. Otherwise the stored
    ''' login name follows the checkbox: the control's name when checked, Nothing when not.
    ''' </summary>
    Private Function canExit_UserData() As Boolean
        If Not UserData1.PersistChanges() Then
            Return False
        End If
        If (chkSaveLoginname.Checked) Then
            _config.UserConfiguration.UserLoginName = UserData1.LoginName
        Else
            _config.UserConfiguration.UserLoginName = Nothing
        End If
        InfoManager.UserManager.UpdateUser(CyriVikContext.CurrentUserDs)

        Return True
    End Function


    ''' <summary>
    ''' After a confirmed password dialog, only the hash of the new password is stored on the
    ''' current user row.
    ''' </summary>
    Private Sub lblChangePassword_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblChangePassword.LinkClicked
        Dim dialog = New frmChangePassword
        dialog.LoginName = UserData1.LoginName
        If (dialog.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
            Dim u = CyriVikContext.CurrentUser
            If (u IsNot Nothing) Then
                Dim change = (u.RowState = DataRowState.Unchanged)
                u.PasswortHash = SecurityHelper.ComputeHash(dialog.NewPassword)
                ' If the row had no pending changes before, AcceptChanges keeps the new hash from
                ' marking it modified. A row that was already modified keeps its state, so its
                ' other edits stay pending.
                If (change) Then
                    u.AcceptChanges()
                End If
            End If
        End If
    End Sub

#End Region

#Region "Firm"
    Private Sub InitFirmData()
        Dim ds = CyriVikContext.CurrentUserDs
        Dim u = CyriVikContext.CurrentUser
        If (u IsNot Nothing AndAlso ds IsNot Nothing) Then
            FirmData1.Init(ds, u)
            ' The reset button and its help link appear only for an admin whose firm has a
            ' confirmed role other than None.
            Dim ShouldShowResetAuthentication = (CyriVikContext.Current.IsCurrentUserAdmin AndAlso CyriVikContext.Current.CurrentUser.FilialenRow.FirmierungenRow.BestaetigteRolleEnum <> FirmRole.None)
            BtnResetAuthentication.Visible = ShouldShowResetAuthentication
            LnkHelpResetAuthentication.Visible = ShouldShowResetAuthentication
        End If
    End Sub

    ''' <summary>
    ''' Returns False to keep the Firm tab open when the firm control refuses to persist.
    ''' </summary>
    Private Function canExit_FirmData() As Boolean
        If Not FirmData1.PersistChanges() Then
            Return False
        End If
        ' The Original row version is read by ordinal. Each row's current KundenNr is compared
        ' with its original value as text, and any difference sets the flag. After a switch of the
        ' database it stays unset: the program restarts on the other one, and the question to resend
        ' the authentication order would keep the old program from ending.
        Dim columnNumber As Integer = CyriVikContext.CurrentUserDs.Firmierungen.KundenNrColumn.Ordinal
        ' Example: a row whose original KundenNr was 1001 and whose current value is 1002 matches
        ' the query, so the flag becomes True, unless a database switch has already set
        ' UserMustLoginAgain.
        KundenNrChanged = UserMustLoginAgain <> LogoutReason.DatabaseChanged AndAlso (From Row As DsBenutzer.FirmierungenRow In CyriVikContext.CurrentUserDs.Firmierungen _
                                    Where Row.KundenNr <> Row(columnNumber, DataRowVersion.Original).ToString).Any
        InfoManager.UserManager.UpdateUser(CyriVikContext.CurrentUserDs)
        Return True
    End Function
    Private Sub BtnResetAuthentication_Click(sender As Object, e As EventArgs) Handles BtnResetAuthentication.Click

        ' The question joins the warning text and the continue text with a line break. Because
        ' AndAlso short-circuits, the reset runs only on Yes.
        Dim answer As System.Windows.Forms.DialogResult = ExceptionHandler.ShowQuestion(String.Format("{0}{1}{2}", Localisation.Properties.Resources.Hint_ResetAuthentication_Warning, vbCrLf, Localisation.Properties.Resources.Continue_anyway), "", MessageBoxButtons.YesNo, Nothing, "")
        If answer = System.Windows.Forms.DialogResult.Yes AndAlso InfoManager.UserManager.ResetAuthentication(CyriVikContext.CurrentUser, CyriVikConfig.UserConfiguration) Then
            ' The reason is set before OK is triggered, so the caller sees it once the dialog
            ' closes. If a page check fails, the dialog stays open with the reason already set.
            UserMustLoginAgain = LogoutReason.LostAuthenticationKey
            btnOK.PerformClick()
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkHelpResetAuthentication.LinkClicked
        ' Opens the same help file as the dialog's F1 help, at the reset-authentication keyword.
        Help.ShowHelp(Me, CyriVikPath.CyriVikHelpFile, HelpNavigator.KeywordIndex, Localisation.Properties.Resources.Help_Keyword_ResetAuthentication)
    End Sub
#End Region

#Region "Application"
    ''' <summary>
    ''' Fills the Application tab from the configuration copy: language, log level, the
    ''' web-service address (editable once confirmed) and the program's switches. The change
    ''' handlers write into the copy, so the catalogue frequency is filled with its handler held off.
    ''' </summary>
    Private Sub InitApplicationData()
        ' Each known language is added, and the one whose Id equals the stored LanguageId becomes
        ' the selection.
        cmbLanguage.Items.Clear()
        For Each lang As Common.Language In CyriVikContext.KnownLanguages.List
            cmbLanguage.Items.Add(lang)
            If lang.Id = _config.UserConfiguration.LanguageId Then cmbLanguage.SelectedItem = lang
        Next
        cmbLogLevel.Items.Clear()
        ' The LogLevel member names are listed and the current one is selected by its text, which
        ' CanExitApplication parses back.
        cmbLogLevel.Items.AddRange([Enum].GetNames(GetType(LogLevel)))
        cmbLogLevel.Text = _config.ApplicationConfiguration.LogLevel.ToString()
        cmbLogLevel.Enabled = Not IsAppConfigReadOnly

        ' The web-service address starts locked. The box and the restore link enable only after
        ' the confirm box is checked, and CanExitApplication writes the text back only in that
        ' case.
        chkConfirmWebServices.Checked = False
        txtClientWebService.Text = _config.UserConfiguration.ClientWebServiceUrl
        txtClientWebService.Enabled = False
        lnkResoreDefaultWS.Enabled = False

        cbxALA.Checked = _config.UserConfiguration.ApplyOwnAdressAsDeliveryAdress
        cbxShowTips.Checked = _config.UserConfiguration.ShowTips
        cbxAutoErrorReports.Checked = _config.UserConfiguration.AutoErrorReports
        txtRuePerMail.Text = _config.UserConfiguration.SendRuePerMailTo
        cbxRuePerMail.Checked = _config.UserConfiguration.SendRuePerMail
        cbxTranslateEngSikastring.Checked = _config.UserConfiguration.TranslateEngSikastring
        cbxCompressSPL.Checked = _config.UserConfiguration.KompressFunktionMatrix

        _cbCatalogUpdateFrequencySuppressEvents = True
        ' The Unknown member is left out of the choices. The stored value is selected by its name
        ' (format "g"), which matches the strings in the list.
        cbCatalogUpdateFrequency.DataSource = [Enum].GetNames(GetType(Enums.Frequency)).Where(Function(n) n <> Enums.Frequency.Unknown.ToString()).ToList()
        cbCatalogUpdateFrequency.SelectedItem = _config.UserConfiguration.CatalogUpdateFrequency.ToString("g")
        _cbCatalogUpdateFrequencySuppressEvents = False
    End Sub

    ''' <summary>
    ''' Always returns True; it only copies the language, the log level and, when confirmed, the
    ''' web-service address into _config. Example: stored LanguageId 1 and selected Id 2 set the
    ''' flag and store 2; equal ids leave both untouched.
    ''' </summary>
    Private Function CanExitApplication() As Boolean
        Dim newLanguageId As Integer = CType(Me.cmbLanguage.SelectedItem, Common.Language).Id
        _languageChanged = If(_config.UserConfiguration.LanguageId = newLanguageId, False, True)
        If _languageChanged Then
            _config.UserConfiguration.LanguageId = newLanguageId
        End If
        ' Written even when the application configuration is read-only; btnOK_Click then does not
        ' save that part.
        _config.ApplicationConfiguration.LogLevel = EnumHelper.ParseEnum(Of LogLevel)(Me.cmbLogLevel.Text)
        If chkConfirmWebServices.Checked Then
            _config.UserConfiguration.ClientWebServiceUrl = txtClientWebService.Text
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checking the box reloads the stored address into it; unchecking only locks the box and the
    ''' link again.
    ''' </summary>
    Private Sub chkConfirmWebServices_CheckedChanged(sender As Object, e As EventArgs) Handles chkConfirmWebServices.CheckedChanged
        txtClientWebService.Enabled = chkConfirmWebServices.Checked
        lnkResoreDefaultWS.Enabled = chkConfirmWebServices.Checked
        If chkConfirmWebServices.Checked Then
            txtClientWebService.Text = _config.UserConfiguration.ClientWebServiceUrl
        End If
    End Sub
    ''' <summary>
    ''' Unchecking first locks the box through chkConfirmWebServices_CheckedChanged. Because the box
    ''' then stays unchecked, CanExitApplication will not overwrite the emptied address.
    ''' </summary>
    Private Sub lnkResoreDefaultWS_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkResoreDefaultWS.LinkClicked
        chkConfirmWebServices.Checked = False
        _config.UserConfiguration.ClientWebServiceUrl = String.Empty
        txtClientWebService.Text = _config.UserConfiguration.ClientWebServiceUrl
    End Sub
    ''' <summary>
    ''' System.Configuration.ConfigurationException wird geworfen, wenn die user.config "ReadOnly" ist.
    ''' </summary>
    ''' <param name="sender">Unbenutzt.</param>
    ''' <param name="e">Unbenutzt.</param>
    Private Sub cbxALA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cbxALA.CheckedChanged
        ' An exception from the setter is caught and ignored, so the change of the box does not
        ' reach the configuration.
        Try
            _config.UserConfiguration.ApplyOwnAdressAsDeliveryAdress = cbxALA.Checked
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' System.Configuration.ConfigurationException wird geworfen, wenn die user.config "ReadOnly" ist.
    ''' </summary>
    ''' <param name="sender">Unbenutzt.</param>
    ''' <param name="e">Unbenutzt.</param>
    Private Sub cbxShowTips_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cbxShowTips.CheckedChanged
        Try
            _config.UserConfiguration.ShowTips = cbxShowTips.Checked
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Follows the same pattern as the other checkbox handlers: it writes the state into the user
    ''' configuration and ignores an exception from the setter.
    ''' </summary>
    Private Sub cbxAutoErrorReports_CheckedChanged(sender As Object, e As EventArgs) Handles cbxAutoErrorReports.CheckedChanged
        Try
            _config.UserConfiguration.AutoErrorReports = cbxAutoErrorReports.Checked
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' System.Configuration.ConfigurationException wird geworfen, wenn die user.config "ReadOnly" ist.
    ''' </summary>
    ''' <param name="sender">Unbenutzt.</param>
    ''' <param name="e">Unbenutzt.</param>
    Private Sub cbxRuePerMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cbxRuePerMail.CheckedChanged
        Try
            ' When the box is checked with an empty address and the current user's mail passes
            ' CheckMailAdress, that mail fills the box and becomes the recipient. An address
            ' already typed is kept.
            If (cbxRuePerMail.Checked AndAlso txtRuePerMail.Text.Length = 0 AndAlso BasicHelper.CheckMailAdress(CyriVikContext.CurrentUser.Mail)) Then
                txtRuePerMail.Text = CyriVikContext.CurrentUser.Mail
                _config.UserConfiguration.SendRuePerMailTo = txtRuePerMail.Text
            End If
            _config.UserConfiguration.SendRuePerMail = cbxRuePerMail.Checked
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' System.Configuration.ConfigurationException wird geworfen, wenn die user.config "ReadOnly" ist.
    ''' </summary>
    ''' <param name="sender">Unbenutzt.</param>
    ''' <param name="e">Unbenutzt.</param>
    Private Sub cbxTranslateEngSikastring_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cbxTranslateEngSikastring.CheckedChanged
        Try
            _config.UserConfiguration.TranslateEngSikastring = cbxTranslateEngSikastring.Checked
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' System.Configuration.ConfigurationException wird geworfen, wenn die user.config "ReadOnly" ist.
    ''' </summary>
    ''' <param name="sender">Unbenutzt.</param>
    ''' <param name="e">Unbenutzt.</param>
    Private Sub txtRuePerMail_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtRuePerMail.Validated
        ' Or evaluates both sides, so CheckMailAdress also runs on empty text. Empty text is
        ' stored and clears the recipient. An invalid address shows a notice and empties the box
        ' without storing, so the previously stored recipient stays.
        If (txtRuePerMail.Text.Length = 0 Or BasicHelper.CheckMailAdress(txtRuePerMail.Text)) Then
            _config.UserConfiguration.SendRuePerMailTo = txtRuePerMail.Text
        Else
            ExceptionHandler.ShowInformation(Localisation.Properties.Resources.NoValidEMail, "", Nothing, MessageBoxButtons.OK, "")
            txtRuePerMail.Text = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' System.Configuration.ConfigurationException wird geworfen, wenn die user.config "ReadOnly" ist.
    ''' </summary>
    ''' <param name="sender">Unbenutzt.</param>
    ''' <param name="e">Unbenutzt.</param>
    Private Sub cbxCompressSPL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cbxCompressSPL.CheckedChanged
        Try
            _config.UserConfiguration.KompressFunktionMatrix = cbxCompressSPL.Checked
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cbCatalogUpdatesFrequency_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbCatalogUpdateFrequency.SelectedValueChanged
        ' Skips events while suppressed or with no selection; otherwise the selected name is
        ' parsed back to Frequency.
        If Not Me._cbCatalogUpdateFrequencySuppressEvents AndAlso Not (Me.cbCatalogUpdateFrequency.SelectedValue Is Nothing) Then
            Try
                _config.UserConfiguration.CatalogUpdateFrequency = EnumHelper.ParseEnum(Of Enums.Frequency)(Me.cbCatalogUpdateFrequency.SelectedValue)
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' A file that is not a readable image makes the Bitmap constructor throw, and
    ''' btnChangeLogo_Click catches that before anything is copied or stored.
    ''' </summary>
    Private Sub SetPic(ByVal picFilePath As String)
        SetPic(New Bitmap(picFilePath))
    End Sub
    Private Sub SetPic(ByVal pic As Image)
        ' The previous preview image is disposed before it is replaced, so the picture box must
        ' already hold an image when this is called.
        pbxLogo.Image.Dispose()
        pbxLogo.Image = pic
    End Sub

    ''' <summary>
    ''' Shows the stored logo if its full path exists, otherwise the built-in AA_Logo_Silber. The
    ''' number generator is enabled only when automatic HBN is on, but it is initialized with
    ''' _config either way.
    ''' </summary>
    Private Sub InitExtras()
        Dim logoPath = _config.UserConfiguration.CompanyLogoFullPath
        If (File.Exists(logoPath)) Then
            SetPic(logoPath)
        Else
            SetPic(My.Resources.AA_Logo_Silber)
        End If
        ' Example: Color.FromArgb(240, 240, 240) is shown as "#F0F0F0". Assigning Text already
        ' raises txtPrintBackground_TextChanged, which writes the parsed colour back into _config.
        Me.txtPrintBackground.Text = ColorTranslator.ToHtml(_config.UserConfiguration.PrintBackgroundColor)
        Me.txtPrintBackground.BackColor = ColorTranslator.FromHtml(Me.txtPrintBackground.Text)
        Me.cbxUseHBNgeneration.Checked = _config.UserConfiguration.UseAutomaticHBN
        Me.NumberGenerator1.Enabled = _config.UserConfiguration.UseAutomaticHBN
        Me.NumberGenerator1.Init(_config)
    End Sub

    ''' <summary>
    ''' Only an existing image file that loads is accepted. It is copied, overwriting any earlier
    ''' copy, into the version-independent user folder under its pure file name. Only that name is
    ''' stored in CompanyLogo, and the preview is reloaded from the copy.
    ''' </summary>
    Private Sub btnChangeLogo_Click(sender As Object, e As EventArgs) Handles btnChangeLogo.Click
        Dim dialog = New OpenFileDialog()
        dialog.Filter = Localisation.Properties.Resources.Import_FileFilter_PictureFiles
        dialog.Multiselect = False
        ' The dialog result is not checked; after a cancel, FileName is empty and File.Exists
        ' rejects it.
        dialog.ShowDialog()

        If (File.Exists(dialog.FileName)) Then
            Try
                SetPic(dialog.FileName)
            Catch ex As Exception
                'keine Bilddatei
                Return
            End Try
            'Datei kopieren
            Dim target = Path.Combine(CyriVikPath.VersionIndependentMatrixUserPath, BasicHelper.GetPureFileName(dialog.FileName))
            Try
                File.Copy(dialog.FileName, target, True)
            Catch ex As Exception
                ' If the copy fails, the preview falls back to the built-in logo and CompanyLogo
                ' keeps its earlier value.
                SetPic(My.Resources.AA_Logo_Silber)
                Return
            End Try
            'Config setzen
            _config.UserConfiguration.CompanyLogo = BasicHelper.GetPureFileName(dialog.FileName)

            'Vorschau ändern
            SetPic(target)
        End If
    End Sub


    Private Sub btnResetLogo_Click(sender As Object, e As EventArgs) Handles btnResetLogo.Click
        ' An empty CompanyLogo means no own logo. A copied file stays in the user folder.
        _config.UserConfiguration.CompanyLogo = String.Empty
        SetPic(My.Resources.AA_Logo_Silber)
    End Sub


    Private Sub cbxUseHBNgeneration_CheckedChanged(sender As Object, e As EventArgs) Handles cbxUseHBNgeneration.CheckedChanged
        _config.UserConfiguration.UseAutomaticHBN = cbxUseHBNgeneration.Checked
        ' Keeps the generator control's enabled state in step with the flag, as InitExtras does.
        Me.NumberGenerator1.Enabled = cbxUseHBNgeneration.Checked
    End Sub
    Private Function CanExitExtras() As Boolean
        ' The generator is checked only while automatic HBN is on; with it off, the Extras tab
        ' always passes.
        If cbxUseHBNgeneration.Checked AndAlso Not NumberGenerator1.PersistChanges Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub txtPrintBackground_TextChanged(sender As Object, e As EventArgs) Handles txtPrintBackground.TextChanged
        ' Each text change tries to parse the text as an HTML colour. Valid text updates both the
        ' box colour and the stored colour. Text that fails to parse only resets the box to the
        ' standard background and keeps the last stored colour.
        Try
            txtPrintBackground.BackColor = ColorTranslator.FromHtml(txtPrintBackground.Text)
            _config.UserConfiguration.PrintBackgroundColor = ColorTranslator.FromHtml(txtPrintBackground.Text)
        Catch ex As Exception
            txtPrintBackground.BackColor = PositionLineColors.StandardBackgroundColour
        End Try
    End Sub

    ''' <summary>
    ''' The create button is off when the application configuration is read-only. The
    ''' external-program link shows only when the dialog was reduced to one tab.
    ''' </summary>
    Private Sub InitDatabase()
        DatabaseConnections1.Init(_config)
        cbxXMLExport.Checked = _config.UserConfiguration.XmlExport
        txtXMLExportPath.Text = _config.UserConfiguration.XmlExportPath
        cbxAutoBackup.Checked = _config.UserConfiguration.AutoBackup
        txtAutoBackupPath.Text = _config.UserConfiguration.AutoBackupPath
        cbxCIPExport.Checked = _config.UserConfiguration.CipExport
        txtCIPExportPath.Text = _config.UserConfiguration.CipExportPath
        cbxCompressOnSend.Checked = _config.UserConfiguration.CompressOnSend
        btnCreateDatabase.Enabled = Not IsAppConfigReadOnly
        lnkTeamViewer.Visible = _showsOnlyOneTab
    End Sub


    ''' <summary>
    ''' Database settings are written by their handlers as they change, so this tab never blocks OK.
    ''' </summary>
    Private Function canExit_Database() As Boolean
        Return True
    End Function


    ''' <summary>
    ''' A database switch made here (Activate, or Finish of the database wizard) restarts the
    ''' program once the options are saved: OK, then the main window logs on again. Restarted from
    ''' within the dialog, the program stayed alive beside the new one and the connection the user
    ''' added and activated was never saved.
    ''' </summary>
    Private Sub HandleDatabaseChanging(ByVal e As AppConfig.DatabaseChangingArgs)
        ' Only the BeforeCommit stage with a requested restart is handled. BeginInvoke queues the
        ' OK click so that it runs after the current database-changing call has returned, not
        ' inside it.
        If e.State = AppConfig.DatabaseChangingState.BeforeCommit AndAlso e.RestartAfterCommit Then
            e.RestartAfterCommit = False
            UserMustLoginAgain = LogoutReason.DatabaseChanged
            BeginInvoke(New MethodInvoker(AddressOf btnOK.PerformClick))
        End If
    End Sub

    Private Sub btnCreateDatabase_Click(sender As Object, e As EventArgs) Handles btnCreateDatabase.Click
        ' The wizard receives _config. Afterwards the connection list is reloaded so it shows what
        ' the wizard added.
        DatabaseInstallationWizzard.Show(True, _config)
        DatabaseConnections1.RefreshAll()
    End Sub

    Private Sub cbxXMLExport_Click(sender As Object, e As EventArgs) Handles cbxXMLExport.Click
        ' Click fires after the box has toggled, and assigning Checked in code does not raise it
        ' again. Checking asks for a folder: an existing, non-empty choice turns export on and
        ' stores the path. A cancel, an empty choice or a missing folder unchecks the box and
        ' turns export off.
        If cbxXMLExport.Checked Then
            Dim fbd As FolderBrowserDialog = New FolderBrowserDialog()
            fbd.ShowDialog()
            If Not (fbd.SelectedPath.Length = 0) Then
                If (Directory.Exists(fbd.SelectedPath)) Then
                    _config.UserConfiguration.XmlExport = True
                    _config.UserConfiguration.XmlExportPath = fbd.SelectedPath
                    txtXMLExportPath.Text = fbd.SelectedPath
                    Return
                End If
            End If
            _config.UserConfiguration.XmlExport = False
            cbxXMLExport.Checked = False
        Else
            ' Unchecking turns export off but keeps the stored path.
            _config.UserConfiguration.XmlExport = False
        End If
    End Sub

    Private Sub txtXMLExportPath_Validated(sender As Object, e As EventArgs) Handles txtXMLExportPath.Validated
        ' A non-empty path is stored only if the folder exists; otherwise a notice appears and the
        ' box reverts to the stored path. Clearing the box stores nothing, so the old path stays.
        If Not (txtXMLExportPath.Text.Length = 0) Then
            If (Directory.Exists(txtXMLExportPath.Text)) Then
                _config.UserConfiguration.XmlExportPath = txtXMLExportPath.Text
            Else
                ExceptionHandler.ShowInformation(Localisation.Properties.Resources.PathNotFound, "", Nothing, MessageBoxButtons.OK, "")
                txtXMLExportPath.Text = _config.UserConfiguration.XmlExportPath
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as cbxXMLExport_Click, for automatic backup and its folder.
    ''' </summary>
    Private Sub cbxAutoBackup_Click(sender As Object, e As EventArgs) Handles cbxAutoBackup.Click
        If cbxAutoBackup.Checked = True Then
            Dim fbd As FolderBrowserDialog = New FolderBrowserDialog()
            fbd.ShowDialog()
            If Not (fbd.SelectedPath.Length = 0) Then
                If (Directory.Exists(fbd.SelectedPath)) Then
                    _config.UserConfiguration.AutoBackup = True
                    _config.UserConfiguration.AutoBackupPath = fbd.SelectedPath
                    txtAutoBackupPath.Text = fbd.SelectedPath
                    Return
                End If
            End If
            _config.UserConfiguration.AutoBackup = False
            cbxAutoBackup.Checked = False
        Else
            _config.UserConfiguration.AutoBackup = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule as txtXMLExportPath_Validated, for the backup folder.
    ''' </summary>
    Private Sub txtAutoBackupPath_Validated(sender As Object, e As EventArgs) Handles txtAutoBackupPath.Validated
        If Not (txtAutoBackupPath.Text.Length = 0) Then
            If (Directory.Exists(txtAutoBackupPath.Text)) Then
                _config.UserConfiguration.AutoBackupPath = txtAutoBackupPath.Text
            Else
                ExceptionHandler.ShowInformation(Localisation.Properties.Resources.PathNotFound, "", Nothing, MessageBoxButtons.OK, "")
                txtAutoBackupPath.Text = _config.UserConfiguration.AutoBackupPath
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as cbxXMLExport_Click, for CIP export and its folder.
    ''' </summary>
    Private Sub cbxCIPExport_Click(sender As Object, e As EventArgs) Handles cbxCIPExport.Click
        If cbxCIPExport.Checked = True Then
            Dim fbd As FolderBrowserDialog = New FolderBrowserDialog()
            fbd.ShowDialog()
            If Not (fbd.SelectedPath.Length = 0) Then
                If (Directory.Exists(fbd.SelectedPath)) Then
                    _config.UserConfiguration.CipExport = True
                    _config.UserConfiguration.CipExportPath = fbd.SelectedPath
                    txtCIPExportPath.Text = fbd.SelectedPath
                    Return
                End If
            End If
            _config.UserConfiguration.CipExport = False
            cbxCIPExport.Checked = False
        Else
            _config.UserConfiguration.CipExport = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule as txtXMLExportPath_Validated, for the CIP export folder.
    ''' </summary>
    Private Sub txtCIPExportPath_Validated(sender As Object, e As EventArgs) Handles txtCIPExportPath.Validated
        If Not (txtCIPExportPath.Text.Length = 0) Then
            If (Directory.Exists(txtCIPExportPath.Text)) Then
                _config.UserConfiguration.CipExportPath = txtCIPExportPath.Text
            Else
                ExceptionHandler.ShowInformation(Localisation.Properties.Resources.PathNotFound, "", Nothing, MessageBoxButtons.OK, "")
                txtCIPExportPath.Text = _config.UserConfiguration.CipExportPath
            End If
        End If
    End Sub

    Private Sub cbxCompressOnSend_Click(sender As Object, e As EventArgs) Handles cbxCompressOnSend.Click
        ' Uses Click rather than CheckedChanged, so the Checked assignment in InitDatabase writes
        ' nothing back.
        _config.UserConfiguration.CompressOnSend = cbxCompressOnSend.Checked
    End Sub

    Private Shared Sub StartTeamViewer(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkTeamViewer.LinkClicked
        ' Starts the executable whose name comes from a localisation resource, inside the
        ' program's resource folder. Because the shell is not used, that name must be an
        ' executable file, not a document or link.
        Process.Start(New ProcessStartInfo With {
            .FileName = Path.Combine(CyriVikPath.CyriVikResourcePath.FullName, Localisation.Properties.Resources.TeamViewerExecuteName),
            .UseShellExecute = False})
    End Sub
End Class
