' This is the last step of the Cliq wizard. It shows and edits the order's Kommission, HBN,
' scrapping confirmation and return reason, and it obtains a Sika. All values are read from and
' written back to the shared CliqWizardContext kept in Context. LoadControl fills the controls
' from the order. Each change handler then writes its value into the order header and calls
' OnStatusChanged, so the wizard re-reads ButtonNextEnabled. A Sika is stored in the context only
' after it passes the checks in ReadSika.
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.InformationManager

Namespace Wizards.Cliq
Partial Public Class CliqWizard03Finish
    Inherits WizardControl

    Private ReadOnly Property CliqWizardContext() As CliqWizardContext
        Get
            ' The context entry is looked up on every access rather than cached, so all handlers
            ' see whatever object Context currently holds under this key.
            Return DirectCast(Context.Item("CliqWizardContext"), CliqWizardContext)
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Overrides Sub LoadControl(ByVal parentFrm As WizardForm)
        MyBase.LoadControl(parentFrm)

        lblInstNo.Text = String.Format(Localisation.Properties.Resources.Wizard_Anlage, CliqWizardContext.AnlagenNr)
        btnReadFromCard.Text = Localisation.Properties.Resources.Button_ReadSika
        lblKommission.Text = Localisation.Properties.Resources.Drucken_Kommission
        lblHBN.Text = Localisation.Properties.Resources.Drucken_HBN

        ' This replaces the formatted text assigned above, so the label ends up showing only
        ' AnlagenNr.
        lblInstNo.Text = CliqWizardContext.AnlagenNr

        ' Für Verschrottungsscheine Erklärung, Checkbox und Link für Verschrottungsschein anzeigen
        Dim isScrapping As Boolean = CliqWizardContext.OrderType = AuftragsArt.Verschrottung

        lnkScrappingDeclaration.Visible = isScrapping
        cbxScrapConfirmed.Visible = isScrapping

        ' The flag is restored from the order even when the checkbox is hidden. Assigning Checked
        ' raises CheckedChanged only when the value actually changes.
        cbxScrapConfirmed.Checked = CliqWizardContext.Order.Kopf.ScrappingConfirmed
        ' An unconfirmed box gets the error background, matching the rule in ButtonNextEnabled.
        cbxScrapConfirmed.BackColor = If(cbxScrapConfirmed.Checked, Drawing.Color.Empty, PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor)
        ' Select the Return Reason
        Dim isReturn As Boolean = CliqWizardContext.OrderType = AuftragsArt.Ruecknahme
        lblReturnReason.Visible = isReturn
        cbReturnReason.Visible = isReturn
        If isReturn Then
            cbReturnReason.DataSource = PRIDARIX.CyriVik.Common.EnumHelper.GetBindableList(Of ReturnReason)()
            ' The enum's numeric value is used directly as a list index, so the bindable list
            ' order must match the enum values. For example, a reason with value 2 selects the
            ' third entry.
            cbReturnReason.SelectedIndex = CliqWizardContext.Order.Kopf.ReturnReason
        End If

        ' Only the first AuftragsKopf entry is shown here, and the TextChanged handlers write back
        ' to that same entry.
        txtKommission.Text = CliqWizardContext.Order.AuftragsKopf(0).Kommission
        txtHBN.Text = CliqWizardContext.Order.AuftragsKopf(0).HBN

        ' The permission is checked again inside ReadSika before the stored-Sika dialog opens.
        btnImportSika.Enabled = ContextSecurityHelper.MayUseSavedSikas()

        ' Both acquire buttons are offered only while no Sika is present. Once one is held, they
        ' are hidden on later loads.
        If CliqWizardContext.Sika Is Nothing Then
            pbSika.Image = My.Resources.Sika_not_ok.ToBitmap
            btnImportSika.Visible = True
            btnReadFromCard.Visible = True
            btnImportSika.Image = My.Resources.CopySikasBlau.ToBitmap

        Else
            pbSika.Image = My.Resources.Sika_ok.ToBitmap
            btnImportSika.Visible = False
            btnReadFromCard.Visible = False
        End If

        txtKommission.Focus()
    End Sub

    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            ' Next is blocked only when both fields are blank. For example, Kommission "A1" with
            ' an empty HBN passes this check.
            If (String.IsNullOrWhiteSpace(txtKommission.Text) AndAlso _
                String.IsNullOrWhiteSpace(txtHBN.Text)) Then
                Return False
            End If

            If CliqWizardContext.OrderType = AuftragsArt.Verschrottung AndAlso Not Me.CliqWizardContext.Order.Kopf.ScrappingConfirmed Then
                Return False
            End If

            ' A return order needs a reason other than Unknown (none given).
            If CliqWizardContext.OrderType = AuftragsArt.Ruecknahme AndAlso Me.CliqWizardContext.Order.Kopf.ReturnReason = ReturnReason.Unknown Then
                Return False
            End If

            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Localisation.Properties.Resources.Buttons_Ready
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Localisation.Properties.Resources.CliqWizardContext_Step3_Title
        End Get
    End Property

