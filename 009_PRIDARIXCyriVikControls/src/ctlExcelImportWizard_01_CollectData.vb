' First step of the Excel import wizard. The user picks an Excel file, chooses between a new order
' and an extension with a system number, optionally picks a template, and can check the file
' before import. The constructor preselects these controls from the order header.
' ButtonNextEnabled decides when Next is allowed. UnloadControl can rerun the check, then writes
' the choices into an ExcelImportContext stored in the wizard's Context, together with the latest
' lockchart for the system number. When the check finds errors, StartExcel runs on a background
' thread with the error list while the list is shown to the user.
Option Strict On
Option Explicit On
Option Infer Off

Imports PRIDARIX.CyriVik.Common.Collector
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.BasicHelper
Imports PRIDARIX.CyriVik.Common.Collector.Entities
Imports PRIDARIX.CyriVik.Common.CollectorInfos
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ApplicationContext
Imports System.IO
Imports PRIDARIX.CyriVik.InformationManager
Imports System.Threading
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common.Configuration
Imports System.Linq

Public Class ctlExcelImportWizard_01_CollectData
    Inherits WizardControl


#Region "Member/Inner Class"

    ''' <summary>
    ''' Key under which getContext stores the shared ExcelImportContext in the wizard's Context
    ''' dictionary.
    ''' </summary>
    Friend Const EXCELEXPORT_CONTEXT_KEY As String = "ExcelExportContext"

    ''' <summary>
    ''' Holds the values gathered by this step. UnloadControl fills every field except
    ''' LastException.
    ''' </summary>
    Friend Class ExcelImportContext
        Public KundenNr As String = Nothing
        Public FileName As String
        Public OrderType As AuftragsArt = AuftragsArt.Neuanlage
        Public Artikel As DataAccessLayer.DsArtikel = Nothing
        Public Order As DataAccessLayer.DsAuftrag = Nothing
        Public LastException As Exception = Nothing
        Public AnlagenNr As String = Nothing
        Public VorlagenName As String
        Public DictSchlNr As Dictionary(Of String, DsAuftrag.SchliessungenRow)
        Public UnderlyingSpl As DsAuftrag = Nothing
    End Class


#End Region

#Region "Privat Member"


    Private _order As DsAuftrag
    Private _artikel As DsArtikel
    Private _kundenNr As String
    Private _infoManager As InfoManager
    Private _vorlagenName As String = ""
    ''' <summary>
    ''' True only while the constructor runs, so cbxVorlagen_SelectedIndexChanged ignores selection
    ''' changes raised as the combo box is filled.
    ''' </summary>
    Private _onload As Boolean = False
    ''' <summary>
    ''' Replaced by each CheckLockchart call. StartExcel reads it on a worker thread, and
    ''' frmFehlerListe receives it for display.
    ''' </summary>
    Private _fehlerliste As New List(Of Exceptions.ImportException)

#End Region


