' Presents an Excel import (header, line-position and graphic-planning rows) in grids, with a
' separate filter per tab, and tracks which SPos numbers are already taken. The constructor only
' stores the dataset, order and customer number. Load then binds everything through RefreshView
' before SchluesselWortVersch runs. RefreshView rebuilds _dictSposen and the fixed-column count
' from the LPosen table. NextFreeSpos and LastExistSpos read that map and the BestSchlNrSPos
' values to choose position numbers.
Imports System.Resources
Imports PRIDARIX.CyriVik.Common.FunctionsDTS
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Install
Imports PRIDARIX.CyriVik.ExceptionHandler
Imports System.Data.OleDb
Imports log4net

Partial Public Class frmExcelPlan
    Inherits System.Windows.Forms.Form


#Region "Members"

    ''' <summary>
    ''' Values are SPos strings. Those starting with "A" are graphic-planning numbers for
    ''' LastExistSpos, and NextFreeSpos skips every value found here.
    ''' </summary>
    Dim _bestSchlNrSPos As New Dictionary(Of String, String)
    Dim _bestSchlArt As New Dictionary(Of String, String)
    Dim _isErweiterung As Boolean = False
    ''' <summary>
    ''' Index of the first "UE" column in LPosen, or -1 when there is none. It is recomputed on
    ''' every RefreshView.
    ''' </summary>
    Dim _anzFesteSpalten As Integer = 0
    Dim _alterWertEdit As String = ""

    Dim _celledit As Boolean = False

    Dim _zeichenVerschieden As String = ""
    Dim _filterLPos As String = ""
    Dim _filterGS As String = ""
    Dim _dictLPosFehler As New Dictionary(Of String, Color)
    Dim _dictGSFehler As New Dictionary(Of String, Color)
    Dim _dictSpaltenArt As New Dictionary(Of String, String)
    Dim ColorHinweis As Color = Color.Yellow
    Dim ColorFehler As Color = Color.Red

    Dim _dictLPosTooltipText As New Dictionary(Of String, String)
    Dim _dictGSTooltipText As New Dictionary(Of String, String)
    Dim _fehlerListe As New Dictionary(Of String, Color)
    ''' <summary>
    ''' Stays at this text unless a caller sets Result.
    ''' </summary>
    Dim _result As String = "Import abgebrochen"
    Dim _kdNr As String = ""

    Dim _suchen As String = ""
    Dim _ersetzen As String = ""


#End Region

#Region "Methods"

    ''' <summary>
    ''' Nothing is bound here. The grids are filled only in the Load handler.
    ''' </summary>
    Public Sub New(dsExcel As PRIDARIX.CyriVik.Common.dsExcelImport, auftrag As DataAccessLayer.DsAuftrag, KundenNr As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        _excel = dsExcel
        _auftrag = auftrag
        _kdNr = KundenNr
    End Sub

#End Region


    Private Sub frmExcelPlan_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Under Mono the grids' CellParsing (setAenderung) runs for a committed edit through MonoCellParsing.
        MonoCellParsing.Attach(Me)

        ' Runs first so the grids are bound and _dictSposen is built before SchluesselWortVersch
        ' executes.
        RefreshView()

        SchluesselWortVersch()

    End Sub

    Public Property BestSchlNrSPos() As System.Collections.Generic.Dictionary(Of String, String)
        Get
            Return _bestSchlNrSPos
        End Get
        Set(ByVal value As System.Collections.Generic.Dictionary(Of String, String))
            ' Nothing is ignored, so the field never becomes null. NextFreeSpos and LastExistSpos
            ' read it without a check.
            If value IsNot Nothing Then
                _bestSchlNrSPos = value
            End If
        End Set
    End Property

    Public Property BestSchlArt() As System.Collections.Generic.Dictionary(Of String, String)
        Get
            Return _bestSchlArt
        End Get
        Set(ByVal value As System.Collections.Generic.Dictionary(Of String, String))
            If value IsNot Nothing Then
                _bestSchlArt = value
            End If
        End Set
    End Property

    Public Property IsErweiterung() As Boolean
        Get
            Return _isErweiterung
        End Get
        Set(ByVal value As Boolean)
            _isErweiterung = value
        End Set
    End Property

#Region "Funktionen"

    ''' <summary>
    ''' With nurdaten True the grids keep their bindings, but the filter button, SPos map,
    ''' fixed-column count and error-list button are still refreshed.
    ''' </summary>
    Public Sub RefreshView(Optional nurdaten As Boolean = False)


        If Not nurdaten Then
            BindeGS()

            BindeLPos()

            BindeKopf()
        End If


        EnableFilterLoschen()

        _dictSposen = CreateDictSPosen()

        _anzFesteSpalten = AnzFesteSpalten()

        tsbFehlerListe.Enabled = _fehlerListe.Count > 0

    End Sub

#End Region


    ''' <summary>
    ''' Tab 0 uses the LPos filter and tab 1 the GS filter. Other tabs read "" and ignore writes.
    ''' The default -1 means the currently selected tab.
    ''' </summary>
    Private Property AktFilter(Optional SelectedTabIndex As Integer = -1) As String

        Get

            If SelectedTabIndex = -1 Then SelectedTabIndex = tabAlles.SelectedIndex

            If SelectedTabIndex = 0 Then
                Return _filterLPos
            ElseIf SelectedTabIndex = 1 Then
                Return _filterGS
            Else : Return ""
            End If

        End Get

        Set(value As String)

            If SelectedTabIndex = -1 Then SelectedTabIndex = tabAlles.SelectedIndex

            If SelectedTabIndex = 0 Then
                _filterLPos = value
            ElseIf SelectedTabIndex = 1 Then
                _filterGS = value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Returns the smallest integer at or above untereGrenze that is neither a _dictSposen value
    ''' nor a BestSchlNrSPos value. untereGrenze is then moved past the result, so repeated calls
    ''' yield distinct numbers. Example: bound 5, map values 5 and 6, BestSchlNrSPos holds "7",
    ''' gives 8 and the bound becomes 9. "A8" would not block 8 because the comparison is by string.
    ''' </summary>
    Private Function NextFreeSpos(ByRef untereGrenze As Integer) As Integer

        Dim found As Boolean = False
        Dim i As Integer = untereGrenze - 1

        Do While Not found

            i = i + 1

            If Not _dictSposen.ContainsValue(i) Then
                If Not BestSchlNrSPos.ContainsValue(i.ToString) Then
                    found = True
                End If

            End If

        Loop

        untereGrenze = i + 1

        Return i

    End Function

    Public Property Result() As String
        Get
            Return _result
        End Get
        Set(ByVal value As String)
            _result = value
        End Set
    End Property

    ''' <summary>
    ''' Maps each Excel SPos to its numeric SPosPridarix, which NextFreeSpos treats as occupied.
    ''' </summary>
    Private Function CreateDictSPosen() As Dictionary(Of String, Integer)
        Dim dictSPosen = New Dictionary(Of String, Integer)

        For Each r As DataRow In _excel.LPosen.Rows

            Dim Spos As String = r.Item("SPos").ToString

            ' Rows with an empty SPos are skipped, and on a duplicate SPos only the first row
            ' counts. Rows are kept only when IsSPos accepts SPosPridarix, so the CInt below only
            ' sees those values.
            If Spos <> "" AndAlso Not dictSPosen.ContainsKey(Spos) AndAlso IsSPos(r.Item("SPosPridarix").ToString, False) Then
                dictSPosen.Add(Spos, CInt(r.Item("SPosPridarix")))
            End If

        Next

        Return dictSPosen
    End Function

    ''' <summary>
    ''' Liefert letzte vorhandene Sollposnr. Wenn GS=true wird für das Graphische Planen die max. Existierende genommen
    ''' </summary>
    ''' <param name="GS"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LastExistSpos(Optional ByVal GS As Boolean = False) As Integer
        ' Filtering splits "A"-prefixed graphic values from plain numbers. Max then compares
        ' numerically, so the string ordering does not affect the result. Example: values "A3",
        ' "A12" and "5" give 12 when GS is True and 5 otherwise. An empty selection gives 0.
        Dim werte As List(Of String)

        If GS Then
            werte = (From v In BestSchlNrSPos.Values Where v.StartsWith("A") Order By v).ToList()
        Else
            werte = (From v In BestSchlNrSPos.Values Where Not v.StartsWith("A") Order By v).ToList()
        End If

        If werte.Count = 0 Then Return 0

        If GS Then
            Return werte.Max(Function(s) CInt(s.Substring(1)))
        Else
            Return werte.Max(Function(s) CInt(s))
        End If

    End Function


    ''' <summary>
    ''' Every column before the first "UE" column counts as fixed. If "UE01" sits at index 7, the
    ''' result is 7.
    ''' </summary>
    Private Function AnzFesteSpalten() As Integer

        For i As Integer = 0 To _excel.LPosen.Columns.Count - 1
            If _excel.LPosen.Columns(i).ColumnName.StartsWith("UE") Then
                Return i
            End If
        Next

        Return -1
    End Function

    Private Sub BindeKopf()

        dgvKopf.AllowUserToAddRows = False
        dgvKopf.AllowUserToDeleteRows = False

        ' Wraps Kopf in a new DataView rather than binding the table directly.
        Dim view As New DataView(_excel.Kopf)
        dgvKopf.DataSource = view

        ' The last argument is False for identifying columns. For AnlArt, PA, SVA and Syst it
        ' passes _isErweiterung, so only those four depend on the extension mode.
        setColDesign(dgvKopf, "AnlNr", 60, "AnlagenNr", False)
        setColDesign(dgvKopf, "Anlagenart", 35, "AnlArt", _isErweiterung)
        setColDesign(dgvKopf, "FuerKunde", 40, "Kunde", False)
        setColDesign(dgvKopf, "HBN", 120, "HBN", False)
        setColDesign(dgvKopf, "Hinweis", 200, "Hinweis", False)
        setColDesign(dgvKopf, "Kommission", 120, "Kommission", False)
        setColDesign(dgvKopf, "Profausf", 35, "PA", _isErweiterung)
        setColDesign(dgvKopf, "SVA", 35, "SVA", _isErweiterung)
        setColDesign(dgvKopf, "System", 35, "Syst", _isErweiterung)

    End Sub

End Class
