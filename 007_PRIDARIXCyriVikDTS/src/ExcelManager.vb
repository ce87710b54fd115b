' Works out which template layout a spreadsheet follows and loads that layout's cell positions.
' CheckOrderTemplate reads a few fixed header cells and picks the matching XML template
' description. Only after that does it call CheckColumnNames and SetIndexe, so the row and column
' positions used later come from that template and not from the defaults declared here. The Spl
' property keeps two lookups of the dataset's Schliessungen rows in step with the assigned
' dataset. StatusChanged reports progress as a percentage of the current step plus the step number
' and total step count.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Common.DataClasses
Imports PRIDARIX.CyriVik.Common.Klassen
Imports PRIDARIX.CyriVik.Common.Sicherheit
Imports System.Xml
Imports PRIDARIX.CyriVik.ApplicationContext


Partial Public Class ExcelManager
    Inherits ExcelProxy

    ''' <summary>
    ''' The current InfoManager is captured once here, so a later change to InfoManager.Current does
    ''' not reach an existing instance.
    ''' </summary>
    Public Sub New()
        InfoManager = InfoManager.Current
    End Sub

#Region "Properties"
    Private Property InfoManager() As InfoManager

    Private Property Spl As DsAuftrag
        Get
            Return _spl
        End Get
        Set(value As DsAuftrag)
            _spl = value

            ' Both lookups are built eagerly when Spl is assigned, so rows added to Schliessungen
            ' afterwards are missing until Spl is set again; assigning Nothing fails when
            ' Schliessungen is read.
            _sposLookUp = _spl.Schliessungen.ToLookup(Function(s) s.FullSPos, Function(s) s)
            _snrLookUp = _spl.Schliessungen.ToLookup(Function(s) s.SchliessungsNr, Function(s) s)

        End Set
    End Property

    ''' <summary>
    ''' These are default layout values, and SetIndexe overwrites all of them except
    ''' MassenermittlungStartRowIndex and GSListStartRowIndex. Row indexes are zero-based, while the
    ''' trailing notes give the 1-based sheet row.
    ''' </summary>
    Private Property MatrixStartColumnIndex As Integer = 26 'Z
    Private Property MatrixStartRowIndex As Integer = 17 'ROW 18
    ''' <summary>
    ''' Initializers run in declaration order, so this starts at 18 from the default 17. It is
    ''' computed only once and does not follow later changes to MatrixStartRowIndex, which is why
    ''' SetIndexe sets it again.
    ''' </summary>
    Private Property MatrixStartRowNumber As Integer = MatrixStartRowIndex + 1
    ''' <summary>
    ''' Number of matrix rows from the start row up to MAX_ROWS_COUNT; with the default start index
    ''' 17 this is MAX_ROWS_COUNT minus 17.
    ''' </summary>
    Private Property MatrixRowCount As Integer = MAX_ROWS_COUNT - MatrixStartRowIndex
    Private Property MassenermittlungStartRowIndex As Integer = 3
    Private Property GSListStartRowIndex As Integer = 1
    Private Property SposRowIndex As Integer = 16 ' ROW 17
    Private Property SchlNrRowIndex As Integer = 13 'ROW 14
    Private Property DescriptionRowIndex As Integer = 15
    Private Property SobezRowIndex As Integer = 14
    Private Property KeycountRowIndex As Integer = 9 'ROW10
    ''' <summary>
    ''' Column letters as read from the template; the Index properties below hold the matching
    ''' numeric indexes from GetColIndex.
    ''' </summary>
    Private Property SpaltePos As String
    Private Property SpalteBez1 As String
    Private Property SpalteBez2 As String
    Private Property SpalteSobez As String
    Private Property SpalteSPos As String
    Private Property SpalteSchlNr As String
    Private Property SpalteAnzZ As String
    Private Property SpalteAnzS As String
    Private Property SpalteLA As String
    Private Property SpalteLB As String
    Private Property SpalteOF As String
    Private Property SpalteArtikel As String
    Private Property IndexSpaltePos As Integer
    Private Property IndexSpalteBez1 As Integer
    Private Property IndexSpalteBez2 As Integer
    Private Property IndexSpalteSobez As Integer
    Private Property IndexSpalteSPos As Integer
    Private Property IndexSpalteSchlNr As Integer
    Private Property IndexSpalteAnzZ As Integer
    Private Property IndexSpalteAnzS As Integer
    Private Property IndexSpalteLA As Integer
    Private Property IndexSpalteLB As Integer
    Private Property IndexSpalteOF As Integer
    Private Property IndexSpalteArtikel As Integer