#Region "Constructor"


    Protected ReadOnly Property CyriVikConfig() As CyriVikConfig
        Get
            Return CyriVikConfig.Current
        End Get
    End Property


    Public Sub New(ByVal order As DsAuftrag, ByVal artikel As DsArtikel, ByVal infoManager As InfoManager, ByVal kundenNr As String, ByVal vorlagen As List(Of String), Optional ByVal filename As String = Nothing)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must be set before cbxVorlagen gets its DataSource; otherwise the initial selection
        ' could set _vorlagenName.
        _onload = True
        'Add any initialization after the InitializeComponent() call.
        'Prüfen der Values
        PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(order, "order")
        PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(artikel, "artikel")
        _order = order
        _artikel = artikel
        _kundenNr = kundenNr
        _infoManager = infoManager

        If ContextSecurityHelper.MayDocumentSVA Then
            rdbExtension.Text = PRIDARIX.CyriVik.Localisation.Properties.Resources.Import_Excel_ExtensionOrDocuOnly
        End If
        ' Only an existing file is prefilled, because ButtonNextEnabled requires File.Exists on
        ' the path anyway.
        If Not String.IsNullOrEmpty(filename) AndAlso File.Exists(filename) Then
            txtPath.Text = filename
        End If

        ' The template picker appears only for two or more entries. With one or none,
        ' _vorlagenName stays "", which means no template.
        If vorlagen.Count > 1 Then
            cbxVorlagen.DataSource = vorlagen
            cbxVorlagen.Visible = True
            lblVorlagen.Visible = True
        Else
            cbxVorlagen.Visible = False
            lblVorlagen.Visible = False
        End If

        If Not (_order.Kopf Is Nothing) Then
            'Loading starten
            If _order.Kopf.AuftragsArt = AuftragsArt.Neuanlage Then
                rdbNewOrder.Checked = True
                If Not _order.Anlage Is Nothing Then txtAnlNr.Text = (_order.Anlage.AnlagenNr)
            ElseIf _order.Kopf.AuftragsArt = AuftragsArt.Erweiterung Then
                rdbExtension.Checked = True
                If Not _order.Anlage Is Nothing Then
                    txtAnlNr.Text = _order.Anlage.AnlagenNr
                    txtAnlNr.Visible = True
                    txtAnlNr.Enabled = False
                    lblAnlNr.Visible = True
                    CheckAnlagendaten(_order.Anlage.AnlagenNr)
                End If
            End If
        End If
        _onload = False
        'ShowHelp
        Me.HelpProvider1.HelpNamespace = Configuration.CyriVikPath.CyriVikHelpFile
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
    
        Me.HelpProvider1.SetHelpKeyword(Me, PRIDARIX.CyriVik.Localisation.Properties.Resources.Help_Keyword_ImportFromExcel)
    End Sub

#End Region


#Region "Overrides"

    ''' <summary>
    ''' Returns False unconditionally, so the wizard never offers Back from this step.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return False
        End Get
    End Property


    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return PRIDARIX.CyriVik.Localisation.Properties.Resources.ExcelImport_Description
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return ((Localisation.Properties.Resources.Buttons_Start))
        End Get
    End Property

    ''' <summary>
    ''' Example: an existing file, extension chosen and the number box empty gives False. A new
    ''' order hides the box, so only the file has to exist.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            'Abfragen ob irgendwas im CollectData ausgewählt
            Return (System.IO.File.Exists(txtPath.Text) AndAlso (Not txtAnlNr.Visible OrElse txtAnlNr.Text <> ""))
        End Get
    End Property

    ''' <summary>
    ''' When the pre-check is ticked and finds errors, Excel is opened in the background and the
    ''' modal error list is shown. Returning False then keeps the wizard on this step, and the
    ''' context is not touched.
    ''' </summary>
    Public Overrides Function UnloadControl() As Boolean

        If cbxCheckBeforImport.Checked Then
            If Not CheckLockchart() Then

                Dim th As New ThreadStart(AddressOf Me.StartExcel)
                Dim threadE As Threading.Thread
                threadE = New Threading.Thread(th)
                threadE.Start()
                Dim frmFehler As New frmFehlerListe(_fehlerliste)
                frmFehler.ShowDialog()

                Return False
            End If
        End If

        ' The same context instance is reused on every call, so leaving this step again overwrites
        ' its fields.
        Dim context As ExcelImportContext = getContext()
        context.FileName = txtPath.Text
        If rdbNewOrder.Checked Then
            context.OrderType = AuftragsArt.Neuanlage
        Else
            context.OrderType = AuftragsArt.Erweiterung
        End If

        context.Order = _order
        context.Artikel = _artikel
        context.KundenNr = _kundenNr
        context.AnlagenNr = txtAnlNr.Text
        context.VorlagenName = _vorlagenName

        ' DoEvents lets the wait cursor appear before the possibly slow lockchart loading below.
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        ' The number is taken as typed (upper-cased on leave, not trimmed). When it is empty,
        ' DictSchlNr and UnderlyingSpl keep whatever the context already held.
        If context.AnlagenNr <> "" Then
            'Hole die geladene Lockchart zu der Anlagennummer und gib mir die Tabelle zurück
            context.DictSchlNr = _infoManager.OrderManager.CreateDictSchlNr(context.AnlagenNr)
            context.UnderlyingSpl = _infoManager.OrderManager.GetLatestLockchart(context.AnlagenNr)

            If Not context.UnderlyingSpl Is Nothing Then
                ' In the loaded lockchart, SLA is set to 0 on every valid group key row.
                For Each gsl As DsAuftrag.SchliessungenRow In From s In context.UnderlyingSpl.Schliessungen Where s.IsValid AndAlso s.IsGruppenschluessel
                    gsl.SLA = 0
                Next

            End If
        End If

        Cursor.Current = Cursors.Default

        Return MyBase.UnloadControl()
    End Function

