' Runs the first step of a wizard that starts a new installation order: the user picks an
' installation type by clicking one of four buttons or their labels, and the choice is kept as a
' short code string. The Next button stays disabled until a type is chosen. On unload, the chosen
' code, the order, the article and the two checkbox flags are written into a NeuExpressContext
' object. That object is kept in the wizard's Context dictionary under a fixed key and is created
' there on first use.
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.Properties

Namespace Wizards.NEUExpressWizard
Public Class CtrlNeuAnlagenWizzard01
    Inherits AdvancedControls.WizardControl


    Private ReadOnly _order As DsAuftrag
    Private ReadOnly _artikel As DsArtikel

    ''' <summary>
    ''' Key under which the shared NeuExpressContext is stored in the wizard's Context dictionary.
    ''' </summary>
    Friend Const NeuExpressContextKey As String = "NEUExpressContext"

    ''' <summary>
    ''' Mutable state bag shared across the wizard; fields start with the defaults below until a
    ''' step overwrites them.
    ''' </summary>
    Public Class NeuExpressContext
        Public OrderType As Enums.AuftragsArt = Enums.AuftragsArt.Neuanlage

        Public Artikel As DsArtikel = Nothing
        Public Order As DsAuftrag = Nothing
        Public LastInstallation As DsAuftrag.AnlagenKopfRow = Nothing
        Public LastSika As Sika = Nothing
        Public BU As ArtikelBu = ArtikelBu.ArchitecturalFinishing
        Public LastException As Exception = Nothing


        ''' <summary>
        ''' UnloadControl replaces this default with the chosen code, so "H" only lasts until this
        ''' step unloads.
        ''' </summary>
        Public AnlagenArt As String = "H"

        Public AnzGruppen As Integer = 0
        Public AnzZylProGruppe As Integer = 0
        Public ZZperGroup As Boolean = False
        Public ZZforAll As Boolean = False
        Public SVA As Boolean = False

        Public CalculationOnly As Boolean = False

        Public ArtikelString As String = ""
    End Class

    Public Sub New(ByVal order As DsAuftrag, ByVal artikel As DsArtikel)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ValidationHelper.CheckObjectIsNotNull(order, "order")
        ValidationHelper.CheckObjectIsNotNull(artikel, "artikel")

        If (order Is Nothing) Then
            order = InfoManager.Current.OrderManager.GetNewOrder()
        End If

        ' Guarantees the order has a header row of type Neuanlage with code "n" for the current
        ' user before the wizard continues.
        If (order.AuftragsKopf.Rows.Count = 0) Then
            InfoManager.Current.OrderManager.AddNewAuftragsKopfRow(order, Enums.AuftragsArt.Neuanlage, "n",
                                                                  CyriVikContext.Current.CurrentUser,
                                                                  CyriVikConfig.Current.UserConfiguration)
        End If

        _order = order
        _artikel = artikel
        lblH.Text = Resources.AnlagenArt_HS
        lblGH.Text = Resources.AnlagenArt_GHS
        lblKHZ.Text = Resources.AnlagenArt_KHZ
        lblZ.Text = Resources.AnlagenArt_Z

        ' Both checkboxes are shown only to users allowed to create SVA installations; the
        ' calculation-only option is tied to SVA by the handlers below.
        chbxSVA.Visible = ContextSecurityHelper.MayCreateSVAInstallations()
        chbxCalcOnly.Visible = ContextSecurityHelper.MayCreateSVAInstallations()


    End Sub


    Public Overrides ReadOnly Property StepDescription As String
        Get
            Return Resources.NeuExpress_Step1_Title
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextEnabled As Boolean
        Get
            ' _aa starts empty, so Next becomes enabled only after a type button or label has been
            ' clicked.
            Return _aa.Length > 0
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonBackEnabled As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption As String
        Get
            Return Resources.Buttons_Next
        End Get
    End Property

    ''' <summary>
    ''' Code of the selected installation type: "GH", "H", "ZUE" or "Z"; empty until a selection is
    ''' made.
    ''' </summary>
    Private _aa As String = ""
#Region "Track Btn Click"
    Private Sub btn_Click(sender As Object, e As EventArgs) Handles _
    btnGH.Click, btnH.Click, btnKHZ.Click, btnZ.Click
        ' Resets all four buttons first so that only the clicked one ends up highlighted in tan.
        btnGH.BackColor = SystemColors.Control
        btnH.BackColor = SystemColors.Control
        btnKHZ.BackColor = SystemColors.Control
        btnZ.BackColor = SystemColors.Control

        Dim btn = DirectCast(sender, Button)
        btn.BackColor = Color.Tan
        ' Matches by control name; the sender must be a Button, or DirectCast throws.
        Select Case btn.Name
            Case btnGH.Name
                _aa = "GH"
            Case btnH.Name
                _aa = "H"
            Case btnKHZ.Name
                ' The KHZ button stores "ZUE", not "KHZ".
                _aa = "ZUE"
            Case btnZ.Name
                _aa = "Z"

        End Select
        ' Raises the status change so the wizard can re-query ButtonNextEnabled after a selection.
        OnStatusChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Routes clicks on a type label or its description to the matching button, so both select the
    ''' same type.
    ''' </summary>
    Private Sub lblAnlArt_Click(sender As Object, e As EventArgs) Handles lblGH.Click, lblGH.DoubleClick, lblDescriptionGH.Click, lblDescriptionGH.DoubleClick, lblH.Click, lblH.DoubleClick, lblKHZ.Click, lblKHZ.DoubleClick, lblDescriptionKHZ.Click, lblDescriptionKHZ.DoubleClick, lblDescriptionH.Click, lblDescriptionH.DoubleClick, lblZ.Click, lblZ.DoubleClick, lblDescriptionZ.Click, lblDescriptionZ.DoubleClick
        Dim lbl = DirectCast(sender, Label)
        Select Case lbl.Name
            Case lblGH.Name, lblDescriptionGH.Name
                btn_Click(btnGH, e)
            Case lblH.Name, lblDescriptionH.Name
                btn_Click(btnH, e)
            Case lblKHZ.Name, lblDescriptionKHZ.Name
                btn_Click(btnKHZ, e)
            Case lblZ.Name, lblDescriptionZ.Name
                btn_Click(btnZ, e)
        End Select

    End Sub

    Private Sub chbxCalcOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chbxCalcOnly.CheckedChanged

        ' Calculation-only requires SVA: checking it also checks SVA. SVA's handler then sees a
        ' checked box and does nothing, so the two handlers cannot loop.
        If chbxCalcOnly.Checked = True Then
            chbxSVA.Checked = True
        End If

    End Sub

    Private Sub chbxSVA_CheckedChanged(sender As Object, e As EventArgs) Handles chbxSVA.CheckedChanged

        ' Unchecking SVA clears calculation-only, which keeps the rule that calculation-only never
        ' stays on without SVA.
        If chbxSVA.Checked = False Then
            chbxCalcOnly.Checked = False
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Copies this step's state into the shared context before the base unload runs.
    ''' </summary>
    Public Overrides Function UnloadControl() As Boolean
        'NeuExpressOrder -> Context
        Dim Context = GetContext()
        Context.AnlagenArt = _aa
        Context.Order = _order
        Context.Artikel = _artikel
        Context.SVA = chbxSVA.Checked
        Context.CalculationOnly = chbxCalcOnly.Checked

        Return MyBase.UnloadControl()
    End Function

    ''' <summary>
    ''' Returns the existing context for the key, or creates and stores a new one when the key is
    ''' missing or holds Nothing; an entry of another type makes DirectCast throw.
    ''' </summary>
    Private Function GetContext() As NeuExpressContext
        Dim Context As NeuExpressContext = Nothing
        If (Me.Context.ContainsKey(NeuExpressContextKey)) Then
            Context = DirectCast(Me.Context(NeuExpressContextKey), NeuExpressContext)
        End If
        If Context Is Nothing Then
            Context = New NeuExpressContext
            Me.Context(NeuExpressContextKey) = Context
        End If
        Return Context
    End Function
End Class
End Namespace
