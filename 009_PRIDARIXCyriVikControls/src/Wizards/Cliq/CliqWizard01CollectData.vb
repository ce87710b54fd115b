' Collects the installation number for a CLIQ order, either typed in, read from a card or picked
' from stored Sika entries, and then loads the latest lockchart for that number on a background
' worker. A CliqWizardContext, kept in the wizard's Context dictionary or in _cont, holds the
' order, the Sika and the loaded lockchart. A typed number or a set Sika leads to
' SetInstallHeader, which drops old header rows and starts the worker. Its completion handler
' checks the lockchart, adds an installation header row to the order and raises StatusChanged.
' Next is enabled only once that row exists and the order type is allowed.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager

Namespace Wizards.Cliq
Public Class CliqWizard01CollectData
    Inherits WizardControl

    Private ReadOnly _cont As CliqWizardContext
    ''' <summary>
    ''' Only the kinds this wizard makes, the CLIQ additional (clone) order and the rework (return)
    ''' order, may go past this step; ButtonNextEnabled checks the order type against this list.
    ''' </summary>
    Private ReadOnly _allowedOrderTypes As New List(Of PRIDARIX.CyriVik.Common.Enums.AuftragsArt) From {PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Zusatzbestellung, PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Nacharbeit}

    ''' <summary>
    ''' Without a Context dictionary this returns the constructor's _cont. On first access it seeds
    ''' the dictionary with _cont, or with a new context holding a fresh order if _cont is Nothing.
    ''' </summary>
    Private ReadOnly Property CliqWizardContext() As CliqWizardContext
        Get
            If Context Is Nothing Then
                Return _cont
            End If

            If Not Context.ContainsKey("CliqWizardContext") Then
                If _cont IsNot Nothing Then
                    Context("CliqWizardContext") = _cont
                Else
                    Dim cwContext As New CliqWizardContext
                    cwContext.Order = InfoManager.Current.OrderManager.GetNewOrder()
                    Context("CliqWizardContext") = cwContext
                End If
            End If

            Return DirectCast(Context("CliqWizardContext"), CliqWizardContext)
        End Get
    End Property

    Public Sub New(ByVal cliqWizardContext As CliqWizardContext)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _cont = cliqWizardContext
        ' A missing order, or one with no AuftragsKopf rows, is replaced by a new order with one
        ' header row of the context's OrderType, so the step starts from an order that has a
        ' header.
        If _cont.Order Is Nothing OrElse Not _cont.Order.AuftragsKopf.Any Then
            _cont.Order = InfoManager.Current.OrderManager.GetNewOrder
            InfoManager.Current.OrderManager.AddNewAuftragsKopfRow(_cont.Order, cliqWizardContext.OrderType, "n", CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)
        End If

        btnImportSika.Image = My.Resources.Resources.CopySikasBlau.ToBitmap
        btnReadFromCard.Text = Localisation.Properties.Resources.Button_ReadSika
        lblAnlNr.Text = String.Format(Localisation.Properties.Resources.Wizard_Anlage, "")
        lblInstNo.Text = String.Empty

        ' This only sets the starting state; ReadSika checks the permission again before opening
        ' the stored-entries dialog.
        btnImportSika.Enabled = ContextSecurityHelper.MayUseSavedSikas()
    End Sub

    Private Sub CliqWizard01_CollectData_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A Sika already in the context wins over SuggestedAnlNr. A suggested number goes through
        ' the same length checks and lockchart load as a typed one.
        If CliqWizardContext.Sika IsNot Nothing Then
            SetBySika(CliqWizardContext.Sika)
        ElseIf Not String.IsNullOrWhiteSpace(CliqWizardContext.SuggestedAnlNr) Then
            ' Setting Text raises TextChanged, which already calls GetLatestLockchart; the
            ' explicit call below then finds the worker busy and returns.
            txtAnlNr.Text = CliqWizardContext.SuggestedAnlNr
            GetLatestLockchart()
        End If
    End Sub

    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            ' For example, a Nacharbeit order with one AnlagenKopf row enables Next; with zero
            ' rows, or with any type outside _allowedOrderTypes, Next stays disabled.
            Return CliqWizardContext.Order IsNot Nothing AndAlso CliqWizardContext.Order.AnlagenKopf.Rows.Count > 0 AndAlso _allowedOrderTypes.Contains(CliqWizardContext.Order.Kopf.AuftragsArt)

        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Localisation.Properties.Resources.Buttons_Next
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription As String
        Get
            Return String.Format(Localisation.Properties.Resources.CliqWizardContext_Step1_Title,
                                 CliqWizardContext.Order.AuftragsArt.GetBezeichnung(CliqWizardContext.OrderType))
        End Get
    End Property

    ''' <summary>
    ''' Both buttons share this handler and the sender's Name picks the source. The Sika display is
    ''' reset first, so a cancelled or failed read leaves no stale image.
    ''' </summary>
    Private Sub ReadSika(ByVal sender As Object, e As EventArgs) Handles btnImportSika.Click, btnReadFromCard.Click
        pbSika.Visible = False
        pbSika.Image = My.Resources.white.ToBitmap
        lblSika.Text = String.Empty

        Dim sika As Sika = Nothing
        If DirectCast(sender, Button).Name = btnReadFromCard.Name Then
            'Sika von Karte lesen
            Dim sikastring As String = KartenLeser.GetSikaString
            ' Nothing from the card reader means no card was read, so the step is left unchanged.
            If sikastring Is Nothing Then
                Exit Sub
            End If
            sika = New Sika(sikastring)
        ElseIf DirectCast(sender, Button).Name = btnImportSika.Name Then
            If Not ContextSecurityHelper.MayUseSavedSikas Then
                Exit Sub
            End If
            ' The dialog gets the current textbox text, which may be empty.
            Using frm As New frmEntriesFromStoredSikas(txtAnlNr.Text)
                frm.ShowDialog()
                If frm.DialogResult <> DialogResult.OK Then
                    Exit Sub
                End If
                sika = frm.Sicherungskarte
            End Using
        End If

        If sika Is Nothing Then
            Exit Sub
        End If

        ' The Sika is accepted only if SikaOk, its number has at most 8 characters, and the box is
        ' empty, equal ignoring case (box "v1234567", Sika "V1234567" asks nothing), or the user
        ' does not answer No to the mismatch question.
        If sika.SikaOk AndAlso sika.AnlagenNummer.Length <= 8 AndAlso (String.IsNullOrWhiteSpace(txtAnlNr.Text) OrElse txtAnlNr.Text.Equals(sika.AnlagenNummer, StringComparison.OrdinalIgnoreCase) _
            OrElse Common.ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.Question_InstNoEnteredDiffersInstNoSika, Localisation.Properties.Resources.Question, MessageBoxButtons.YesNo, Nothing, "") <> DialogResult.No) Then
            SetBySika(sika)
        End If
    End Sub

    Private Sub SetBySika(sika As Sika)
        ' The Sika is stored and shown before the BU check. A Sicherheitstechnik Sika therefore
        ' stays in the context, but the inputs stay enabled and no lockchart is loaded.
        CliqWizardContext.Sika = sika

        pbSika.Image = My.Resources.Sika_ok.ToBitmap
        pbSika.Visible = True
        lblSika.Text = sika.SikaString
        If sika.BU = ArtikelBu.Sicherheitstechnik Then
            Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.SiKa_Error_InstallationNotSuitable, "", Nothing, MessageBoxButtons.OK, "")
            Exit Sub
        End If

        ' The inputs are locked so the number can no longer differ from the Sika's.
        btnImportSika.Enabled = False
        btnReadFromCard.Enabled = False
        txtAnlNr.Enabled = False

        txtAnlNr.Text = sika.AnlagenNummer
        Application.DoEvents()
        SetInstallHeader()

        OnStatusChanged(EventArgs.Empty)
    End Sub

    Private Sub GetLatestLockchart() Handles txtAnlNr.TextChanged, txtAnlNr.Leave
        ' For example, "12345" is ignored and "123456" loads. "V12345" waits until it has 8
        ' characters, because a V or E prefix needs the longer form.
        If txtAnlNr.Text.Trim.Length < 6 Then
            Exit Sub
        End If
        Dim s As String = txtAnlNr.Text.Trim.Substring(0, 1).ToUpper
        If s = "V" OrElse s = "E" Then
            If txtAnlNr.Text.Trim.Length < 8 Then
                Exit Sub
            End If
        End If

        SetInstallHeader()
    End Sub

    Private Sub txtAnlNr_Validating(sender As Object, e As CancelEventArgs) Handles txtAnlNr.Validating
        ' Any space keeps focus in the box.
        e.Cancel = txtAnlNr.Text.Contains(" ")
    End Sub

    Private Sub SetInstallHeader()
        ' This skips while a load is running, because RunWorkerAsync on a busy BackgroundWorker
        ' throws.
        If _bgGetSpl.IsBusy Then
            Exit Sub
        End If

        If CliqWizardContext.AnlagenNr <> String.Empty Then
            ' If the number already matches the loaded installation, the load is not repeated.
            ' Otherwise the old header rows are removed below before the new load.
            If CliqWizardContext.AnlagenNr.Equals(txtAnlNr.Text.Trim, StringComparison.OrdinalIgnoreCase) Then
                Exit Sub
            End If
            If Context IsNot Nothing Then
                ' This puts the constructor's context back into the dictionary, so the deletes and
                ' the later load act on _cont.
                Context("CliqWizardContext") = _cont
            End If
            ' Delete, not Clear: Clear throws while the order's link rows reference the header;
            ' Delete removes them with it (cascade).
            For Each oldHeader As DsAuftrag.AnlagenKopfRow In CliqWizardContext.Order.AnlagenKopf.ToList()
                oldHeader.Delete()
            Next
        End If
        lblInfo.Text = Localisation.Properties.Resources.Info_LoadingLockchart
        ' The trimmed number is passed as the worker argument, so the worker thread never reads
        ' the textbox.
        _bgGetSpl.RunWorkerAsync(txtAnlNr.Text.Trim)
    End Sub

