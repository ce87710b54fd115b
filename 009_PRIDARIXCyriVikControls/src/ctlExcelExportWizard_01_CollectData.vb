' Collects the target file path for an Excel export of one order position and passes the later
' wizard steps what they need. The constructor takes the order, position view, article and
' Massenermittlungstyp, and prefills the path from the last export folder. ButtonNextEnabled
' allows Start only for a usable path. When the step is left, UnloadControl copies the path and
' the inputs into an ExcelExportContext. It stores that context in the wizard's Context under
' EXCELEXPORT_CONTEXT_KEY, where the export and finish steps read it back, so this step must be
' unloaded before they run.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports APPCTX = PRIDARIX.CyriVik.ApplicationContext
Imports ResExt = PRIDARIX.CyriVik.Localisation.Properties.Resources


Public Class ctlExcelExportWizard_01_CollectData
#Region "Context Keys"
    ''' <summary>
    ''' Key shared by all three export steps; the export and finish steps cast the entry stored
    ''' under it straight to ExcelExportContext.
    ''' </summary>
    Friend Const EXCELEXPORT_CONTEXT_KEY As String = "ExcelExportContext"
#End Region


#Region "Class ExcelExportContext"
    ''' <summary>
    ''' Carrier passed between steps: this step fills the inputs on unload, the export step sets
    ''' LastException when the export throws, and the finish step reads it and may clear it.
    ''' </summary>
    Friend Class ExcelExportContext
        Public FileName As String
        Public Artikel As PRIDARIX.CyriVik.DataAccessLayer.DsArtikel = Nothing
        Public Order As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag = Nothing
        Public PositionView As PRIDARIX.CyriVik.InformationManager.PositionView = Nothing
        Public LastException As Exception = Nothing
        Public Massenermittlungstyp As Integer = 0
    End Class
#End Region

#Region "Fields"
    Private _order As DsAuftrag
    Private _posView As PositionView
    Private _artikel As DsArtikel
    Private _massenermittlungstyp As Integer
#End Region

#Region "Constructor / Destructor"
    ''' <summary>
    ''' Der Konstruktor erwartet den aktuellen Auftrag und die aktuelle Position des 
    ''' Bauteiles, welches als Excel exportiert werden soll.
    ''' </summary>
    ''' <param name="order">Der aktuell zu exportierende Auftrag.</param>
    ''' <param name="posView">Die aktuell zu exportierende Position.</param>
    Public Sub New(ByVal order As DsAuftrag, _
                   ByVal posView As PositionView, _
                   ByVal artikel As DsArtikel, _
                   ByVal massenermittlungstyp As Integer)
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Only order, posView and artikel are checked; massenermittlungstyp is stored as given and
        ' reaches the export unchanged.
        Logging.Helper. _
            ValidationHelper. _
            CheckObjectIsNotNull(order, "order")
        Logging.Helper. _
            ValidationHelper. _
            CheckObjectIsNotNull(posView, "posView")
        Logging.Helper. _
            ValidationHelper. _
            CheckObjectIsNotNull(artikel, "artikel")

        _order = order
        _posView = posView
        _artikel = artikel
        _massenermittlungstyp = massenermittlungstyp

        HelpProvider1.HelpNamespace = PRIDARIX.CyriVik.Common.Configuration.CyriVikPath.CyriVikHelpFile
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, ResExt.Help_Keyword_ExportExcel)

        ' Prefill happens only when a last export folder is remembered and the order has an Anlage
        ' whose number has at least two characters. A missing Anlage makes the null-conditional
        ' yield Nothing, which the If treats as false. Example: folder C:\Export and number A123
        ' give C:\Export\A123.xlsx.
        If Config.UserConfiguration.LastExcelExportPath.Length > 0 AndAlso _
            order.Anlage?.AnlagenNr.Length > 1 Then
            Me.txtPath.Text = String.Format("{0}.xlsx", System.IO.Path.Combine(Config.UserConfiguration.LastExcelExportPath, _
                                                         order.Anlage.AnlagenNr))
        End If
    End Sub
#End Region


#Region "Properties"
    Private Shared ReadOnly Property Config() As APPCTX.CyriVikConfig
        Get
            Return APPCTX.CyriVikConfig.Current
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return ResExt.ExcelExport_Description
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Localisation.Properties.Resources.Buttons_Start
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            Dim result As Boolean

            ' Prüft ob ein Disketten-Laufwerk, andere Laufwerke sind auch möglich
            ' oder ein Server angegeben wurde

            If txtPath.TextLength = 0 Then
                Return False
            End If

            'test if dir exists (with same algorithm as the Excel export)
            Dim newdir As String = System.IO.Path.GetPathRoot(txtPath.Text)
            Dim newfile As String = System.IO.Path.GetFileNameWithoutExtension(txtPath.Text)
            Dim ext As String = System.IO.Path.GetExtension(txtPath.Text)

            If System.IO.Directory.Exists(newdir) = False Then Return False
            If String.IsNullOrEmpty(newfile) = True Then Return False
            If String.IsNullOrEmpty(ext) = True Then Return False


            'compute the final 'confirm' state
            result = True
            Return result
        End Get
    End Property
#End Region

#Region "Methods"
    Public Overrides Function UnloadControl() As Boolean
        Dim ctx As ExcelExportContext = getContext()
        ' Writes into the one context instance the later steps read; an instance already present
        ' is reused, so repeated unloads overwrite its fields.
        ctx.FileName = txtPath.Text
        ctx.Order = _order
        ctx.PositionView = _posView
        ctx.Artikel = _artikel
        ctx.Massenermittlungstyp = _massenermittlungstyp

        Return MyBase.UnloadControl()
    End Function
#End Region

#Region "Event handler"
    Private Sub btnOpenFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click
        Dim initPath As String = Me.txtPath.Text

        ' When the text names an existing file, the dialog starts in its folder; otherwise the raw
        ' text, possibly empty or a folder, becomes the initial directory.
        If IO.File.Exists(initPath) = True Then
            initPath = System.IO.Path.GetDirectoryName(initPath)
        End If
        Me.SaveFileDialog1.InitialDirectory = initPath
        If Me.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            txtPath.Text = Me.SaveFileDialog1.FileName
        End If
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ' Signals a status change on every edit, so the enabled state from ButtonNextEnabled can
        ' follow the typed path.
        Me.OnStatusChanged(EventArgs.Empty)
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Gibt den Export-Context zurück. Falls noch nicht vorhanden, wird 
    ''' eine (leere) Instanz erzeugt.
    ''' </summary>
    ''' <returns>Eine Referenz auf den aktuellen Export-Context (ExcelExportContext).</returns>
    Private Function getContext() As ExcelExportContext
        Dim ctx As ExcelExportContext = Nothing

        ' A key that is present but mapped to Nothing is also replaced by a new instance; an entry
        ' of another type makes the CType throw.
        If Me.Context.ContainsKey(EXCELEXPORT_CONTEXT_KEY) Then
            ctx = CType(Me.Context(EXCELEXPORT_CONTEXT_KEY), ExcelExportContext)
        End If
        If ctx Is Nothing Then
            ctx = New ExcelExportContext
            Me.Context(EXCELEXPORT_CONTEXT_KEY) = ctx
        End If

        Return ctx
    End Function
#End Region

End Class
