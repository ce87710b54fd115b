' The form lets the user pick what kind of order a passed-in DsAuftrag becomes, sets up the
' embedded installation control to match, and on Create validates, persists the installation data
' and closes with OK. The constructor fills the supplier list while _initializing is set, stores
' the order, then calls SetRadio, whose radio change runs rbOrderType_CheckedChanged to write the
' order type and adjust visibility and hints. When a security card is added, the form either
' switches to CliqGo or starts a worker thread. That thread polls for the installation's locking
' plan for about two minutes.
Imports System.Threading
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.SharedResources.Logging
Imports PRIDARIX.CyriVik.Controls.ViewModels
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Common.Configuration

Public Class frmNewOrder

    ''' <summary>
    ''' Set only while the constructor runs, so radio changes made there do not reach the order-type
    ''' handler before _Order exists.
    ''' </summary>
    Private ReadOnly _initializing As Boolean
    ''' <summary>
    ''' Reset to True on every radio change; only Reorder and CliqGo clear it, and then btnCreate
    ''' skips ctlInstallation.IsValid.
    ''' </summary>
    Private _requiresValidation As Boolean = True
    ''' <summary>
    ''' Supplier codes of the current user; the supplier picker is shown only when this holds more
    ''' than one entry.
    ''' </summary>
    Private ReadOnly _herstellerliste As New List(Of String)
    ''' <summary>
    ''' Reads the first AuftragsKopf row, so Order must be set and have at least one header row
    ''' before anything uses this.
    ''' </summary>
    Private ReadOnly Property OrderType As AuftragsArt
        Get
            Return Order.AuftragsKopf(0).AuftragsArt
        End Get
    End Property
    Private _Order As DsAuftrag
    ''' <summary>
    ''' Locking-plan and SAM-data requests both store AuftragsArt.SAMData, so the checked radio
    ''' button is what tells them apart.
    ''' </summary>
    Public ReadOnly Property SamData As Boolean
        Get
            Return OrderType = AuftragsArt.SAMData AndAlso rbRequestForSAMData.Checked
        End Get
    End Property

    Private ReadOnly Property Order As DsAuftrag
        Get
            Return _Order
        End Get
    End Property

    ''' <summary>
    ''' Installation number that LoadSplsSilent waits for; it is written on the UI thread before the
    ''' worker thread starts.
    ''' </summary>
    Private _anlnr As String
    ''' <summary>
    ''' Installation numbers already requested in this form's lifetime, so adding the same card
    ''' again sends no second request.
    ''' </summary>
    Private ReadOnly _dicAnf As New Dictionary(Of String, DateTime)

    ''' <summary>
    ''' The order of steps matters: radios are cleared and suppliers loaded under _initializing, and
    ''' only then is the order stored and a radio selected.
    ''' </summary>
    Public Sub New(ByRef order As DsAuftrag)
        _initializing = True
        'The InitializeComponent() call is required for Windows Form Designer support.
        InitializeComponent()
        ' Starting from all-unchecked makes sure SetRadio's assignment is a real change, so
        ' CheckedChanged fires.
        ClearRadio()
        Icon = My.Resources.M_Logo
        InitializeHersteller()
        _initializing = False
        _Order = order
        ctlInstallation.Order = order
        ' An order type with no matching case leaves every button unchecked, and the installation
        ' control is not initialised.
        SetRadio()
    End Sub

    Private Sub frmNewOrder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetHelpContext()
        ' Permission checks run at load time, so the CliqGo option and documentation-only box
        ' appear only for users allowed to use them.
        rbCliqGo.Visible = ContextSecurityHelper.MayCreateCliqGoOrders()
        cbxDocuOnly.Visible = ContextSecurityHelper.MayDocumentSVA()

    End Sub

    Private Sub rbOrderType_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles _
        rbReorder.CheckedChanged, rbSeriesLockingSystem.CheckedChanged, rbRequestForLockingPlan.CheckedChanged,
        rbNewLockingInstallation.CheckedChanged, rbLockingInstallationExtension.CheckedChanged,
        rbRequestForSAMData.CheckedChanged,
        rbCliqGo.CheckedChanged
        If _initializing Then Return

        Dim rb As RadioButton = CType(sender, RadioButton)
        ' CheckedChanged fires for the button being unchecked as well; only the newly checked one
        ' continues, so the work runs once per switch.
        If rb.Checked = False Then
            Return
        End If
        _requiresValidation = True
        ' Clears the values CliqGo presets so that switching away does not keep them; AnlagenNr is
        ' not reset here.
        Order.Kopf.CliqGo = False
        Order.Anlage.AnlagenSystem = String.Empty
        Order.Anlage.ProfilAusfuehrung = String.Empty
        Order.Anlage.AnlagenArt = String.Empty
        If rb.Equals(rbNewLockingInstallation) Then
            Order.Kopf.AuftragsArt = AuftragsArt.NewPlantLocking

            If CyriVikConfig.UserConfiguration.StartWithLastNewInstallationConfig Then
                ctlInstallation.SetByConfigString(CyriVikConfig.UserConfiguration.LastNewInstallationConfig)
            End If
        ElseIf rb.Equals(rbLockingInstallationExtension) Then
            Order.Kopf.AuftragsArt = AuftragsArt.PlantExtension
        ElseIf rb.Equals(rbReorder) Then
            Order.Kopf.AuftragsArt = AuftragsArt.Reorder
            _requiresValidation = False
        ElseIf rb.Equals(rbRequestForLockingPlan) Or rb.Equals(rbRequestForSAMData) Then
            Order.Kopf.AuftragsArt = AuftragsArt.SAMData
        ElseIf rb.Equals(rbSeriesLockingSystem) Then
            Order.Kopf.AuftragsArt = AuftragsArt.SerialSystem
        ElseIf rb.Equals(rbCliqGo) Then
            Order.Kopf.AuftragsArt = AuftragsArt.Reorder
            _requiresValidation = False
            Order.Kopf.CliqGo = True
            Order.Anlage.AnlagenSystem = "E"
            Order.Anlage.ProfilAusfuehrung = "Go"
            Order.Anlage.AnlagenArt = "undefined"
            Order.Anlage.AnlagenNr = "0"
        End If

        ' Example: choosing CliqGo makes OrderType Reorder, so the installation control is hidden
        ' and the supplier picker shows if the user has two or more suppliers.
        Select Case OrderType
            Case AuftragsArt.NewPlantLocking, AuftragsArt.PlantExtension, AuftragsArt.SerialSystem, AuftragsArt.SAMData
                ctlInstallation.Visible = True
                ctlInstallation.tbInstallationNumber.Select()
            Case Else
                ctlInstallation.Visible = False
        End Select
        ' Series business unit only for SerialSystem; every other type selects the object business
        ' unit.
        ctlInstallation.rbBuObject.Checked = OrderType <> AuftragsArt.SerialSystem
        ctlInstallation.rbBuSeries.Checked = OrderType = AuftragsArt.SerialSystem
        lblSupplier.Visible = OrderType = AuftragsArt.Reorder AndAlso _herstellerliste.Count > 1
        cbSupplier.Visible = OrderType = AuftragsArt.Reorder AndAlso _herstellerliste.Count > 1

        SetHint(rb)
        ctlInstallation.OrderType = OrderType
        ctlInstallation.IsReadOnly = False
        ctlInstallation.InEditMode = True
        ' The CliqGo flag passed here has just been set or cleared above, so the control always
        ' sees the current selection.
        ctlInstallation.Initialize(Order.AnlagenKopf(0), Order.Kopf IsNot Nothing AndAlso Order.Kopf.CliqGo)

        chkBxPreset.Visible = OrderType = AuftragsArt.NewPlantLocking
        ' Mirrors the stored user setting; because chkBxPreset listens to Click, this assignment
        ' does not write the setting back.
        chkBxPreset.Checked = CyriVikConfig.UserConfiguration.StartWithLastNewInstallationConfig
        ' Documentation-only is offered for new installations, or for extensions whose
        ' installation is flagged SVA.
        cbxDocuOnly.Enabled = (OrderType = AuftragsArt.NewPlantLocking OrElse (OrderType = AuftragsArt.PlantExtension AndAlso Order.Anlage IsNot Nothing AndAlso Order.Anlage.IsSVA))


    End Sub

    Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreate.Click
        ' SAM-data requests need a real installation number; empty or "0" is rejected before the
        ' general validation runs.
        If OrderType = AuftragsArt.SAMData Then
            If ctlInstallation.AnlagenNummer.Length = 0 OrElse ctlInstallation.AnlagenNummer = "0" Then
                Common.ExceptionHandler.ShowInformation(
                    Properties.Resources.InstallationValidation_InstallationNumber,
                    Properties.Resources.InstallationValidation_ValidationFailed, Nothing, MessageBoxButtons.OK, "")
                Return
            End If
        End If

        Dim pMessage As String = String.Empty
        ' IsValid fills pMessage by reference with the text that is shown when validation fails.
        If _requiresValidation AndAlso Not ctlInstallation.IsValid(pMessage, OrderType = AuftragsArt.SAMData,
            ctlInstallation.chbxSVA.Checked) Then
            Common.ExceptionHandler.ShowInformation(pMessage, Properties.Resources.InstallationValidation_ValidationFailed, Nothing, MessageBoxButtons.OK, "")
            Return
        End If
        ' The flag is only ever set to True here; an unchecked box leaves any existing value on
        ' the order unchanged.
        If cbxDocuOnly.Checked Then
            Order.AuftragsKopf(0).DocumentationOnly = cbxDocuOnly.Checked
        End If

        ' Reorders, including CliqGo, do not write installation data back from the control.
        If OrderType <> AuftragsArt.Reorder Then
            ctlInstallation.PersistChanges()
        End If
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' The selected value goes through CInt and back to string, so HerstellerSpeichern receives the
    ''' numeric code as text.
    ''' </summary>
    Private Sub cbsupplier_selctValueChange(ByVal sender As Object, ByVal e As EventArgs) _
        Handles cbSupplier.SelectedValueChanged
        If cbSupplier.SelectedValue IsNot Nothing Then
            HerstellerSpeichern(CInt(cbSupplier.SelectedValue).ToString())
        End If
    End Sub

    ''' <summary>
    ''' Bound to Click, so only user clicks change the setting; when it is switched on, the current
    ''' installation configuration is saved as the preset.
    ''' </summary>
    Private Sub chkBxPreset_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkBxPreset.Click
        CyriVikConfig.UserConfiguration.StartWithLastNewInstallationConfig = chkBxPreset.Checked
        If chkBxPreset.Checked Then
            CyriVikConfig.UserConfiguration.LastNewInstallationConfig = ctlInstallation.GetConfigString
        End If
    End Sub

    ''' <summary>
    ''' Each hint is the hint title, a line break and the type's text, or empty when that text
    ''' resource is empty; CliqGo and the SAM-data button always get an empty hint.
    ''' </summary>
    Private Sub SetHint(ByVal rb As RadioButton)
        If rb.Equals(rbNewLockingInstallation) Then
            If String.IsNullOrEmpty(Properties.Resources.NewOrderHint_NewLocking) Then
                lblHint.Text = String.Empty
            Else
                lblHint.Text = String.Format("{0}{1}{2}", Properties.Resources.NewOrderHint_HintTitle, vbCrLf, Properties.Resources.NewOrderHint_NewLocking)
            End If
        ElseIf rb.Equals(rbLockingInstallationExtension) Then
            If String.IsNullOrEmpty(Properties.Resources.NewOrderHint_LockingExtension) Then
                lblHint.Text = String.Empty
            Else
                lblHint.Text = String.Format("{0}{1}{2}", Properties.Resources.NewOrderHint_HintTitle, vbCrLf, Properties.Resources.NewOrderHint_LockingExtension)
            End If

        ElseIf rb.Equals(rbReorder) Then
            If String.IsNullOrEmpty(Properties.Resources.NewOrderHint_Reorder) Then
                lblHint.Text = String.Empty
            Else
                lblHint.Text = String.Format("{0}{1}{2}", Properties.Resources.NewOrderHint_HintTitle, vbCrLf, Properties.Resources.NewOrderHint_Reorder)
            End If

        ElseIf rb.Equals(rbRequestForLockingPlan) Then
            If String.IsNullOrEmpty(Properties.Resources.NewOrderHint_RequestPlan) Then
                lblHint.Text = String.Empty
            Else
                lblHint.Text = String.Format("{0}{1}{2}", Properties.Resources.NewOrderHint_HintTitle, vbCrLf, Properties.Resources.NewOrderHint_RequestPlan)
            End If

        ElseIf rb.Equals(rbSeriesLockingSystem) Then
            If String.IsNullOrEmpty(Properties.Resources.NewOrderHint_Series) Then
                lblHint.Text = String.Empty
            Else
                lblHint.Text = String.Format("{0}{1}{2}", Properties.Resources.NewOrderHint_HintTitle, vbCrLf, Properties.Resources.NewOrderHint_Series)
            End If

        ElseIf rb.Equals(rbCliqGo) Then

            lblHint.Text = String.Empty
        Else
            lblHint.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' SAMData maps to the locking-plan button, so the SAM-data and CliqGo buttons are never
    ''' preselected.
    ''' </summary>
    Private Sub SetRadio()
        Select Case OrderType
            Case AuftragsArt.SAMData
                rbRequestForLockingPlan.Checked = True
            Case AuftragsArt.PlantExtension
                rbLockingInstallationExtension.Checked = True
            Case AuftragsArt.Reorder
                rbReorder.Checked = True
            Case AuftragsArt.NewPlantLocking
                rbNewLockingInstallation.Checked = True
            Case AuftragsArt.SerialSystem
                rbSeriesLockingSystem.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' rbCliqGo and rbRequestForSAMData are not reset here.
    ''' </summary>
    Private Sub ClearRadio()
        rbRequestForLockingPlan.Checked = False
        rbLockingInstallationExtension.Checked = False
        rbReorder.Checked = False
        rbNewLockingInstallation.Checked = False
        rbSeriesLockingSystem.Checked = False
    End Sub

    ''' <summary>
    ''' 10000 acts as a ceiling: the smallest supplier code below it is preselected, e.g. codes 20
    ''' and 10 select "10"; if every code is 10000 or more, nothing is preselected. This runs before
    ''' _Order is set, so any SelectedValueChanged raised here makes HerstellerSpeichern return
    ''' False without touching the order.
    ''' </summary>
    Private Sub InitializeHersteller()
        Dim supplier As Integer = 10000
        If cbSupplier.DataSource Is Nothing Then
            cbSupplier.DisplayMember = "Key"
            cbSupplier.ValueMember = "Value"

            cbSupplier.DataSource = InformationManager.BindingHelper.CreateBindablerSupplierList(CyriVikContext.CurrentUser.GetHerstellerListeAsTable)
            For Each row As DataRow In CyriVikContext.CurrentUser.GetHerstellerListeAsTable().Rows
                _herstellerliste.Add(row(0).ToString())
                ' The first column must convert to an integer, or CInt throws.
                If CInt(row(0)) < supplier Then
                    supplier = CInt(row(0))
                End If
            Next
            If supplier < 10000 Then
                cbSupplier.SelectedValue = supplier.ToString
            End If
        End If
        lblSupplier.Visible = _herstellerliste.Count > 1
        cbSupplier.Visible = _herstellerliste.Count > 1
    End Sub


    ''' <summary>
    ''' Enum.Parse accepts the numeric code as text; the supplier is written to the header, and the
    ''' user's customer number for that supplier goes on the first order header row.
    ''' </summary>
    Private Function HerstellerSpeichern(ByVal hersteller As String) As Boolean

        If Order Is Nothing Then
            Return False
        Else
            Dim key As Hersteller = DirectCast([Enum].Parse(GetType(Hersteller), hersteller), Hersteller)
            Order.Kopf.Hersteller(False) = key
            Dim knr As String = UserManager.GetKundenNr(CyriVikContext.CurrentUser, key)
            Order.AuftragsKopf(0).KundenNr = knr
        End If
        Return True
    End Function

    ''' <summary>
    ''' Raised when the installation control finds a locking plan; documentation-only then follows
    ''' the SVA flag of the current lockchart's installation.
    ''' </summary>
    Private Sub ctlInstallation_EndEdit(sender As Object, ByVal sicherungskarte As EventArgs) Handles ctlInstallation.SplFound
        cbxDocuOnly.Enabled = (CyriVikContext.CurrentLockchart.Anlage IsNot Nothing AndAlso CyriVikContext.CurrentLockchart.Anlage.IsSVA)
    End Sub


    ''' <summary>
    ''' Only a valid Mechatronic card, with permission to fetch locking plans and not yet requested,
    ''' goes on to the CliqGo check or to a request.
    ''' </summary>
    Private Sub ctlInstallation_SikaAdded(sender As Object, sicherungskarte As Sika) Handles ctlInstallation.SikaAdded
        'Lockchart aus GNET laden
        If sicherungskarte Is Nothing Then Return
        If sicherungskarte.SikaOk = False Then Return
        If sicherungskarte.BU <> ArtikelBu.Mechatrik Then Return

        If Not ContextSecurityHelper.MayGetLockingPlans() Then
            Return
        End If
        If _dicAnf.ContainsKey(sicherungskarte.AnlagenNummer) Then Return
        'Neuer Cliq-Go
        If sicherungskarte.AnlagenNummer.StartsWith("E9") Then
            ClearRadio()
            rbCliqGo.Checked = True
            rbReorder.Enabled = False
            rbLockingInstallationExtension.Enabled = False
            rbNewLockingInstallation.Enabled = False
            rbRequestForLockingPlan.Enabled = False
            rbRequestForSAMData.Enabled = False
            rbSeriesLockingSystem.Enabled = False
            Return
        End If

        ' A plan request is sent only when the order is an extension of an existing installation.
        If rbLockingInstallationExtension.Checked = False Then
            Return
        End If

        _anlnr = sicherungskarte.AnlagenNummer


        ' If a usable plan already exists, nothing is requested and the number is not recorded.
        If InfoManager.OrderManager.SplExistsAndFitToUse(_anlnr) Then Return
        ' Recorded before sending, so a failed send is not repeated for this number while the form
        ' is open.
        _dicAnf.Add(_anlnr, DateTime.Now)

        If InformationManager.InfoManager.Current.OrderManager.SendSilentDataRequest(sicherungskarte, CyriVikContext.CurrentUserDs,
                                                                  CyriVikConfig.UserConfiguration) Then
            ' Polling runs on its own thread so the dialog stays responsive during the wait of up
            ' to two minutes.
            Dim lw As New Threading.Thread(AddressOf LoadSplsSilent)
            lw.Start()
        End If

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and reaches controls through TryInvoke; a False result ends the
    ''' loop. The bar's maximum of 125 is above the roughly 120 one-second ticks, so it only fills
    ''' completely when a result arrives or time runs out.
    ''' </summary>
    Private Sub LoadSplsSilent()
        Control.CheckForIllegalCrossThreadCalls = False
        Dim dtStart As DateTime = DateTime.Now
        If Not Me.TryInvoke(Sub()
                              lblWaitingForLockchart.Visible = True
                              prbWaitingForLockchart.Visible = True
                              prbWaitingForLockchart.Minimum = 0
                              prbWaitingForLockchart.Maximum = 125
                          End Sub) Then
            Return
        End If
        Dim lwRequestCycle As Integer = 0
        While DateDiff(DateInterval.Minute, dtStart, DateTime.Now) < 2
            If Not Me.TryInvoke(Sub()
                                  prbWaitingForLockchart.Value = Math.Min(prbWaitingForLockchart.Value + 1, prbWaitingForLockchart.Maximum)
                              End Sub) Then
                Return
            End If
            lwRequestCycle += 1
            Thread.Sleep(1000)
            Application.DoEvents()

            ' Every tenth one-second cycle, about every ten seconds, the server list of locking
            ' plans is fetched and searched for _anlnr.
            If lwRequestCycle >= 10 Then
                lwRequestCycle = 0
                Dim lwSpls() As String
                Dim lwSplsLength() As String
                Dim lwSplsStatus() As String = Nothing
                Dim lwAnlagen() As DsAuftrag = Nothing
                InfoManager.OrderManager.GetLockingPlans(lwSpls, lwSplsLength, lwSplsStatus, CyriVikContext.CurrentUserDs, CyriVikConfig.UserConfiguration.ClientWebServiceUrl,
                                                         False, lwAnlagen)
                Application.DoEvents()
                If lwSpls IsNot Nothing AndAlso lwSpls.Length > 0 Then
                    If lwSpls.Any(Function(spl) spl = _anlnr) Then
                        ' The local copy is what the lambdas capture.
                        Dim lwAnlnr As String = _anlnr
                        Dim lwAnlage As DsAuftrag = Nothing
                        If lwAnlagen IsNot Nothing Then
                            lwAnlage = lwAnlagen.FirstOrDefault(Function(a) a IsNot Nothing AndAlso a.Anlage IsNot Nothing AndAlso a.Anlage.AnlagenNr = lwAnlnr)
                        End If
                        ' Found: the bar is filled, and documentation-only is enabled only if the
                        ' matching installation returned with the plans is SVA.
                        Me.TryInvoke(Sub()
                                       lblWaitingForLockchart.Text = Properties.Resources.ResultAction_LockchartFound
                                       prbWaitingForLockchart.Value = prbWaitingForLockchart.Maximum
                                       cbxDocuOnly.Enabled = (lwAnlage IsNot Nothing AndAlso lwAnlage.Anlage.IsSVA)
                                   End Sub)
                        Return
                    End If
                End If

            End If

        End While
        ' Reached only after about two minutes without a match.
        Me.TryInvoke(Sub()
                       lblWaitingForLockchart.Text = Properties.Resources.ResultAction_LockchartNotFound
                       prbWaitingForLockchart.Value = prbWaitingForLockchart.Maximum
                   End Sub)

    End Sub

    Private Sub SetHelpContext()
        HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, Properties.Resources.Help_Keyword_NewOrder)

    End Sub


    ''' <summary>
    ''' For a new installation, ticking documentation-only also ticks SVA; unticking it leaves SVA
    ''' as it is.
    ''' </summary>
    Private Sub cbxDocuOnly_CheckedChanged(sender As Object, e As EventArgs) Handles cbxDocuOnly.CheckedChanged
        If cbxDocuOnly.Checked Then
            If OrderType = AuftragsArt.NewPlantLocking Then
                _ctlInstallation.chbxSVA.Checked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the configured web shop address through the shell; any exception is shown to the user
    ''' instead of escaping the handler.
    ''' </summary>
    Private Shared Sub lnkWebshop_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkWebshop.LinkClicked
        Try
            Process.Start(ApplicationContext.CyriVikConfig.Current.UserConfiguration.UrlKundenportalWebshop)
        Catch ex As Exception
            Common.ExceptionHandler.ShowError(ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Same as the web shop link, using the configured return-form address.
    ''' </summary>
    Private Shared Sub lnkReturnForm_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkReturnForm.LinkClicked
        Try
            Process.Start(ApplicationContext.CyriVikConfig.Current.UserConfiguration.UrlKundenportalReturnForm)
        Catch ex As Exception
            Common.ExceptionHandler.ShowError(ex.Message, ex)
        End Try
    End Sub
End Class