#Region "Private Methods"

    ''' <summary>
    ''' The button that raised the event is identified by its Name. The display is cleared first, so
    ''' a failed or rejected read leaves the picture hidden and the label empty. The context keeps
    ''' any earlier Sika.
    ''' </summary>
    Private Sub ReadSika(ByVal sender As Object, ByVal e As EventArgs) Handles btnImportSika.Click, btnReadFromCard.Click
        Dim sikaString As String
        pbSika.Visible = False
        pbSika.Image = My.Resources.white.ToBitmap
        lblSika.Text = String.Empty

        Dim Res As frmEntriesFromStoredSikas = Nothing
        Dim sika As Sika = Nothing

        If DirectCast(sender, Button).Name = btnReadFromCard.Name Then
            sikaString = KartenLeser.GetSikaString()

            If Not sikaString Is Nothing Then
                sika = New Sika(sikaString)
            Else
                ' Nothing from the reader ends the handler with the display still cleared.
                Exit Sub
            End If
        ElseIf DirectCast(sender, Button).Name = btnImportSika.Name Then
            If Not ContextSecurityHelper.MayUseSavedSikas() Then Return
            Res = New frmEntriesFromStoredSikas(Me.CliqWizardContext.AnlagenNr)
            ' The dialog is disposed after its Sicherungskarte is read. Cancelling returns before
            ' the context is touched.
            Using Res
                Res.ShowDialog()

                If Res.DialogResult <> DialogResult.OK Then Return
                sika = Res.Sicherungskarte
            End Using
        End If

        ' A Sika is accepted only if SikaOk is set and AnlagenNummer has at most 8 characters. A
        ' 9-character number is dropped without a message.
        If (Not sika Is Nothing) AndAlso (sika.SikaOk) AndAlso (sika.AnlagenNummer.Length <= 8) Then

            ' An unsuitable installation is reported and rejected before anything is stored in the
            ' context.
            If sika.BU = ArtikelBu.SishNotSuitable Then
                Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.SiKa_Error_InstallationNotSuitable, "", Nothing, MessageBoxButtons.OK, "")
                Exit Sub
            End If

            Me.CliqWizardContext.Sika = sika

            pbSika.Image = My.Resources.Sika_ok.ToBitmap
            pbSika.Visible = True
            lblSika.Text = sika.SikaString

            ' Both buttons are disabled after success so another card cannot replace this one in
            ' the same visit. OnStatusChanged then lets the wizard refresh its buttons.
            btnImportSika.Enabled = False
            btnReadFromCard.Enabled = False
            OnStatusChanged(EventArgs.Empty)
        End If
    End Sub

    Private Sub cbxScrapConfirmed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxScrapConfirmed.CheckedChanged
        ' The current user's login name is passed together with the new checked state.
        Me.CliqWizardContext.Order.Kopf.SetScrappingConfirmed(CyriVikContext.Current.CurrentUser.AnmeldeName, cbxScrapConfirmed.Checked)
        cbxScrapConfirmed.BackColor = If(cbxScrapConfirmed.Checked, Drawing.Color.Empty, PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor)
        OnStatusChanged(EventArgs.Empty)
    End Sub

    Private Sub txtKommission_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKommission.TextChanged
        Me.CliqWizardContext.Order.AuftragsKopf(0).Kommission = txtKommission.Text
        OnStatusChanged(EventArgs.Empty)
    End Sub

    Private Sub txtHBN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHBN.TextChanged
        Me.CliqWizardContext.Order.AuftragsKopf(0).HBN = txtHBN.Text
        OnStatusChanged(EventArgs.Empty)
    End Sub

    Private Sub lnkScrappingDeclaration_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkScrappingDeclaration.LinkClicked
        ' Verschrottungsschein-Dokument anzeigen
        Try
            ' The path from resources is opened through the shell. Any failure is reported as a
            ' missing PDF viewer.
            Process.Start(Localisation.Properties.Resources.Website_FullPath_ScrappingDeclaration)
        Catch ex As Exception
            Common.ExceptionHandler.ShowError(Localisation.Properties.Resources.Error_NoPDFViewerForManual, ex)
        End Try
    End Sub

    'Set the SelectedIndex for the selected Return Reason
    Private Sub cbReturnReason_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbReturnReason.SelectedIndexChanged
        ' The bound items are KeyValuePair entries, and the integer Key is parsed back into the
        ' ReturnReason value.
        Me.CliqWizardContext.Order.Kopf.ReturnReason = PRIDARIX.CyriVik.Common.EnumHelper.ParseEnum(Of ReturnReason)(CType(cbReturnReason.SelectedItem, KeyValuePair(Of Integer, String)).Key)
        OnStatusChanged(EventArgs.Empty)
    End Sub

#End Region

End Class
End Namespace