#End Region 'Properties

    Public Event StatusChanged As StatusChangedEventHandler

    ''' <summary>
    '''     Setzt die über <see cref="StatusChangedEventArgs" /> übergebenen Informationen ab.
    ''' </summary>
    Private Sub OnStatusChanged(actualStepPercentComplete As Integer, actualStep As Integer, numberOfSteps As Integer)
        ' StatusChangedEvent is the event's hidden backing field; checking it skips building the
        ' event arguments when nobody is subscribed.
        If StatusChangedEvent Is Nothing Then
            Return
        End If
        Dim args As New StatusChangedEventArgs(actualStepPercentComplete, actualStep, numberOfSteps)
        RaiseEvent StatusChanged(Me, args)
    End Sub

#Region "Fields"

    ''' <summary>
    ''' Keyed by FullSPos and by SchliessungsNr. Several rows may share a key, and an unknown key
    ''' yields an empty sequence.
    ''' </summary>
    Private _sposLookUp As ILookup(Of String, DsAuftrag.SchliessungenRow)
    Private _snrLookUp As ILookup(Of String, DsAuftrag.SchliessungenRow)

    Private _cells As Object

    Private _excelVorlagenInfo As ExcelvorlagenInfo
    Private _schliessplanSheet As Object
    Private _spl As DsAuftrag

    Private _exportOrder As DsAuftrag
    Private _anlTyp As AnlagenTyp

    ''' <summary>
    ''' Accepted header captions for each column in several languages. Entries built with vbLf match
    ''' captions that wrap onto a second line inside the cell.
    ''' </summary>
    Private Shared ReadOnly ArtikelNoColumnNames As String() = {"Artikel-No.", "Artikel-Nr.", "Réf & Option(s) cylindres", "Zylindertyp", "Articolo", Resources.Drucken_Artikel}
    Private Shared ReadOnly Designation1ColumnNames As String() = {"Designation 1", "Bezeichnung 1", "Désignation ligne 1", "Omschrijving 1", "Opis 1", "Descrizione 1"}
    Private Shared ReadOnly Designation2ColumnNames As String() = {"Designation 2", "Bezeichnung 2", "Désignation ligne 2", "Omschrijving 2", "Opis 2", "Descrizione 2"}
    Private Shared ReadOnly LaColumnNames As String() = {"L=A", String.Format("Länge A {0}außen", vbLf)}
    Private Shared ReadOnly LbColumnNames As String() = {"L=B", String.Format("Länge B {0}innen", vbLf)}
    Private Shared ReadOnly ObFColumnNames As String() = {"OF", String.Format("Fär-{0}bung", vbLf)}
    Private Shared ReadOnly PositionColumnNames As String() = {"Pos."}
    Private Shared ReadOnly SlaColumnNames As String() = {"SLA", String.Format("Schlüssel-{0}anzahl", vbLf)}
    Private Shared ReadOnly SpecialMarkingColumnNames As String() = {"SBZ    /  SBS", "SBZ / SBS"}
    Private Shared ReadOnly SposColumnNames As String() = {"S-Pos", String.Format("Schließ.{0}Nr.", vbLf)}
    Private Shared ReadOnly ZyaColumnNames As String() = {"ZYA", String.Format("Zylinder-{0}anzahl", vbLf)}

#End Region 'Fields

#Region "Methods"

    ''' <summary>
    ''' The checks are tried in order and the first match wins. The zalveza layout is tested only
    ''' after the three version-based checks fail.
    ''' </summary>
    Private Sub CheckOrderTemplate(schliessplanSheet As Object)

        ' Only an ArgumentNullException from reading the probe cells is turned into the
        ' wrong-format error. The ImportException thrown below, and any other exception, pass out
        ' of the method unchanged.
        Try
            ' All seven probe cells are read before any test, so a failure on any of them ends the
            ' check even when an earlier branch would have matched.
            Dim version = GetValue(schliessplanSheet, 4, 1)
            Dim kunde = GetValue(schliessplanSheet, 4, 0)
            Dim matNo = GetValue(schliessplanSheet, 1, 0)
            Dim cyl = GetValue(schliessplanSheet, 15, 13)
            Dim sheetHeaderLeftColumn1 = GetValue(schliessplanSheet, 1, 5)
            Dim sheetHeaderLeftColumn2 = GetValue(schliessplanSheet, 2, 5)
            Dim sheetHeaderLeftColumn4 = GetValue(schliessplanSheet, 4, 5)

            ' This is a substring test: a version cell such as V2.8.1 matches here and wins even
            ' when the second probe cell also contains 3.0.
            If version.ToString().IndexOf("2.8", StringComparison.OrdinalIgnoreCase) > -1 Then
                _excelVorlagenInfo = New ExcelvorlagenInfo(New FileInfo(Path.Combine(CyriVikPath.CyriVikTemplatesPath, "PRIDARIX_Vorlage_TemplateV2.xml")))
            ElseIf kunde.ToString().IndexOf("3.0", StringComparison.OrdinalIgnoreCase) > -1 Then
                _excelVorlagenInfo = New ExcelvorlagenInfo(New FileInfo(Path.Combine(CyriVikPath.CyriVikTemplatesPath, "PRIDARIX_Vorlage_TemplateV3.xml")))
            ElseIf cyl = "Doppelzylinder" OrElse matNo.StartsWith("berechnung@") Then
                ' Sheets without version text are still treated as the V2 layout when the cell
                ' reads Doppelzylinder or the other cell starts with berechnung@.
                _excelVorlagenInfo = New ExcelvorlagenInfo(New FileInfo(Path.Combine(CyriVikPath.CyriVikTemplatesPath, "PRIDARIX_Vorlage_TemplateV2.xml")))
                'Is Zalveza template?
            ElseIf sheetHeaderLeftColumn1 = "KD.-Nr.:" AndAlso sheetHeaderLeftColumn2 = "Name:" AndAlso sheetHeaderLeftColumn4 = "PLZ:" Then
                ' All three header labels must match exactly. SHEET_PASSWORD is cleared and stays
                ' empty for later work on the sheet.
                _excelVorlagenInfo = New ExcelvorlagenInfo(New FileInfo(Path.Combine(CyriVikPath.CyriVikTemplatesPath, "PRIDARIX_Vorlage_zalveza.xml")))
                'Template has no password
                SHEET_PASSWORD = String.Empty
            Else
                ' No layout matched, so the sheet is rejected before any column check or index
                ' loading happens.
                Throw New ImportException(Resources.ExcelImport_Error_WrongExcelVersion)
            End If
        Catch ex As ArgumentNullException
            Throw New ImportException(Resources.ExcelImport_Error_WrongExcelFormat)
        End Try

        ' Runs only once a template has been chosen, because SetIndexe reads _excelVorlagenInfo
        ' and must therefore follow the template choice.
        CheckColumnNames(schliessplanSheet)
        SetIndexe()
    End Sub

    Private Sub SetIndexe()
        ' Column entries are letters converted with GetColIndex, and row entries are 1-based sheet
        ' row numbers, hence the minus one on each row value.
        MatrixStartColumnIndex = ExcelvorlagenInfo.GetColIndex(_excelVorlagenInfo.VorlagenWert("ErsteSpalte")) 'Z
        ' For example, ErsteZeile 18 gives index 17, row number 18 and MatrixRowCount equal to
        ' MAX_ROWS_COUNT minus 17; CInt fails on a non-numeric entry.
        MatrixStartRowIndex = CInt(_excelVorlagenInfo.VorlagenWert("ErsteZeile")) - 1 'ROW 18
        MatrixStartRowNumber = MatrixStartRowIndex + 1
        ' Recomputed here because the property initializer only used the default start row.
        MatrixRowCount = MAX_ROWS_COUNT - MatrixStartRowIndex
        SposRowIndex = CInt(_excelVorlagenInfo.VorlagenWert("SSPos")) - 1 ' ROW 17
        SchlNrRowIndex = CInt(_excelVorlagenInfo.VorlagenWert("SchlNr")) - 1 'ROW 14
        DescriptionRowIndex = CInt(_excelVorlagenInfo.VorlagenWert("SBez")) - 1
        SobezRowIndex = CInt(_excelVorlagenInfo.VorlagenWert("Sobez")) - 1
        KeycountRowIndex = CInt(_excelVorlagenInfo.VorlagenWert("Anz")) - 1 'ROW10
        SpaltePos = _excelVorlagenInfo.VorlagenWert("Pos")
        SpalteBez1 = _excelVorlagenInfo.VorlagenWert("Bez1")
        SpalteBez2 = _excelVorlagenInfo.VorlagenWert("Bez2")
        SpalteSobez = _excelVorlagenInfo.VorlagenWert("SobezS")
        SpalteSPos = _excelVorlagenInfo.VorlagenWert("SPos")
        SpalteSchlNr = _excelVorlagenInfo.VorlagenWert("SchliessungsNummer")
        SpalteAnzZ = _excelVorlagenInfo.VorlagenWert("AnzZ")
        SpalteAnzS = _excelVorlagenInfo.VorlagenWert("AnzS")
        SpalteLA = _excelVorlagenInfo.VorlagenWert("LA")
        SpalteLB = _excelVorlagenInfo.VorlagenWert("LB")
        SpalteOF = _excelVorlagenInfo.VorlagenWert("OF")
        SpalteArtikel = _excelVorlagenInfo.VorlagenWert("Artikel")
        ' Each column letter read above becomes the numeric index used to address that column on
        ' the sheet.
        IndexSpaltePos = ExcelvorlagenInfo.GetColIndex(SpaltePos)
        IndexSpalteBez1 = ExcelvorlagenInfo.GetColIndex(SpalteBez1)
        IndexSpalteBez2 = ExcelvorlagenInfo.GetColIndex(SpalteBez2)
        IndexSpalteSobez = ExcelvorlagenInfo.GetColIndex(SpalteSobez)
        IndexSpalteAnzZ = ExcelvorlagenInfo.GetColIndex(SpalteAnzZ)
        IndexSpalteAnzS = ExcelvorlagenInfo.GetColIndex(SpalteAnzS)
        IndexSpalteLA = ExcelvorlagenInfo.GetColIndex(SpalteLA)
        IndexSpalteLB = ExcelvorlagenInfo.GetColIndex(SpalteLB)
        IndexSpalteOF = ExcelvorlagenInfo.GetColIndex(SpalteOF)
        IndexSpalteArtikel = ExcelvorlagenInfo.GetColIndex(SpalteArtikel)
        IndexSpalteSPos = ExcelvorlagenInfo.GetColIndex(SpalteSPos)
        IndexSpalteSchlNr = ExcelvorlagenInfo.GetColIndex(SpalteSchlNr)
    End Sub


#End Region 'Methods

End Class