#End Region


#Region "Erweiterungs DatePicker open"

    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click

        ' The start folder is the folder of an existing file, otherwise the typed text as is, and
        ' if that is empty the last folder saved in the user configuration.
        Dim startPath As String = txtPath.Text
        'If we have an existing file select Directory
        If File.Exists(startPath) Then
            startPath = Path.GetDirectoryName(startPath)
        End If

        If startPath.Length = 0 Then
            startPath = CyriVikConfig.UserConfiguration.LastExcelImportPath
        End If

        OpenFileDialog1.InitialDirectory = startPath

        ' With a template selected the filter is empty, so the dialog lists every file. Otherwise
        ' ExcelFileFilter gets the localized all-files caption inserted.
        If _vorlagenName <> "" Then
            OpenFileDialog1.Filter = ""
        Else
            OpenFileDialog1.Filter = String.Format(ExcelFileFilter, Localisation.Properties.Resources.Import_AllFiles)
        End If

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtPath.Text = OpenFileDialog1.FileName

            ' The check button is enabled only for an existing file, and only then is its folder
            ' saved for the next dialog.
            btnCheckSPL.Enabled = System.IO.File.Exists(OpenFileDialog1.FileName)

            If File.Exists(OpenFileDialog1.FileName) Then
                CyriVikConfig.UserConfiguration.LastExcelImportPath = Path.GetDirectoryName(OpenFileDialog1.FileName)
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Signals a status change so the wizard can re-read ButtonNextEnabled after each edit of the
    ''' path.
    ''' </summary>
    Private Sub txtPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        OnStatusChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Returns the context stored under EXCELEXPORT_CONTEXT_KEY. It creates and stores a new one if
    ''' the key is missing or holds Nothing.
    ''' </summary>
    Private Function getContext() As ExcelImportContext
        Dim context As ExcelImportContext = Nothing
        If Me.Context.ContainsKey(EXCELEXPORT_CONTEXT_KEY) Then
            context = CType(Me.Context(EXCELEXPORT_CONTEXT_KEY), ExcelImportContext)
        End If
        If context Is Nothing Then
            context = New ExcelImportContext
            'Damit ist der Context erstellt und im Warenkorb abgelegt
            Me.Context(EXCELEXPORT_CONTEXT_KEY) = context
        End If
        Return context
    End Function


    ''' <summary>
    ''' Shows the number box and an empty warning label. The box is still empty, so Next stays
    ''' disabled until a number is typed.
    ''' </summary>
    Private Sub rdbExtension_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbExtension.Click
        txtAnlNr.Visible = True
        lblAnlNr.Visible = True
        lblWarnung.Text = ""
        lblWarnung.Visible = True
        txtAnlNr.Focus()
        OnStatusChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Clearing the number makes UnloadControl skip loading a lockchart, and hiding the box frees
    ''' ButtonNextEnabled from the number rule.
    ''' </summary>
    Private Sub rdbNewOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNewOrder.Click
        txtAnlNr.Text = ""
        lblWarnung.Text = ""
        lblWarnung.Visible = False
        txtAnlNr.Visible = False
        lblAnlNr.Visible = False
        OnStatusChanged(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The text is upper-cased before the check; surrounding blanks are trimmed only for the check,
    ''' not in the box.
    ''' </summary>
    Private Sub txtAnlNr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAnlNr.Leave
        txtAnlNr.Text = txtAnlNr.Text.ToUpper
        CheckAnlagendaten(txtAnlNr.Text.Trim)
    End Sub

    Private Sub txtAnlNr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAnlNr.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtAnlNr.Text = txtAnlNr.Text.ToUpper
            CheckAnlagendaten(txtAnlNr.Text.Trim)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Marking Enter as an input key lets it reach txtAnlNr_KeyDown instead of being treated as a
    ''' dialog key.
    ''' </summary>
    Private Sub txtAnlNr_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtAnlNr.PreviewKeyDown
        If e.KeyCode = Keys.Enter Then
            e.IsInputKey = True
        End If
    End Sub

    ''' <summary>
    ''' Shows in green or red whether a lockchart exists for the number. A system-based extension
    ''' counts as available without asking the OrderManager.
    ''' </summary>
    Private Sub CheckAnlagendaten(ByVal anlagenNummer As String)

        Dim LockChartLoaded As Boolean

        If _order.IsSystemBasedExtension Then
            LockChartLoaded = True

        Else
            LockChartLoaded = _infoManager.OrderManager.SplExists(anlagenNummer)
        End If

        If LockChartLoaded Then
            lblWarnung.Text = Localisation.Properties.Resources.ExcelImport_LockchartAvailable
            lblWarnung.ForeColor = Color.Green
        Else
            lblWarnung.Text = Localisation.Properties.Resources.ExcelImport_LockchartNotAvailable & ControlChars.NewLine _
            & Localisation.Properties.Resources.ExcelImport_LockchartNotAvailableDelays
            lblWarnung.ForeColor = Color.Red
        End If
        OnStatusChanged(EventArgs.Empty)
    End Sub

    Private Sub cbxVorlagen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxVorlagen.SelectedIndexChanged
        If Not _onload Then
            ' Index 0 stands for no template and maps to "". Other entries use their text as the
            ' template name.
            If cbxVorlagen.SelectedIndex = 0 Then
                _vorlagenName = ""
            Else
                _vorlagenName = cbxVorlagen.SelectedValue.ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same check as UnloadControl, but on success only reports that no errors were found.
    ''' </summary>
    Private Sub btnCheckSPL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckSPL.Click

        If Not CheckLockchart() Then

            Dim th As New ThreadStart(AddressOf Me.StartExcel)
            Dim threadE As Threading.Thread
            threadE = New Threading.Thread(th)
            threadE.Start()
            btnCheckSPL.Image = My.Resources.CheckList
        Else
            Common.ExceptionHandler.ShowInformation(PRIDARIX.CyriVik.Localisation.Properties.Resources.CheckOrder_NoError, "", Nothing, MessageBoxButtons.OK, "")
        End If

    End Sub

    ''' <summary>
    ''' Returns True when CheckExcelPlan reports no errors for the current path. The returned list
    ''' replaces _fehlerliste for StartExcel and the error dialog.
    ''' </summary>
    Private Function CheckLockchart() As Boolean

        _fehlerliste = New List(Of Exceptions.ImportException)
        Dim _excelman As New ExcelManager()

        _fehlerliste = _excelman.CheckExcelPlan(txtPath.Text, True)

        Return _fehlerliste.Count = 0
        
        
    End Function


    ''' <summary>
    ''' Runs on its own thread, started after CheckLockchart has filled _fehlerliste with the errors
    ''' to mark in the file.
    ''' </summary>
    Sub StartExcel()
        Dim _excelman As New ExcelManager()
        Try
            _excelman.OpenFileAndMarkRange(txtPath.Text, _fehlerliste)
        Catch ex As Exception
            ' A file Excel cannot open has no cells to mark; the error list, shown meanwhile, tells why.
            ' Left to this thread, the exception would end the program.
        End Try
    End Sub


End Class
