Imports System.IO
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation.Properties

''' <summary>
''' First step of the KWD import wizard (File ▸ Import ▸ KWD): the user picks the .kwd file; the
''' order to fill, the articles and the file go to the following steps through the wizard context.
''' </summary>
Public Class ctlKwdImportWizard_01_CollectData
    Inherits WizardControl

    Friend Const KWDIMPORT_CONTEXT_KEY As String = "KwdImportContext"

    ''' <summary>Carries this step's choice to the following wizard steps.</summary>
    Friend Class KwdImportContext
        Public FileName As String
        Public Artikel As DsArtikel
        Public Order As DsAuftrag
        Public LastException As Exception
    End Class

    Private ReadOnly _order As DsAuftrag
    Private ReadOnly _artikel As DsArtikel

    Public Sub New(order As DsAuftrag, artikel As DsArtikel, Optional filename As String = Nothing)
        MyBase.New()
        InitializeComponent()
        PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(order, "order")
        PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(artikel, "artikel")
        _order = order
        _artikel = artikel
        If Not String.IsNullOrEmpty(filename) AndAlso File.Exists(filename) Then txtPath.Text = filename
    End Sub

    Public Overrides ReadOnly Property StepDescription As String
        Get
            Return Resources.KWDImport
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonBackEnabled As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextEnabled As Boolean
        Get
            Return File.Exists(txtPath.Text)
        End Get
    End Property

    ''' <summary>Hands the chosen file on; a missing file keeps the wizard on this step.</summary>
    Public Overrides Function UnloadControl() As Boolean
        If Not File.Exists(txtPath.Text) Then Return False
        Me.Context.Item(KWDIMPORT_CONTEXT_KEY) = New KwdImportContext With {.FileName = txtPath.Text, .Artikel = _artikel, .Order = _order}
        Return MyBase.UnloadControl()
    End Function

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Using dlg As New OpenFileDialog With {.Filter = Resources.Import_FileFilter_KWD & "|" & Resources.Import_FileFilter_AllFiles, .CheckFileExists = True}
            If File.Exists(txtPath.Text) Then dlg.FileName = txtPath.Text
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtPath.Text = dlg.FileName
        End Using
    End Sub

    Private Sub txtPath_TextChanged(sender As Object, e As EventArgs) Handles txtPath.TextChanged
        OnStatusChanged(EventArgs.Empty)
    End Sub

End Class