#Region "BackgroundWorker"
    Private WithEvents _bgGetSpl As New BackgroundWorker

    ''' <summary>
    ''' This runs on the worker thread and only sets Lockchart. Any exception arrives as e.Error in
    ''' the completion handler.
    ''' </summary>
    Private Sub GetInstallHeader(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _bgGetSpl.DoWork
        CliqWizardContext.Lockchart = InfoManager.Current.OrderManager.GetLatestLockchart(CStr(e.Argument))
    End Sub

    ''' <summary>
    ''' The checks run in order: error, no lockchart or no AuftragsKopf rows, no Electronic flag.
    ''' Each shows a message and leaves without adding a header row, so Next stays disabled.
    ''' </summary>
    Private Sub GetInstallHeaderCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _bgGetSpl.RunWorkerCompleted
        lblInfo.Text = String.Empty
        If e.Error IsNot Nothing Then
            ' This discards whatever the worker may have set before failing.
            CliqWizardContext.Lockchart = Nothing
            Common.ExceptionHandler.ShowInformation(e.Error.Message, "", Nothing, MessageBoxButtons.OK, "")
            Exit Sub
        End If
        If CliqWizardContext.Lockchart Is Nothing OrElse Not CliqWizardContext.Lockchart.AuftragsKopf.Any Then
            Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.ErrorMessage_NoLockchartFound, "", Nothing, MessageBoxButtons.OK, "")
            Exit Sub
        ElseIf Not CliqWizardContext.Lockchart.AnlagenTyp.HasFlag(PRIDARIX.CyriVik.Common.AnlagenTyp.Electronic) Then
            Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.ErrorMessage_LockchartNoElectronicItems, "", Nothing, MessageBoxButtons.OK, "")
            Exit Sub
        End If
        If CliqWizardContext.Lockchart IsNot Nothing Then
            ' The row built from Lockchart.Anlage is the AnlagenKopf row that ButtonNextEnabled
            ' counts.
            CliqWizardContext.Order.AnlagenKopf.AddNewAnlagenKopfRow(CliqWizardContext.Lockchart.Anlage)
        End If

        lblInstNo.Text = CliqWizardContext.AnlagenNr
        ' This signals that the Next state may have changed now that a header row exists.
        OnStatusChanged(EventArgs.Empty)
    End Sub

#End Region


End Class
End Namespace
