' Reads a delimited KWD record file into an order dataset (DsAuftrag) and writes an order back out
' in the same record layout. Load lets the base class read the lines, sorts them into lists by
' record letter (O, L, C, F, A, D, K) and checks record counts and field counts. FillDataSet then
' builds the rows in seven reported steps whose order matters: installations first, then closures,
' top closures, functions, cylinder positions and finally key positions, because each step looks
' up rows made by the earlier ones. ExportKWD is shared and independent of the instance state; it
' builds O, L, A, C, D, K and F lines from an order and writes them in code page 1252.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Localisation.Properties

''' <summary>
''' The line lists, the parsed header, the loaded flag, the closure post-process list and the set of
''' imported key lines are instance fields that all import steps share.
''' </summary>
Public Class KwdManager
    Inherits GenericFile

#Region "Delegates & Events"
    ''' <summary>
    ''' Raised at the start of each step with 0 percent, and again after each line or group that the
    ''' step processes.
    ''' </summary>
    Public Event StatusChanged(sender As Object, e As StatusChangedEventArgs)

    ''' <summary>
    ''' Builds the event arguments only when at least one handler is attached.
    ''' </summary>
    Private Sub OnStatusChanged(actualStepPercentComplete As Integer, actualStep As Integer, stepCount As Integer)
        If Not StatusChangedEvent Is Nothing Then
            Dim statusArgs As New StatusChangedEventArgs(actualStepPercentComplete, actualStep, stepCount)
            RaiseEvent StatusChanged(Me, statusArgs)
        End If
    End Sub
#End Region

#Region "Properties and private members"
    ''' <summary>
    ''' Shared so that the shared export helpers can reach the article and order managers as well.
    ''' </summary>
    Private Shared ReadOnly Property InfoManager() As InfoManager
        Get
            Return InfoManager.Current
        End Get
    End Property
    ''' <summary>
    ''' Set of the original text of key lines already turned into electronic keys; only the keys are
    ''' used. AddElectronicKey checks it, so identical key lines create one electronic key. It is
    ''' cleared at the start of each FillDataSet.
    ''' </summary>
    Private ReadOnly _dicImportedKeylines As New Dictionary(Of String, String)
    ''' <summary>
    ''' A key line whose import is deferred to the end of ImportKeys, together with its installation
    ''' id and closure. It sorts by the integer in field 20.
    ''' </summary>
    Private Class KeyOnlyPosition
        Implements IComparable
        Public ReadOnly KeyLine As GenericFileLine = Nothing
        Public ReadOnly AnlagenId As Guid? = Nothing
        Public ReadOnly Schliessung As DsAuftrag.SchliessungenRow = Nothing
        ''' <summary>
        ''' Position number parsed from field 20 of KeyLine; it stays 0 when there is no line.
        ''' </summary>
        Private _posNr As Integer

        ''' <summary>
        ''' The position number is parsed here, so a bad field 20 is rejected when the line is
        ''' collected rather than during the later sort.
        ''' </summary>
        Public Sub New(line As GenericFileLine, anlage As DsAuftrag.AnlagenKopfRow, closureRow As DsAuftrag.SchliessungenRow)
            Me.KeyLine = line
            If Not anlage Is Nothing Then
                AnlagenId = anlage.ID
            End If
            Me.Schliessung = closureRow
            SetPosNr()
        End Sub

        ''' <summary>
        ''' Compares numerically, so position 3 sorts before 12 (-1). Any object that is not a
        ''' KeyOnlyPosition, including Nothing, yields 1 and so sorts before this instance.
        ''' </summary>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            Dim retval As Integer
            Dim other As KeyOnlyPosition = TryCast(obj, KeyOnlyPosition)

            If other Is Nothing Then
                retval = 1
            Else
                retval = Me._posNr.CompareTo(other._posNr)
            End If

            Return retval
        End Function

        ''' <summary>
        ''' Assigning Nothing to the Integer field stores 0.
        ''' </summary>
        Private Sub SetPosNr()
            If Me.KeyLine Is Nothing Then
                Me._posNr = Nothing
            Else
                ' Field 20 is the same position-number field that ImportCylinder and ImportKeys
                ' parse.
                Const index As Integer = 20
                Dim fld As String = Me.KeyLine(index)
                If Not Integer.TryParse(fld, Me._posNr) Then
                    Throw New UserErrorException(String.Format(Resources.KWD_UnknownField, fld, index, Me.KeyLine.OriginalLine))
                End If
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Target dataset. Import sets it, and every import step and helper reads and fills it.
    ''' </summary>
    Private _Order As DsAuftrag
    Private Property Order() As DsAuftrag
        Get
            Return _Order
        End Get
        Set(value As DsAuftrag)
            _Order = value
        End Set
    End Property

    ''' <summary>
    ''' Article catalogue passed to ArticleConfigurator.ParseArticleString for cylinder and key
    ''' article strings. Import requires it to be non-null.
    ''' </summary>
    Private _Articles As DsArtikel
    Private Property Articles() As DsArtikel
        Get
            Return _Articles
        End Get
        Set(value As DsArtikel)
            _Articles = value
        End Set
    End Property

    ''' <summary>
    ''' Step 1 is loading the file; steps 2 to 7 are the six import stages of FillDataSet, which
    ''' match the _actualStep values.
    ''' </summary>
    Private Const NumberOfSteps As Integer = 7
    ''' <summary>
    ''' Required field count per record letter. CheckFieldsLength rejects any line whose count
    ''' differs, except lines with no fields. MakeASatz, MakeCSatz, MakeDSatzLp and MakeKSatzLp emit
    ''' these counts once the trailing separator is dropped.
    ''' </summary>
    Private Const FieldsCountHeader As Integer = 17
    Private Const FieldsCountAnlagenkopf As Integer = 15
    Private Const FieldsCountSchliessungen As Integer = 10
    Private Const FieldsCountFunktionen As Integer = 3
    Private Const FieldsCountTopschliessungen As Integer = 9
    Private Const FieldsCountZylinder As Integer = 22
    Private Const FieldsCountSchluessel As Integer = 22
    ''' <summary>
    ''' Lines grouped by record letter in file order. SortLines fills them; CleanUp replaces them
    ''' with empty lists.
    ''' </summary>
    Private _headerLines As List(Of GenericFileLine)
    Private _anlagenKopf As List(Of GenericFileLine)
    Private _schliessungen As List(Of GenericFileLine)
    Private _funktionen As List(Of GenericFileLine)
    Private _topSchliessungen As List(Of GenericFileLine)
    Private _zylinder As List(Of GenericFileLine)
    Private _schluessel As List(Of GenericFileLine)
    ''' <summary>
    ''' Lines whose first field matches no record letter, including lines without fields. A
    ''' non-empty list aborts ValidateLines.
    ''' </summary>
    Private _unknown As List(Of GenericFileLine)
    Private _actualStep As Integer = 0
    ''' <summary>
    ''' Set only after sorting and validation both succeed. FillDataSet refuses to run without it.
    ''' </summary>
    Private _loaded As Boolean
    ''' <summary>
    ''' Closures created from C and A lines. After all steps, FillDataSet sets their
    ''' AuftragskennzeichenID to "B", overriding the "N" passed when they were created.
    ''' </summary>
    Private _postProcessClosures As List(Of DsAuftrag.SchliessungenRow)
#End Region

#Region "Import functions"
    ''' <summary>
    ''' Starts from a new order obtained from OrderManager.GetNewOrder and fills it through the
    ''' other overload.
    ''' </summary>
    Public Function Import(kwdFile As String, ByRef dsArtikel As DsArtikel) As DsAuftrag
        Dim retval As DsAuftrag = InfoManager.OrderManager.GetNewOrder
        Return Me.Import(retval, kwdFile, dsArtikel)
    End Function
    ''' <summary>
    ''' Fills the given order in place and returns the same object. Rows added before a failing line
    ''' stay in the dataset, because each step writes rows as it goes and a bad field throws a
    ''' UserErrorException.
    ''' </summary>
    Public Function Import(ByRef retval As DsAuftrag, kwdFile As String, ByRef dsArtikel As DsArtikel) As DsAuftrag
        Me.Articles = dsArtikel

        ValidationHelper.CheckObjectIsNotNull(Me.Articles, "artikel")

        Me.Order = retval

        ' Step 1 is reported only once, with 0 percent.
        Me._actualStep = 1
        OnStatusChanged(0, Me._actualStep, NumberOfSteps)
        ' The file is read as ISO-8859-1, and the trailing separator is removed from each line
        ' before the field counts are checked.
        Me.Load(kwdFile, True, Encoding.GetEncoding("ISO-8859-1"))
        Me.FillDataSet()
        ' Marks the order as KWD-imported once all rows exist.
        Me.Order.Kopf.ImportSource = DsAuftrag.ImportSources.KWD

        Return Me.Order
    End Function

    ''' <summary>
    ''' The base Load reads the lines; SortLines and ValidateLines then work on the lists that
    ''' CleanUp creates.
    ''' </summary>
    Public Overrides Sub Load(filName As String, removeLastSeparator As Boolean, encoding As Encoding)
        MyBase.Load(filName, removeLastSeparator, encoding)
        Me.SortLines()
        Me.ValidateLines()
        Me._loaded = True
    End Sub

#Region "Fill DataSet"

    ''' <summary>
    ''' Requires a successful Load and a non-null Order.
    ''' </summary>
    Private Sub FillDataSet()
        If Not Me._loaded Then
            Throw New InvalidOperationException("No file is loaded.")
        End If

        ValidationHelper.CheckObjectIsNotNull(Me.Order, "ds")

        ' A fresh post-process list and an empty key-line set for each run, so nothing from an
        ' earlier import is carried over.
        Me._postProcessClosures = New List(Of DsAuftrag.SchliessungenRow)
        Me._dicImportedKeylines.Clear()

        ' All later stages use AuftragsKopf(0) as the order head. The file's locking plan (the data
        ' of its security card) is the stored locking-plan kind, as ExportKWD reads it back.
        InfoManager.OrderManager.AddNewAuftragsKopfRow(Me.Order, AuftragsArt.Schliessplan, "pro", CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)
        Dim auftrag As DsAuftrag.AuftragsKopfRow = Me.Order.AuftragsKopf(0)
        ' Every imported installation also takes its KWD date from this header date.
        auftrag.PridarixStatusDatum = Me.Header.CreateDate

        ' Installations come first because all later steps resolve their lines to installation
        ' rows by installation number.
        Me._actualStep = 2
        OnStatusChanged(0, Me._actualStep, NumberOfSteps)
        Me.ImportAnlagenKopf()

        Me._actualStep = 3
        OnStatusChanged(0, Me._actualStep, NumberOfSteps)
        ' Closures must exist before functions, cylinders and keys, which refer to them by SPos.
        Me.ImportSchliessungen()

        Me._actualStep = 4
        OnStatusChanged(0, Me._actualStep, NumberOfSteps)
        Me.ImportTopSchliessungen()

        Me._actualStep = 5
        OnStatusChanged(0, Me._actualStep, NumberOfSteps)
        Me.ImportFunctions()

        Me._actualStep = 6
        OnStatusChanged(0, Me._actualStep, NumberOfSteps)
        ' Cylinders come before keys because keys with count 1 attach to an existing cylinder
        ' position.
        Me.ImportCylinder()

        Me._actualStep = 7
        OnStatusChanged(0, Me._actualStep, NumberOfSteps)
        Me.ImportKeys()

        ' Runs only after all steps, so this mark is the last value written to these closures.
        For Each row As DsAuftrag.SchliessungenRow In Me._postProcessClosures
            row.AuftragskennzeichenID = "B"
        Next
    End Sub
#End Region

#End Region

#Region "Validation and sorting"
    ''' <summary>
    ''' Resets every line list, the header and the loaded flag before the base cleanup, so a later
    ''' Load starts with empty state.
    ''' </summary>
    Protected Overrides Sub CleanUp()
        Me._headerLines = New List(Of GenericFileLine)
        Me._anlagenKopf = New List(Of GenericFileLine)
        Me._schliessungen = New List(Of GenericFileLine)
        Me._funktionen = New List(Of GenericFileLine)
        Me._topSchliessungen = New List(Of GenericFileLine)
        Me._zylinder = New List(Of GenericFileLine)
        Me._schluessel = New List(Of GenericFileLine)
        Me._unknown = New List(Of GenericFileLine)
        Me.Header = Nothing
        Me._loaded = False

        MyBase.CleanUp()
    End Sub

    ''' <summary>
    ''' Built from the single O line at the end of ValidateLines. FillDataSet and ImportAnlagenKopf
    ''' read its CreateDate.
    ''' </summary>
    Private _Header As KwdHeader
    Private Property Header() As KwdHeader
        Get
            Return Me._Header
        End Get
        Set(value As KwdHeader)
            Me._Header = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps file order within each list. The import steps cache the previous installation row, and
    ''' the grouping helpers keep lines in order, so that order affects how many lookups happen and
    ''' the order of lines within a group.
    ''' </summary>
    Private Sub SortLines()
        For i As Integer = 0 To Me.Lines.Length - 1
            Dim firstField As String = Nothing

            Dim flds As String() = Me.Lines(i).Fields
            If Not flds Is Nothing AndAlso flds.Length > 0 Then
                firstField = flds(0)
            End If

            ' A line "K;…" goes to _schluessel. A line without fields has firstField Nothing and
            ' falls to Case Else.
            Select Case firstField
                Case "O"
                    Me._headerLines.Add(Me.Lines(i))
                Case "L"
                    Me._anlagenKopf.Add(Me.Lines(i))
                Case "C"
                    Me._schliessungen.Add(Me.Lines(i))
                Case "F"
                    Me._funktionen.Add(Me.Lines(i))
                Case "A"
                    Me._topSchliessungen.Add(Me.Lines(i))
                Case "D"
                    Me._zylinder.Add(Me.Lines(i))
                Case "K"
                    Me._schluessel.Add(Me.Lines(i))
                Case Else
                    Me._unknown.Add(Me.Lines(i))
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The checks run in this order, so a file with two O lines fails on the header count (expected
    ''' 1, found 2) before any field count is checked.
    ''' </summary>
    Private Sub ValidateLines()
        'Header überprüfen
        If Me._headerLines.Count <> 1 Then
            Throw New UserErrorException(String.Format(Resources.KWD_InvalidNumberOfRows, "0", 1, Me._headerLines.Count))
        End If

        'Es muss mind. eine Anlage geben
        If Me._anlagenKopf.Count = 0 Then
            Throw New UserErrorException(String.Format(Resources.KWD_InvalidNumberOfRows, "L", ">0", Me._anlagenKopf.Count))
        End If

        If Me._unknown.Count > 0 Then
            Throw New UserErrorException(String.Format(Resources.KWD_InvalidNumberOfRows, "UNKNOWN", 0, Me._unknown.Count))
        End If

        CheckFieldsLength(Me._headerLines, FieldsCountHeader)
        CheckFieldsLength(Me._anlagenKopf, FieldsCountAnlagenkopf)
        CheckFieldsLength(Me._schliessungen, FieldsCountSchliessungen)
        CheckFieldsLength(Me._funktionen, FieldsCountFunktionen)
        CheckFieldsLength(Me._topSchliessungen, FieldsCountTopschliessungen)
        CheckFieldsLength(Me._zylinder, FieldsCountZylinder)
        CheckFieldsLength(Me._schluessel, FieldsCountSchluessel)

        ' The header is parsed only after all checks pass.
        Me.Header = New KwdHeader(Me._headerLines(0))
    End Sub

    ''' <summary>
    ''' Finds the first line whose field count is wrong and reports its record letter, the expected
    ''' count and the actual count. For example, a C line with 9 fields fails with expected 10 and
    ''' found 9. Lines with zero fields are skipped here.
    ''' </summary>
    Private Shared Sub CheckFieldsLength(col As IEnumerable(Of GenericFileLine), length As Integer)
        Dim fld As GenericFileLine = col.FirstOrDefault(Function(g) g.Fields.Length <> length AndAlso g.Fields.Length > 0)
        If Not fld Is Nothing Then
            Throw New UserErrorException(String.Format(Resources.KWD_InvalidNumberOfFields, fld.Fields(0), length, fld.Fields.Length))
        End If
    End Sub
#End Region

#Region "Import, 1st step"


    ''' <summary>
    ''' Creates one AnlagenKopf row per L line and checks fields 1 to 14 in order; the first invalid
    ''' field throws. Optional catalogue fields may be empty, but a non-empty value must resolve
    ''' through ArticleManager.FindId.
    ''' </summary>
    Private Sub ImportAnlagenKopf()
        ' The greedy ".*" before each "\(" makes each group capture the text inside the last
        ' parentheses of its part. For example, "SobezKz Zylinder: x (12) SobezKz Schluessel: y
        ' (34)" yields 12 and 34. MakeLSatz writes the same shape.
        Dim sobezRegex As New Regex("^SobezKz Zylinder: .*\((.*)\) SobezKz Schluessel: .*\((.*)\)$")

        For i As Integer = 0 To Me._anlagenKopf.Count - 1
            Dim l As GenericFileLine = Me._anlagenKopf(i)
            Dim anl As DsAuftrag.AnlagenKopfRow = Me.Order.AnlagenKopf.AddNewAnlagenKopfRow()
            anl.KWDDatum = Me.Header.CreateDate

            ' A freshly imported installation is its own template.
            anl.VorlageAnlagenKopfID = anl.ID

            Dim iField As Integer = 1
            ' MakeLSatz writes this literal; any other value is rejected.
            If l.Fields(iField) <> "PRIDARIX" Then
                ThrowUnknownFieldException(l, iField)
            End If

            iField = 2
            Dim artikelID As String
            If Not String.IsNullOrEmpty(l.Fields(iField)) Then
                artikelID = InfoManager.ArticleManager.FindId(l.Fields(iField), ArticleTables.ANLAGENSYSTEM)
                If String.IsNullOrEmpty(artikelID) Then
                    ThrowUnknownFieldException(l, iField)
                Else
                    anl.AnlagenSystem = artikelID
                End If
            End If

            iField = 3
            If Not String.IsNullOrEmpty(l.Fields(iField)) Then
                ' Truncated to the capacity of the AnlagenNr column instead of being rejected.
                anl.AnlagenNr = SqlHelper.GetStringForColumnCapacity(l.Fields(iField), Me.Order.AnlagenKopf.AnlagenNrColumn)
            End If

            iField = 4
            If Not String.IsNullOrEmpty(l.Fields(iField)) Then
                artikelID = InfoManager.ArticleManager.FindId(l.Fields(iField), ArticleTables.ANLAGENART)
                If String.IsNullOrEmpty(artikelID) Then
                    ThrowUnknownFieldException(l, iField)
                Else
                    anl.AnlagenArt = artikelID
                    ' Uppercasing makes the test case-insensitive, so the "Service Anlage - " text
                    ' that MakeLSatz writes for SVA installations sets IsSVA again.
                    If l.Fields(iField).ToUpper().Contains("SERVICE") Then
                        anl.IsSVA = True 'EBP wird aus Zylinder ausgelesen
                    End If
                End If
            End If

            iField = 5
            If Not String.IsNullOrEmpty(l.Fields(iField)) Then
                artikelID = InfoManager.ArticleManager.FindId(l.Fields(iField), ArticleTables.ProfilAusfuehrungen)
                If String.IsNullOrEmpty(artikelID) Then
                    ThrowUnknownFieldException(l, iField)
                Else
                    anl.ProfilAusfuehrung = artikelID
                End If
            End If

            iField = 6
            ' Four texts are accepted, and three of them mean "with card". An empty field leaves
            ' AnlageMitKarte unchanged; any other text throws.
            If ValidationHelper.StringsAreEqual(l.Fields(iField), MitSika) Then
                anl.AnlageMitKarte = True
            ElseIf ValidationHelper.StringsAreEqual(l.Fields(iField), "mit Sicherungsschein") Then
                anl.AnlageMitKarte = True
            ElseIf ValidationHelper.StringsAreEqual(l.Fields(iField), "mit geteiltem Zertifikat") Then
                anl.AnlageMitKarte = True
            ElseIf ValidationHelper.StringsAreEqual(l.Fields(iField), OhneSika) Then
                anl.AnlageMitKarte = False
            ElseIf Not String.IsNullOrEmpty(l.Fields(iField)) Then
                ThrowUnknownFieldException(l, iField)
            End If

            iField = 7
            Dim anlDate As DateTime
            ' Parsed with the German culture, matching the dd.MM.yyyy form that MakeLSatz writes.
            ' An empty field fails to parse and throws, so the date is required.
            If Not DateTime.TryParse(l.Fields(iField), CultureInfo.CreateSpecificCulture("de"), DateTimeStyles.None, anlDate) Then
                ThrowUnknownFieldException(l, iField)
            End If
            anl.AnlagenDatum = anlDate

            iField = 8
            If Not String.IsNullOrEmpty(l.Fields(iField)) Then
                ' Text that does not match the pattern throws. Matched values that FindId cannot
                ' resolve are skipped, and the Sobez columns stay unset.
                Dim m As Match = sobezRegex.Match(l.Fields(iField))
                If Not m.Success Then
                    ThrowUnknownFieldException(l, iField)
                End If
                Dim sobezZ As String = m.Groups(1).Value
                Dim sobezS As String = m.Groups(2).Value

                Dim sobezZId As String = InfoManager.ArticleManager.FindId(sobezZ, ArticleTables.SOBEZZ)
                Dim sobezSId As String = InfoManager.ArticleManager.FindId(sobezS, ArticleTables.SOBEZS)
                If Not String.IsNullOrEmpty(sobezZId) Then
                    anl.SobezKennzahlZ = sobezZId
                End If
                If Not String.IsNullOrEmpty(sobezSId) Then
                    anl.SobezKennzahlS = sobezSId
                End If
            End If

            ' Fields 9 to 13 must hold exactly these constants, which MakeLSatz also writes.
            CheckValue(l, 9, "0")
            CheckValue(l, 10, "0")
            CheckValue(l, 11, "1")
            CheckValue(l, 12, "1")
            CheckValue(l, 13, "1")


            iField = 14

            ' An empty field leaves both electronic flags unchanged. Only MitElektronik and
            ' OhneElektronik are written back by MakeLSatz; the other accepted values set the
            ' flags but are never exported.
            Select Case l.Fields(iField)
                Case String.Empty
                Case MitElektronik
                    anl.ERestriktion = False
                Case "+CLIQ-lief"
                    anl.Elektronik = True
                Case "+CLIQ-lf-e"
                    anl.Elektronik = True
                Case OhneElektronik
                    anl.ERestriktion = True
                    anl.Elektronik = False
                Case "+CLIQ-e"
                    anl.ERestriktion = False
                    anl.Elektronik = False
                Case Else
                    ThrowUnknownFieldException(l, iField)
            End Select

            ' Integer percent of L lines done; for example, after the 2nd of 3 lines, 200 \ 3 =
            ' 66.
            OnStatusChanged((i + 1) * 100 \ Me._anlagenKopf.Count, Me._actualStep, NumberOfSteps)

            ' For an SVA installation, the real installation kind is taken from the first cylinder
            ' line whose field 6 contains "EBP=": the text after it, up to the next comma. The
            ' appended comma ends the search even at the end of the field, so "X,EBP=K5" becomes
            ' "K5". This reverses the EBP swap in ExportKWD.
            If Not anl.IsAnlagenArtNull AndAlso anl.AnlagenArt = "SVA" Then
                For j As Integer = 0 To Me._zylinder.Count - 1
                    Dim cyl As String = Me._zylinder(j)(6) & ","
                    If Not cyl Is Nothing AndAlso cyl.Contains("EBP=") Then
                        Dim strShopFloorText As String = cyl.Substring(cyl.IndexOf("EBP=", StringComparison.Ordinal) + 4)
                        anl.AnlagenArt = strShopFloorText.Substring(0, strShopFloorText.IndexOf(",", StringComparison.Ordinal))
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates one closure per C line. Field 1 is the SPos, 2 the designation, 3 the closure
    ''' number, 4 the Sobez, 5 the closure type and 9 the installation number.
    ''' </summary>
    Private Sub ImportSchliessungen()
        Dim row As DsAuftrag.AnlagenKopfRow = Nothing
        For i As Integer = 0 To Me._schliessungen.Count - 1
            Dim lp As GenericFileLine = Me._schliessungen(i)

            Dim closurePos As SPos = SPos.Parse(lp(1))

            Dim schlBezeichg As String = SqlHelper.GetStringForColumnCapacity(lp(2), Me.Order.Schliessungen.BezeichnungColumn)
            Dim anlagenSchliessungsNr As String = SqlHelper.GetStringForColumnCapacity(lp(3), Me.Order.Schliessungen.SchliessungsNrColumn)   'Schliessungsnummer
            Dim sobez As String = SqlHelper.GetStringForColumnCapacity(lp(4), Me.Order.Schliessungen.SobezColumn)
            Dim schlTypId As String = lp(5)
            ' Type "O" is looked up as "Z". A type that cannot be found becomes "E". MakeCSatz
            ' writes "0" in field 8 for type O.
            If (schlTypId IsNot Nothing AndAlso ValidationHelper.StringsAreEqual(schlTypId.Trim(), "O")) Then
                schlTypId = "Z"
            End If
            schlTypId = InfoManager.OrderManager.FindId(schlTypId, OrderTables.SCHLIESSUNGSART)
            Dim anlageNr As String = lp(9)

            If schlTypId Is Nothing Then
                schlTypId = "E"
            End If

            ' The installation number is required, and it must name an installation created in the
            ' previous step.
            If anlageNr Is Nothing Then
                Throw New UserErrorException(String.Format(Resources.Validation_InstallationNumberNotSet, lp.OriginalLine))
            End If

            ' The cached installation row is reused while consecutive lines carry the same number,
            ' so a run of closures of one installation needs a single FindInstallation.
            If row Is Nothing OrElse row.IsAnlagenNrNull OrElse Not ValidationHelper.StringsAreEqual(row.AnlagenNr, anlageNr) Then row = Me.Order.AnlagenKopf.FindInstallation(anlageNr)
            If row Is Nothing Then
                Throw New UserErrorException(String.Format(Resources.Validation_InstallationNotFound, anlageNr))
            End If

            ' The SPos is split into its main part and prefix. The row is queued so that
            ' FillDataSet later sets its mark to B.
            Dim newRow As DsAuftrag.SchliessungenRow = Me.Order.Schliessungen.AddNewSchliessungenRow(row.ID, closurePos.MainPart, closurePos.Prefix, anlagenSchliessungsNr, schlTypId, "N")
            Me._postProcessClosures.Add(newRow)
            newRow.Bezeichnung = schlBezeichg
            newRow.Sobez = sobez

            OnStatusChanged(((i + 1) * 100) \ Me._schliessungen.Count, Me._actualStep, NumberOfSteps)
        Next
    End Sub

    ''' <summary>
    ''' Creates closures from A lines, except when field 3 (the closure number) equals field 8 (the
    ''' installation number); such a line is skipped and reports no progress. MakeASatz writes the
    ''' installation number into field 8.
    ''' </summary>
    Private Sub ImportTopSchliessungen()
        Dim row As DsAuftrag.AnlagenKopfRow = Nothing
        For i As Integer = 0 To Me._topSchliessungen.Count - 1
            Dim l As GenericFileLine = Me._topSchliessungen(i)
            Dim closurePos As SPos = SPos.Parse(l(1))

            Dim bezeichungen As String = SqlHelper.GetStringForColumnCapacity(l(2), Me.Order.Schliessungen.BezeichnungColumn)
            Dim schlNr As String = SqlHelper.GetStringForColumnCapacity(l(3), Me.Order.Schliessungen.SchliessungsNrColumn)
            Dim schliessungsArt As String = InfoManager.OrderManager.FindId(l(5), OrderTables.SCHLIESSUNGSART)

            ' A type of "BAU" is replaced by the id found for "HS".
            If l(5) = "BAU" Then
                schliessungsArt = InfoManager.OrderManager.FindId("HS", OrderTables.SCHLIESSUNGSART)
            End If

            Dim anlageSchlNr As String = l(8)

            ' The closure type and installation number are checked only for lines that create a
            ' row.
            If schlNr <> anlageSchlNr Then
                If schliessungsArt Is Nothing Then
                    Throw New UserErrorException(String.Format(Resources.Validation_ClosureTypeNotSet, l.OriginalLine))
                End If
                If anlageSchlNr Is Nothing Then
                    Throw New UserErrorException(String.Format(Resources.Validation_InstallationNumberNotSet, l.OriginalLine))
                End If

                If row Is Nothing OrElse row.IsAnlagenNrNull OrElse Not ValidationHelper.StringsAreEqual(row.AnlagenNr, anlageSchlNr) Then row = Me.Order.AnlagenKopf.FindInstallation(anlageSchlNr)
                If row Is Nothing Then
                    Throw New UserErrorException(String.Format(Resources.Validation_InstallationNotFound, anlageSchlNr))
                End If

                Dim rowClos As DsAuftrag.SchliessungenRow = Me.Order.Schliessungen.AddNewSchliessungenRow(row.ID, closurePos.MainPart, closurePos.Prefix, schlNr, schliessungsArt, "N")
                Me._postProcessClosures.Add(rowClos)
                rowClos.Bezeichnung = bezeichungen

                OnStatusChanged(((i + 1) * 100) \ Me._topSchliessungen.Count, Me._actualStep, NumberOfSteps)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each F line passes its two SPos texts unparsed to AddNewMechFunction. This step runs after
    ''' both closure steps.
    ''' </summary>
    Private Sub ImportFunctions()
        For i As Integer = 0 To Me._funktionen.Count - 1
            Dim l As GenericFileLine = Me._funktionen(i)
            Dim spos1 As String = l(1)
            Dim spos2 As String = l(2)

            Me.Order.Schliessungen.AddNewMechFunction(spos1, spos2)
            OnStatusChanged(((i + 1) * 100) \ Me._funktionen.Count, Me._actualStep, NumberOfSteps)
        Next
    End Sub

    ''' <summary>
    ''' Groups D lines by installation number (field 16) and SPos (field 17). The installation and
    ''' the closure are resolved once per group, and each line becomes one delivery position.
    ''' </summary>
    Private Sub ImportCylinder()
        Dim anlRow As DsAuftrag.AnlagenKopfRow = Nothing
        Dim kopfRow As DsAuftrag.AuftragsKopfRow = Me.Order.AuftragsKopf(0)
        Dim dateTimeCulture As CultureInfo = CultureInfo.CreateSpecificCulture("de")

        Dim zylGroups As Dictionary(Of String, SposPositionsCollection) = GroupLinesByInstNrAndSPos(Me._zylinder)
        Dim step2Count As Integer = 0

        For Each posSch As KeyValuePair(Of String, SposPositionsCollection) In zylGroups
            Dim col As SposPositionsCollection = posSch.Value
            Dim schl As DsAuftrag.SchliessungenRow = Nothing
            If anlRow Is Nothing OrElse anlRow.IsAnlagenNrNull OrElse Not ValidationHelper.StringsAreEqual(anlRow.AnlagenNr, col.InstallationNumber) Then
                anlRow = Nothing
                ' With an empty installation number, anlRow stays Nothing, no closure is looked
                ' up, and the positions are created without an installation.
                If Not String.IsNullOrEmpty(col.InstallationNumber) Then 'No anlage set like for Sika
                    anlRow = Me.Order.AnlagenKopf.FindInstallation(col.InstallationNumber)
                    If anlRow Is Nothing Then
                        Throw New UserErrorException(String.Format(Resources.Validation_InstallationNotFound, col.InstallationNumber))
                    End If
                End If
            End If

            If Not anlRow Is Nothing AndAlso Not col.SPos Is Nothing Then
                schl = Me.Order.Schliessungen.FindClosure(col.SPos, col.InstallationNumber)
            End If

            For iZylinder As Integer = 0 To col.Lines.Count - 1
                Dim l As GenericFileLine = col.Lines(iZylinder)

                'Bezeichnung1
                Dim posBez1 As String = SqlHelper.GetStringForColumnCapacity(l(1), Me.Order.Positionen.Bezeichnung1Column)
                Dim posBez2 As String = SqlHelper.GetStringForColumnCapacity(l(2), Me.Order.Positionen.Bezeichnung2Column)
                ' Side/line (field 5) is what key lines later match through field 4 in
                ' FindCylPositionForKey.
                Dim positionSeiteZeile As String = SqlHelper.GetStringForColumnCapacity(l(5), Me.Order.Positionen.SeiteZeileColumn)
                Dim artikelString As String = l(6)
                Dim art As ArticleParseResult = Nothing
                Dim sobezZ As String = SqlHelper.GetStringForColumnCapacity(l(10), Me.Order.Positionen.SobezZColumn)
                Dim auftrNrDateString As String = l(11)
                Dim auftrNr As Integer? = Nothing
                Dim auftrDate As Date? = Nothing
                Dim anzVerpackung As String = l(12)
                Dim anzahlVerpackung As Integer
                Dim schliessungsKennzeichen As String = Nothing
                Dim posTyp As String = l(15)
                Dim elPos As Integer? = Nothing
                Dim sobezS As String = l(19)
                Dim elAnzPos As String = l(21)
                Dim posNrFld As String = l(20)
                Dim posNr As Integer

                If Not String.IsNullOrEmpty(artikelString) Then
                    ' A parse failure caused only by length is tolerated, and the partial result
                    ' is still passed to AddArticle. Any other parse error throws.
                    If Not ArticleConfigurator.ParseArticleString(Me.Articles, artikelString, art, False) Then
                        If art.ParseError <> ArticleParseError.Length Then
                            Throw New UserErrorException(Resources.Validation_ArticleStringWrongSyntax & " '" & artikelString & "'")
                        End If
                    End If
                End If

                ' Field 11 holds "number" or "number/date". An empty field is accepted and sets
                ' nothing.
                If Not TryParseAuftragsNummerAndDate(auftrNrDateString, auftrNr, auftrDate, dateTimeCulture) Then
                    ThrowUnknownFieldException(l, 11)
                End If

                If Not Integer.TryParse(anzVerpackung, anzahlVerpackung) Then
                    ThrowUnknownFieldException(l, 12)
                End If

                ' Field 21 is optional but must be an integer when present. It then becomes the
                ' ESPos of the electronic closure linked to the position.
                If Not String.IsNullOrEmpty(elAnzPos) Then
                    Dim myElAnzahlPos As Integer
                    If Not Integer.TryParse(elAnzPos, myElAnzahlPos) Then
                        ThrowUnknownFieldException(l, 21)
                    End If
                    elPos = myElAnzahlPos
                End If

                If Not Integer.TryParse(posNrFld, posNr) Then
                    ThrowUnknownFieldException(l, 20)
                End If

                ' Field 15 maps to the order mark: "0" to B, "8" to P, and "30" to K, or to P when
                ' the group has a closure. MakeDSatzLp maps B, P and K back to 0, 8 and 30.
                Select Case posTyp
                    Case "0"
                        schliessungsKennzeichen = "B"
                    Case "30"
                        schliessungsKennzeichen = "K"
                        If Not schl Is Nothing Then
                            schliessungsKennzeichen = "P"
                        End If
                    Case "8"
                        schliessungsKennzeichen = "P"
                    Case Else
                        ThrowUnknownFieldException(l, 15)
                End Select

                'Auftragspositionsreihenfolge = Position in der Datei
                Dim zylPosRow As DsAuftrag.PositionenRow = Me.Order.Positionen.AddNewPositionenRow(kopfRow.ID, schliessungsKennzeichen, PositionenArt.Lieferposition, posNr)

                If Not anlRow Is Nothing Then zylPosRow.AnlagenKopfId = anlRow.ID
                zylPosRow.AnzahlZ = anzahlVerpackung

                ' Designations default to empty strings, so the position has text even when the
                ' fields are missing.
                zylPosRow.Bezeichnung1 = String.Empty
                zylPosRow.Bezeichnung2 = String.Empty

                If Not posBez1 Is Nothing Then zylPosRow.Bezeichnung1 = posBez1
                If Not posBez2 Is Nothing Then zylPosRow.Bezeichnung2 = posBez2
                If auftrDate.HasValue Then zylPosRow.PRIDARIXAuftragsDatum = auftrDate.Value
                If auftrNr.HasValue Then zylPosRow.PRIDARIXAuftragsNr = auftrNr.Value
                If Not schl Is Nothing Then zylPosRow.SchliessungenID = schl.ID
                If Not positionSeiteZeile Is Nothing Then zylPosRow.SeiteZeile = positionSeiteZeile
                If Not sobezZ Is Nothing Then zylPosRow.SobezZ = sobezZ

                Try
                    AddArticle(l, art, zylPosRow, schl, elAnzPos, True)
                Catch ex As Exception
                    'Prevent exception if Articles-File is incomplete 
                End Try

                ' An electronic position number needs an electronic closure already linked to the
                ' position when AddArticle returns; otherwise the line is rejected.
                If elPos.HasValue Then
                    Dim eSch As DsAuftrag.ESchliessungenRow = zylPosRow.ESchliessungenRow
                    If eSch Is Nothing Then
                        Throw New UserErrorException(Resources.Matrix_NoElectronicPosition & " " & l.OriginalLine)
                    End If
                    eSch.ESPos = elPos.Value
                    ' Writes the electronic closure's Sobez from field 19 through
                    ' SetValueIfNeeded.
                    SqlHelper.SetValueIfNeeded(eSch, Me.Order.ESchliessungen.SobezColumn, sobezS, True)

                End If

            Next

            ' Progress counts groups, not lines.
            OnStatusChanged(((step2Count + 1) * 100) \ zylGroups.Count, Me._actualStep, NumberOfSteps)
            step2Count += 1

        Next
    End Sub

    ''' <summary>
    ''' Handles K lines in two passes. The first pass walks the groups by installation and SPos:
    ''' group-key closures become one group position, keys with count 1 are added to their cylinder
    ''' position, and all other keys are deferred. The second pass numbers the deferred keys after
    ''' the highest existing position number, in field 20 order.
    ''' </summary>
    Private Sub ImportKeys()
        Dim anlRow As DsAuftrag.AnlagenKopfRow = Nothing
        Dim kopfRow As DsAuftrag.AuftragsKopfRow = Me.Order.AuftragsKopf(0)
        Dim dateTimeCulture As CultureInfo = CultureInfo.CreateSpecificCulture("de")
        Dim schlGroups As Dictionary(Of String, SposPositionsCollection) = GroupLinesByInstNrAndSPos(Me._schluessel)
        Dim step3Count As Integer = 0
        ' step3Total starts at the group count and grows by one for each deferred key, so the
        ' percentage stays at or below 100 across both passes.
        Dim step3Total As Integer = schlGroups.Count

        Dim keyOnlyRows As New List(Of KeyOnlyPosition)

        'Electronic and key only positions
        For Each posSch As KeyValuePair(Of String, SposPositionsCollection) In schlGroups
            Dim col As SposPositionsCollection = posSch.Value
            Dim schl As DsAuftrag.SchliessungenRow = Nothing

            step3Count += 1
            If anlRow Is Nothing OrElse anlRow.IsAnlagenNrNull OrElse Not ValidationHelper.StringsAreEqual(anlRow.AnlagenNr, col.InstallationNumber) Then
                anlRow = Nothing
                If Not String.IsNullOrEmpty(col.InstallationNumber) Then 'No anlage set like for Sika
                    anlRow = Me.Order.AnlagenKopf.FindInstallation(col.InstallationNumber)
                    If anlRow Is Nothing Then
                        Throw New UserErrorException(String.Format(Resources.Validation_InstallationNotFound, col.InstallationNumber))
                    End If
                End If
            End If
            If Not anlRow Is Nothing AndAlso Not col.SPos Is Nothing Then
                schl = Me.Order.Schliessungen.FindClosure(col.SPos, col.InstallationNumber)
            End If

            ' All lines of a group-key closure go into one group position. The group needs a known
            ' installation and closure, and the closure's Sobez is taken from field 2 of the
            ' group's first line.
            If col.SPos.IsGroupKeyClosure Then
                If anlRow Is Nothing Then '2013-01-30, Überprüfung Zuordnung Anlagennummer in  KWD verbessert
                    Throw New UserErrorException(String.Format(Resources.Validation_InstallationNotFound, col.InstallationNumber))
                End If
                If schl Is Nothing Then
                    Throw New UserErrorException(Resources.Matrix_NoSPosSet & " " & col.Lines(0).OriginalLine)
                End If
                Me.AddNewGroupKeyPosition(col, kopfRow, anlRow.ID, schl, dateTimeCulture)
                schl.Sobez = col.Lines(0)(2)
            Else
                For iKey As Integer = 0 To col.Lines.Count - 1
                    Dim l As GenericFileLine = col.Lines(iKey)

                    ' The index constant is 15, so field 15 holds the key count; MakeKSatzLp
                    ' writes "1" there for delivery positions.
                    Dim anzSchlFld As String = l(FieldsCountAnlagenkopf)
                    Dim anzSchl As Integer = 0
                    If Not Integer.TryParse(anzSchlFld, anzSchl) Then
                        ThrowUnknownFieldException(l, FieldsCountAnlagenkopf)
                    End If

                    ' A count of 1 attaches the key to the cylinder position with the same number
                    ' (field 20) and side/line (field 4). For example, a key line with field 20
                    ' "7", field 4 "7/21" and field 12 "2" adds 2 to AnzahlS of position 7 with
                    ' side/line "7/21".
                    If anzSchl = 1 Then
                        Dim anzConfigFld As String = l(12)
                        Dim posNrFld As String = l(20)
                        Dim sobezS As String = SqlHelper.GetStringForColumnCapacity(l(2), Me.Order.Positionen.SobezSColumn)
                        Dim anzConfig As Integer
                        Dim posNr As Integer
                        If Not Integer.TryParse(anzConfigFld, anzConfig) Then
                            ThrowUnknownFieldException(l, 12)
                        End If
                        If Not Integer.TryParse(posNrFld, posNr) Then
                            ThrowUnknownFieldException(l, 20)
                        End If
                        Dim rowPos As DsAuftrag.PositionenRow = FindCylPositionForKey(posNr, l(4))  'Schliessungsverpackungsposition (Indiv-Bedruckung) muss gefunden werden, es kann pro Zylinder max. 1 Schl angehängt werden
                        If rowPos Is Nothing Then
                            Throw New UserErrorException(String.Format(Resources.Validation_PositionNotFound, posNr))
                        End If
                        rowPos.AnzahlS += anzConfig
                        If Not sobezS Is Nothing Then rowPos.SobezS = sobezS   'Bei Indiv-Bed. & SchlNr in Zyl.-Zeile wird der Bedruckungstext zu Zyl. & SobezS zu Schl. gmappt

                        Me.AddElectronicKey(schl, l)
                        'Schluessel allein bestellen, noch keine Verpackung beauftragt
                    Else
                        ' Any other count defers the line to the stand-alone pass.
                        keyOnlyRows.Add(New KeyOnlyPosition(l, anlRow, schl))
                        step3Total += 1
                    End If
                Next
            End If

            OnStatusChanged((step3Count * 100) \ step3Total, Me._actualStep, NumberOfSteps)
        Next

        'Stand alone keys
        Dim maxPosNr As Object = InfoManager.OrderManager.FindMaxValue(Me.Order.Positionen, Me.Order.Positionen.AuftragsPositionNrColumn.Ordinal, Me.Order.Positionen.PositionenArtColumn.Ordinal, 0, False)
        Dim addInt As Integer
        If (maxPosNr Is Nothing) Then
            addInt = 1
        Else
            addInt = CInt(maxPosNr) + 1
        End If

        ' Sorting by field 20 makes the new numbers follow the file's position numbers rather than
        ' the order of the lines.
        keyOnlyRows.Sort()
        For i As Integer = 0 To keyOnlyRows.Count - 1
            step3Count += 1
            Dim keyOnly As KeyOnlyPosition = keyOnlyRows(i)
            Me.AddNewKeyOnlyPosition(keyOnly.KeyLine, False, kopfRow, keyOnly.AnlagenId, keyOnly.Schliessung, dateTimeCulture, addInt + i)
            OnStatusChanged((step3Count * 100) \ step3Total, Me._actualStep, NumberOfSteps)
        Next
    End Sub
#End Region

#Region "Helper functions"
    ''' <summary>
    ''' Always throws. Callers continue after it only when the field was valid, and the message
    ''' carries the field value, its index and the original line.
    ''' </summary>
    Private Shared Sub ThrowUnknownFieldException(line As GenericFileLine, index As Integer)
        Throw New UserErrorException(String.Format(Resources.KWD_UnknownField, line.Fields(index), index, line.OriginalLine))
    End Sub
    ''' <summary>
    ''' Throws unless the field equals the expected text exactly.
    ''' </summary>
    Private Shared Sub CheckValue(line As GenericFileLine, index As Integer, expectedValue As String)
        If line.Fields(index) <> expectedValue Then
            ThrowUnknownFieldException(line, index)
        End If
    End Sub

    ''' <summary>
    ''' Accepts "number" or "number/date" with a German-culture date. An empty string returns True
    ''' with both outputs Nothing; more than two parts, a non-integer number or an unparsable date
    ''' return False. For example, "0000000042" gives 42 and no date.
    ''' </summary>
    Private Function TryParseAuftragsNummerAndDate(auftrNrDateString As String, ByRef auftrNr As Integer?, ByRef auftrDate As Date?, cult As CultureInfo) As Boolean
        auftrNr = Nothing
        auftrDate = Nothing

        If Not String.IsNullOrEmpty(auftrNrDateString) Then
            ' Empty entries are dropped, so "42/" counts as one part and yields only the number.
            Dim strSplit() As String = auftrNrDateString.Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
            If strSplit.Length > 2 Then
                Return False
            End If
            Dim tmpAuftragsNr As Integer
            If Not Integer.TryParse(strSplit(0), tmpAuftragsNr) Then
                Return False
            End If
            auftrNr = tmpAuftragsNr
            If strSplit.Length = 2 Then
                Dim tmpAuftrDatum As Date
                If Not Date.TryParse(strSplit(1), cult, DateTimeStyles.None, tmpAuftrDatum) Then
                    Return False
                End If
                auftrDate = tmpAuftrDatum
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Returns the first valid position with this number and side/line, whatever its PositionenArt,
    ''' or Nothing when none matches.
    ''' </summary>
    Private Function FindCylPositionForKey(posNr As Integer, seiteZeile As String) As DsAuftrag.PositionenRow
        Return Me.Order.Positionen.FirstOrDefault(Function(p) p.IsValid AndAlso p.AuftragsPositionNr = posNr AndAlso p.SeiteZeile = seiteZeile)
    End Function
    ''' <summary>
    ''' Lines sharing the text of SposPositionsCollection built from fields anlNrIndex and
    ''' anlNrIndex + 1 (by default 16 and 17) go into one collection and keep their file order
    ''' within it.
    ''' </summary>
    Private Shared Function GroupLinesByInstNrAndSPos(gfllines As List(Of GenericFileLine), Optional anlNrIndex As Integer = 16) As Dictionary(Of String, SposPositionsCollection)
        Dim retval As New Dictionary(Of String, SposPositionsCollection)
        For countLines As Integer = 0 To gfllines.Count - 1
            Dim l As GenericFileLine = gfllines(countLines)
            Dim spCol As New SposPositionsCollection(l(anlNrIndex), l(anlNrIndex + 1))

            Dim posSchKey As String = spCol.ToString
            If retval.ContainsKey(posSchKey) Then
                spCol = retval(posSchKey)
            Else
                retval.Add(posSchKey, spCol)
            End If
            spCol.Lines.Add(l)
        Next

        Return retval
    End Function
    ''' <summary>
    ''' Creates an electronic key only when field 21 is set, a closure is known, the line lacks
    ''' "V=PR", and the identical line was not imported before; otherwise nothing happens. Field 21
    ''' must read "group.position": "2.5" puts the key at ESPos 5 in the closure's electronic group
    ''' with position number 2, as MakeKSatzLp writes it.
    ''' </summary>
    Private Sub AddElectronicKey(schl As DsAuftrag.SchliessungenRow, keyLine As GenericFileLine)
        'Die Mehrfacheinträge der C-Schlüssel dürfen nicht als Mehrfacheinzgaben importiert werden.
        'Änderung für Änderungsauftrag 2
        Dim article As String = keyLine(18)
        Dim elPos As String = keyLine(21)
        Dim sobez As String = keyLine(19)
        Dim schlBez As String = SqlHelper.GetStringForColumnCapacity(keyLine(1), Me.Order.Schliessungen.BezeichnungColumn)
        Dim dateTimeCulture As CultureInfo = CultureInfo.CreateSpecificCulture("de")

        If Not String.IsNullOrEmpty(elPos) AndAlso Not schl Is Nothing AndAlso Not keyLine.OriginalLine.Contains("V=PR") _
            AndAlso Not Me._dicImportedKeylines.ContainsKey(keyLine.OriginalLine) Then
            ' The line is recorded before parsing, so later identical lines, including one passed
            ' again through AddNewKeyOnlyPosition, are skipped.
            Me._dicImportedKeylines.Add(keyLine.OriginalLine, "")
            Dim egr As Integer
            Dim elPosInt As Integer
            Dim elArt As ArticleParseResult = Nothing

            Dim elArray() As String = elPos.Split("."c)
            If elArray.Length <> 2 Then
                ThrowUnknownFieldException(keyLine, 21)
            End If
            If Not Integer.TryParse(elArray(0), egr) Then
                ThrowUnknownFieldException(keyLine, 21)
            End If

            If Not Integer.TryParse(elArray(1), elPosInt) Then
                ThrowUnknownFieldException(keyLine, 21)
            End If

            ' Unlike the cylinder path, any article parse failure here throws, and a length error
            ' gets its own message.
            If Not String.IsNullOrEmpty(article) Then
                If Not ArticleConfigurator.ParseArticleString(Me.Articles, article, elArt, False) Then
                    If elArt.ParseError = ArticleParseError.Length Then
                        Throw New UserErrorException(String.Format(Resources.Validation_ArticleStringTooLong, elArt.Article))
                    End If
                    Throw New UserErrorException(Resources.Validation_ArticleStringWrongSyntax & " '" & article & "'")
                End If
            End If

            Dim posRow As DsAuftrag.PositionenRow = Nothing
            ' The group with number egr is reused or created. AddKey returns the electronic
            ' closure and provides the new position through posRow, which the following lines
            ' fill.
            Dim esch As DsAuftrag.ESchliessungenRow = Me.FindEGroupByPosNr(schl, egr).AddKey(posRow)
            esch.ESPos = elPosInt
            esch.Sobez = sobez
            esch.Bezeichnung = schlBez

            Me.AddArticle(keyLine, elArt, posRow, schl, elPos, False)

            'Elektronik kann über KWD bestellt werden
            Dim auftrNrDateString As String = keyLine(11)
            Dim auftrNr As Integer? = Nothing
            Dim auftrDate As Date? = Nothing
            If Not Me.TryParseAuftragsNummerAndDate(auftrNrDateString, auftrNr, auftrDate, dateTimeCulture) Then
                ThrowUnknownFieldException(keyLine, 11)
            End If

            'Fehler bei der Übernahme des Datums auf Position erkannt
            If auftrDate.HasValue Then posRow.PRIDARIXAuftragsDatum = auftrDate.Value
            If auftrNr.HasValue Then posRow.PRIDARIXAuftragsNr = auftrNr.Value

            ' Side/line is copied from field 4 untruncated.
            posRow.SeiteZeile = keyLine(04)
            'Wenn E-Test falsch geloggt wird, überschreibt ein nachfolgender S-Satz die Testbeschreibung -> init nach AddKey()
            posRow.AuftragskennzeichenID = "B"
        End If
    End Sub

    ''' <summary>
    ''' Passes every line of the group through AddElectronicKey and sums the field 12 counts of the
    ''' lines whose field 19 is Nothing. That sum is written into field 12 of the first line, and
    ''' the first line then becomes one group-key position with number 0. For example, counts 2, 3
    ''' and 1, where only the last line has field 19 set, give 5.
    ''' </summary>
    Private Sub AddNewGroupKeyPosition(keyCol As SposPositionsCollection, auftrag As DsAuftrag.AuftragsKopfRow, anlagenID As Guid?, schliessung As DsAuftrag.SchliessungenRow, dateTimeCulture As CultureInfo)
        Dim keyOnlySummary As Integer = 0
        For i As Integer = 0 To keyCol.Lines.Count - 1
            Dim l As GenericFileLine = keyCol.Lines(i)
            Dim anz As Integer
            If Not Integer.TryParse(l(12), anz) Then
                ThrowUnknownFieldException(l, 12)
            End If

            Dim strSchliessungKennzeichen As String = l(19)
            Me.AddElectronicKey(schliessung, l)
            If strSchliessungKennzeichen Is Nothing Then
                keyOnlySummary = keyOnlySummary + anz
            End If
        Next
        Dim firstLine As GenericFileLine = keyCol.Lines(0)
        ' Changes the first line's fields in place, so AddNewKeyOnlyPosition reads the summed
        ' count from field 12.
        firstLine.Fields(12) = keyOnlySummary.ToString
        Me.AddNewKeyOnlyPosition(firstLine, True, auftrag, anlagenID, schliessung, dateTimeCulture, 0)
    End Sub

    ''' <summary>
    ''' Creates one position from a key line. Field 14 selects the order mark: "0" gives B, "23"
    ''' gives P, and "30" gives P when a closure is known and K otherwise. Group keys add their
    ''' count to the closure's SLA, and the position takes the new total. Other keys become
    ''' PositionenArt.Lieferposition rows at the given number.
    ''' </summary>
    Private Sub AddNewKeyOnlyPosition(keyLine As GenericFileLine, isGroupKey As Boolean, auftrag As DsAuftrag.AuftragsKopfRow, anlagenID As Guid?, schliessung As DsAuftrag.SchliessungenRow,
                                      dateTimeCulture As CultureInfo, posNr As Integer)
        Dim keySoBez As String = SqlHelper.GetStringForColumnCapacity(keyLine(2), Me.Order.Positionen.SobezSColumn)
        Dim keySeiteZeile As String = SqlHelper.GetStringForColumnCapacity(keyLine(4), Me.Order.Positionen.SeiteZeileColumn)
        Dim keyBez1 As String = SqlHelper.GetStringForColumnCapacity(keyLine(8), Me.Order.Positionen.Bezeichnung1Column)
        Dim keyBez2 As String = SqlHelper.GetStringForColumnCapacity(keyLine(9), Me.Order.Positionen.Bezeichnung2Column)
        Dim auftrNrDateString As String = keyLine(11)
        Dim auftrNr As Integer? = Nothing
        Dim auftrDate As Date? = Nothing
        Dim keyAnzahl As String = keyLine(12)
        Dim anzSchl As Integer
        Dim posKennzeichen As String = keyLine(14)
        Dim strSchliessungKennzeichen As String = Nothing
        ' A non-empty field 19 means the key is ordered as electronics: no position row is
        ' created, and only the AddElectronicKey path at the end can add one.
        Dim bestElektronik As Boolean = Not String.IsNullOrEmpty(keyLine(19))

        If Not Me.TryParseAuftragsNummerAndDate(auftrNrDateString, auftrNr, auftrDate, dateTimeCulture) Then
            ThrowUnknownFieldException(keyLine, 11)
        End If

        If Not Integer.TryParse(keyAnzahl, anzSchl) Then
            ThrowUnknownFieldException(keyLine, 12)
        End If

        Select Case posKennzeichen
            Case "0"
                strSchliessungKennzeichen = "B"
            Case "30"
                strSchliessungKennzeichen = "K"
                If Not schliessung Is Nothing Then
                    strSchliessungKennzeichen = "P"
                End If
            Case "23"
                strSchliessungKennzeichen = "P"
            Case Else
                ThrowUnknownFieldException(keyLine, 14)
        End Select

        Dim posArt As PositionenArt
        If isGroupKey Then
            If schliessung Is Nothing Then
                Throw New UserErrorException(Resources.Matrix_NoSPosSet & " " & keyLine.OriginalLine)
            Else
                ' For example, SLA 4 plus a group count of 5 gives 9, and the group position then
                ' gets AnzahlS 9.
                schliessung.SLA += anzSchl
                anzSchl = schliessung.SLA
            End If
            posArt = PositionenArt.Gruppenschluessel
        Else
            posArt = PositionenArt.Lieferposition
        End If

        If Not bestElektronik Then
            ' The position number is 0 for group keys and the sequential number assigned in
            ' ImportKeys for stand-alone keys.
            Dim posRow As DsAuftrag.PositionenRow = Me.Order.Positionen.AddNewPositionenRow(auftrag.ID, strSchliessungKennzeichen, posArt, posNr)
            If anlagenID.HasValue Then posRow.AnlagenKopfId = anlagenID.Value
            posRow.AnzahlS = anzSchl
            If Not keyBez1 Is Nothing Then posRow.Bezeichnung1 = keyBez1
            If Not keyBez2 Is Nothing Then posRow.Bezeichnung2 = keyBez2
            If auftrDate.HasValue Then posRow.PRIDARIXAuftragsDatum = auftrDate.Value
            If auftrNr.HasValue Then posRow.PRIDARIXAuftragsNr = auftrNr.Value
            If Not schliessung Is Nothing Then posRow.SchliessungenID = schliessung.ID
            If Not keySeiteZeile Is Nothing Then posRow.SeiteZeile = keySeiteZeile
            If Not keySoBez Is Nothing Then posRow.SobezS = keySoBez

            Dim art As ArticleParseResult = Nothing
            Dim article As String = keyLine(18)
            'Wenn Elektronik bestellt, wird die Schlüssel-Zeile wahrscheinlich von der KWD-Datei ignoriert.
            'Fehler in herstellerneutraler KWD-Datei: zu lange Artikelnummer
            If Not String.IsNullOrEmpty(article) AndAlso ArticleConfigurator.ParseArticleString(Me.Articles, article, art, False) Then
                Me.AddArticle(keyLine, art, posRow, schliessung, Nothing, True)
            End If
        End If
        ' Runs for every key line; AddElectronicKey itself skips lines that do not qualify or were
        ' already imported.
        Me.AddElectronicKey(schliessung, keyLine)
    End Sub

    ''' <summary>
    ''' Does nothing when art is Nothing. Otherwise it stores the article number on the position,
    ''' then stores each attribute as a unique Merkmal, except EBP. A "V" attribute containing E, B
    ''' or G needs a closure: with an electronic position it is stored as is (for cylinders the
    ''' electronic type is set first); without one it is stored as "L" via GetLength.
    ''' </summary>
    Private Sub AddArticle(line As GenericFileLine, art As ArticleParseResult, pos As DsAuftrag.PositionenRow, schliessung As DsAuftrag.SchliessungenRow, eSpos As String, isCylinder As Boolean)
        If Not art Is Nothing Then
            pos.ArtikelBU = 1
            pos.ArtikelIstAlias = False
            pos.ArtikelNr = SqlHelper.GetStringForColumnCapacity(art.Article, Me.Order.Positionen.ArtikelNrColumn)
            If Not art.Attributes Is Nothing Then
                For Each keyval As KeyValuePair(Of String, String) In art.Attributes
                    Dim key As String = SqlHelper.GetStringForColumnCapacity(keyval.Key, Me.Order.Merkmale.MerkmalColumn)
                    Dim value As String = SqlHelper.GetStringForColumnCapacity(keyval.Value, Me.Order.Merkmale.AuspraegungColumn)
                    If key <> "EBP" Then 'Ist bereits in der KWD-Datei bei der Service-Anlage
                        Dim x As DsAuftrag.MerkmaleRow
                        ' The right-hand operands of And and Or are evaluated even when the left
                        ' side already decides the result.
                        If (key = "V" And (value.Contains("E") Or value.Contains("B") Or value.Contains("G"))) Then
                            If schliessung Is Nothing Then
                                Throw New UserErrorException(Resources.Matrix_NoSPosSet & " " & line.OriginalLine)
                            Else
                                If Not String.IsNullOrEmpty(eSpos) Then

                                    If isCylinder Then
                                        Dim [type] As ECylinderType = ECylinderTypeConverter.ConvertFrom(value)
                                        Me.InfoManager.OrderManager.SetElektronicType(pos, [type], Nothing)
                                    End If

                                    x = pos.SetMerkmalUnique(key, value)
                                Else
                                    Dim parValue As String = GetLength(value)

                                    If String.IsNullOrEmpty(parValue) Then
                                        Throw New UserErrorException(Resources.Validation_ArticleStringWrongSyntax & " " & line.OriginalLine)
                                    End If

                                    x = pos.SetMerkmalUnique("L", parValue)
                                End If
                            End If
                        Else
                            x = pos.SetMerkmalUnique(key, value)
                        End If

                        ' A stored attribute value on a dynamic key that has an electronic closure
                        ' marks that closure's internal E3 attribute.
                        If Not IsNothing(x) AndAlso (Not x.IsAuspraegungNull) Then
                            If pos.IsDynamicKey AndAlso Not pos.IsESchliessungenIDNull Then
                                pos.ESchliessungenRow.SetInternalE3Merkmal(True)
                            End If
                        End If
                    End If

                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reuses the first valid group with this position number, or adds a group with an empty name
    ''' and sets its number. Repeated group numbers in one closure therefore share one group.
    ''' </summary>
    Private Shared Function FindEGroupByPosNr(schl As DsAuftrag.SchliessungenRow, posNr As Integer) As DsAuftrag.EGruppenRow
        Dim egr As DsAuftrag.EGruppenRow = schl.GetEGruppenRowsForColumns.FirstOrDefault(Function(g) g.IsValid AndAlso g.PositionNr = posNr)
        If egr Is Nothing Then
            egr = schl.AddElectronicGroup(String.Empty)
            egr.PositionNr = posNr
        End If

        Return egr
    End Function

    'Länge xx, Exakte Länge xx oder Bereich xx - xx
    Private Function GetLength(inputValue As String) As String
        If String.IsNullOrEmpty(inputValue) Then
            Return Nothing
        End If

        Dim arr As String() = inputValue.Split(New String() {"\", "/"}, StringSplitOptions.RemoveEmptyEntries)
        If arr.Length = 0 OrElse arr.Length > 2 Then
            Return Nothing
        End If

        Dim minLen As Long = -1
        Dim maxLen As Long? = Nothing
        Dim tmp As Long = -1

        If Not Long.TryParse(arr(0).Trim, minLen) Then
            Return Nothing
        End If

        If arr.Length > 1 Then
            If Not Long.TryParse(arr(1).Trim, tmp) Then
                Return Nothing
            End If
            maxLen = tmp
        End If

        If maxLen.HasValue Then
            Return minLen & "/" & maxLen.Value.ToString
        Else
            Return minLen.ToString
        End If
    End Function
#End Region

#Region "Export"
    ''' <summary>
    ''' Requires the order head's IsReadOnlySpl flag, otherwise it throws UnknownFormatException.
    ''' Only the first installation is exported, and its number goes on every A, C, D and K line.
    ''' Lines are written in the order O, L, A, C, D, K, F to a file that is overwritten.
    ''' </summary>
    Public Shared Sub ExportKWD(auftrag As DsAuftrag, exportFilename As String, forIkonizer As Boolean)
        If Not auftrag.AuftragsKopf(0).IsReadOnlySpl Then
            Throw New UnknownFormatException(Resources.Error_WrongOrderType)
        End If
        Dim lst As New List(Of String)()

        ' Changes the order itself: the real installation kind moves to EBP and the kind becomes
        ' "SVA", which MakeLSatz turns into "Service Anlage - " plus EBP. The dataset keeps these
        ' values after export.
        If auftrag.AnlagenKopf(0).IsSVA Then 'Service Anlage
            auftrag.AnlagenKopf(0).EBP = auftrag.AnlagenKopf(0).AnlagenArt
            auftrag.AnlagenKopf(0).AnlagenArt = "SVA"
            auftrag.AnlagenKopf(0).IsSVA = False
        End If

        'O-Satz
        lst.Add(MakeOSatz())
        'L-Satz
        lst.Add(MakeLSatz(auftrag))

        ''Schliessungs - Zeilen
        lst.AddRange(MakeASaetze(auftrag))
        lst.AddRange(MakeCSaetze(auftrag))

        lst.AddRange(MakeDSaetze(auftrag, forIkonizer))
        lst.AddRange(MakeKSaetze(auftrag, forIkonizer))

        lst.AddRange(MakeFSaetze(auftrag))

        ' Code page 1252, while Import reads ISO-8859-1.
        Dim enc As Encoding = Encoding.GetEncoding(1252)
        Dim sw As New StreamWriter(exportFilename, False, enc)

        ' Finally closes the writer whether writing succeeds or throws; the exception is passed on
        ' unchanged.
        Try
            For Each ln As String In lst
                sw.WriteLine(ln)
            Next
        Catch ex As Exception
            Throw
        Finally
            sw.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Import accepts these texts and further variants, but export writes only these, so a file
    ''' round-trips to one of the two texts for each field.
    ''' </summary>
    Private Const MitSika As String = "mit Sicherungskarte"
    Private Const OhneSika As String = "ohne Zertifikat"
    Private Const MitElektronik As String = "+CLIQ-ja"
    Private Const OhneElektronik As String = "+CLIQ-nein"

    ''' <summary>
    ''' Fixed header record with the current date as yyyyMMdd; apart from the date it is the same on
    ''' every export.
    ''' </summary>
    Private Shared Function MakeOSatz() As String
        Return "O" & ";" & "KWD" & ";" & "1" & ";" & "2" & ";" & DateTime.Now.ToString("yyyyMMdd") & ";" & "pridarix-Matrix" & ";" & "1" & ";" &
               "1" & ";" & "1" & ";" & "1" & ";" & "701" & ";" & "103" & ";" & "601" & ";" & "512" & ";" & "403" & ";" & ";" & ";"
    End Function
    ''' <summary>
    ''' Builds the L record in the field order that ImportAnlagenKopf checks: system, number, kind
    ''' name, profile name, card text, date (today when unset), Sobez codes ("(00)" when unset), the
    ''' fixed values of fields 9 to 13, and the electronics text from HasElectronicLayer.
    ''' </summary>
    Private Shared Function MakeLSatz(auftrag As DsAuftrag) As String
        Dim l As String = "L" & ";" & "PRIDARIX"
        Dim strAnlage As String = ""
        If Not auftrag.AnlagenKopf(0).IsAnlagenSystemNull Then strAnlage = auftrag.AnlagenKopf(0).AnlagenSystem
        l += ";" & strAnlage
        l += ";" & auftrag.AnlagenKopf(0).AnlagenNr

        Dim strAnlageArt As String = ""
        If Not auftrag.AnlagenKopf(0).IsAnlagenArtNull Then strAnlageArt = InfoManager.ArticleManager.FindName(auftrag.AnlagenKopf(0).AnlagenArt, ArticleTables.ANLAGENART)
        If auftrag.AnlagenKopf(0).AnlagenArt = "SVA" Then
            strAnlageArt = "Service Anlage - " & auftrag.AnlagenKopf(0).EBP
        End If
        l += ";" & strAnlageArt
        l += ";" & InfoManager.ArticleManager.FindName(auftrag.AnlagenKopf(0).ProfilAusfuehrung, ArticleTables.ProfilAusfuehrungen)

        Dim strAnlageSika As String = MitSika
        If Not auftrag.AnlagenKopf(0).AnlageMitKarte Then
            strAnlageSika = OhneSika
        End If
        l += ";" & strAnlageSika

        Dim strAnlageDatum As String = Date.Now.ToString("dd.MM.yyyy")
        If Not auftrag.AnlagenKopf(0).IsAnlagenDatumNull Then
            strAnlageDatum = auftrag.AnlagenKopf(0).AnlagenDatum.ToString("dd.MM.yyyy")
        End If
        l += ";" & strAnlageDatum

        Dim sobezZ As String = "(00)"
        Dim sobezS As String = "(00)"
        If Not auftrag.AnlagenKopf(0).IsSobezKennzahlZNull Then
            sobezZ = String.Format("({0})", auftrag.AnlagenKopf(0).SobezKennzahlZ)
        End If
        If Not auftrag.AnlagenKopf(0).IsSobezKennzahlSNull Then
            sobezS = String.Format("({0})", auftrag.AnlagenKopf(0).SobezKennzahlS)
        End If
        l += ";" & "SobezKz Zylinder: " & sobezZ & " SobezKz Schluessel: " & sobezS

        l += ";" + "0"
        l += ";" + "0"
        l += ";" + "1"
        l += ";" + "1"
        l += ";" + "1"

        Dim strElektronik As String = MitElektronik
        If Not auftrag.Anlage.HasElectronicLayer Then strElektronik = OhneElektronik
        l += ";" & strElektronik

        Return l
    End Function

    ''' <summary>
    ''' Valid closures not flagged "A", sorted by SPos.
    ''' </summary>
    Private Shared Function MakeCSaetze(auftrag As DsAuftrag) As IEnumerable(Of String)
        Return auftrag.Schliessungen.Where(Function(s) s.IsValid AndAlso (s.SposKennzeichen <> "A")).OrderBy(Function(s) s.SPos).Select(Function(schl) MakeCSatz(schl, auftrag.AnlagenKopf(0).AnlagenNr)).ToList()
    End Function
    ''' <summary>
    ''' Valid functions, sorted by the SPos of their X closure and then of their Y closure.
    ''' </summary>
    Private Shared Function MakeFSaetze(auftrag As DsAuftrag) As IEnumerable(Of String)
        Return auftrag.Funktionen.Where(Function(f) f.IsValid()).OrderBy(Function(f) f.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.SPos).ThenBy(Function(f) f.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.SPos).Select(Function(fkt) MakeFSatz(fkt)).ToList
    End Function

    ''' <summary>
    ''' Valid closures flagged "A", sorted by SPos.
    ''' </summary>
    Private Shared Function MakeASaetze(auftrag As DsAuftrag) As IEnumerable(Of String)
        Return auftrag.Schliessungen.Where(Function(s) s.IsValid AndAlso s.SposKennzeichen = "A").OrderBy(Function(s) s.SPos).Select(Function(schl) MakeASatz(schl, auftrag.AnlagenKopf(0).AnlagenNr)).ToList
    End Function
    ''' <summary>
    ''' Field 8 carries the installation number. After the trailing separator is removed, the line
    ''' has the 9 fields that ImportTopSchliessungen expects.
    ''' </summary>
    Private Shared Function MakeASatz(schl As DsAuftrag.SchliessungenRow, anlNr As String) As String
        Dim l As String = "A" & ";" + schl.FullSPos
        Dim strBez As String = ""
        If Not schl.IsBezeichnungNull Then strBez = schl.Bezeichnung
        l += ";" + strBez
        Dim strSchliessungNr As String = ""
        If Not schl.IsSchliessungsNrNull Then strSchliessungNr = schl.SchliessungsNr
        l += ";" + strSchliessungNr + ";"
        Dim schlArt As String = ""
        If Not schl.IsSchliessungsArtIDNull Then schlArt = schl.SchliessungsArtID
        l += ";" + schlArt + ";" + ";" + ";" & anlNr & ";"

        Return l
    End Function
    ''' <summary>
    ''' The installation number lands in field 9, which ImportSchliessungen reads. Field 8 is "0"
    ''' for type O and "1" otherwise.
    ''' </summary>
    Private Shared Function MakeCSatz(schl As DsAuftrag.SchliessungenRow, anlNr As String) As String
        Dim l As String = "C" & ";" + schl.FullSPos
        Dim strBez As String = ""
        If Not schl.IsBezeichnungNull Then strBez = schl.Bezeichnung
        l += ";" + strBez
        Dim strSchliessungNr As String = ""
        If Not schl.IsSchliessungsNrNull Then strSchliessungNr = schl.SchliessungsNr
        l += ";" + strSchliessungNr
        Dim strSobez As String = ""
        If Not schl.IsSobezNull Then strSobez = schl.Sobez
        l += ";" + strSobez
        Dim schlArt As String = ""
        If Not schl.IsSchliessungsArtIDNull Then schlArt = schl.SchliessungsArtID
        l += ";" + schlArt + ";" & ";"
        Dim stranlagenSchliessung As String = "1"
        If schlArt = "O" Then stranlagenSchliessung = "0"
        l += ";" + stranlagenSchliessung & ";" & anlNr & ";"

        Return l
    End Function

    Private Shared Function MakeFSatz(fkt As DsAuftrag.FunktionenRow) As String
        Dim l As String = "F" & ";"
        l += fkt.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.FullSPos & ";"
        l += fkt.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.FullSPos & ";"

        Return l
    End Function

    ''' <summary>
    ''' Drops the first character, then zero-pads the part before "/" to 5 digits and the part after
    ''' it to 2; "Z12/3" becomes "00012/03". The input needs at least one "/".
    ''' </summary>
    Private Shared Function GetSeiteZeileForIkonizer(newSeiteZeile As String) As String
        Dim seiteZeileSplit As String() = newSeiteZeile.Substring(1).Split(New Char() {"/"c})
        Dim spos As String = seiteZeileSplit(0).PadLeft(5, "0"c)
        Dim zeile As String = seiteZeileSplit(1).PadLeft(2, "0"c)
        Return String.Format("{0}/{1}", spos, zeile)
    End Function

    ''' <summary>
    ''' All valid delivery positions; in Ikonizer mode, only those whose side/line starts with "Z".
    ''' </summary>
    Private Shared Function MakeDSaetze(auftrag As DsAuftrag, forIkonizer As Boolean) As IEnumerable(Of String)
        Dim retval As IEnumerable(Of String)
        If forIkonizer Then
            retval = auftrag.Positionen.Where(Function(p) p.IsValid AndAlso p.PositionenArt = PositionenArt.Lieferposition AndAlso Not p.IsSeiteZeileNull AndAlso p.SeiteZeile.StartsWith("Z")).Select(Function(pos) MakeDSatzLp(pos, auftrag.AnlagenKopf(0).AnlagenNr, forIkonizer)).ToList
        Else
            retval = auftrag.Positionen.Where(Function(p) p.IsValid AndAlso p.PositionenArt = PositionenArt.Lieferposition).Select(Function(pos) MakeDSatzLp(pos, auftrag.AnlagenKopf(0).AnlagenNr, forIkonizer)).ToList
        End If
        Return retval
    End Function
    ''' <summary>
    ''' Valid positions of any kind with keys; in Ikonizer mode, also positions whose side/line
    ''' starts with "S", sorted by position number.
    ''' </summary>
    Private Shared Function MakeKSaetze(auftrag As DsAuftrag, forIkonizer As Boolean) As IEnumerable(Of String)
        Dim retval As IEnumerable(Of String)
        If forIkonizer Then
            retval = auftrag.Positionen.Where(Function(p) p.IsValid AndAlso (p.AnzahlS > 0 OrElse (Not p.IsSeiteZeileNull AndAlso p.SeiteZeile.StartsWith("S")))).OrderBy(Function(p) p.AuftragsPositionNr).Select(
               Function(pos) MakeKSatzLp(pos, auftrag.AnlagenKopf(0).AnlagenNr, forIkonizer)).ToList
        Else
            retval = auftrag.Positionen.Where(Function(p) p.IsValid AndAlso p.AnzahlS > 0).Select(Function(pos) MakeKSatzLp(pos, auftrag.AnlagenKopf(0).AnlagenNr, forIkonizer)).ToList
        End If
        Return retval
    End Function
    ''' <summary>
    ''' Emits the 22 fields that ImportCylinder reads: designations 1 and 2, side/line in field 5
    ''' ("n/21" when unset), article in 6, SobezZ in 10, number/date in 11, AnzahlZ in 12, mark code
    ''' in 15, installation in 16, SPos in 17, electronic Sobez in 19, position number in 20 and
    ''' ESPos in 21.
    ''' </summary>
    Private Shared Function MakeDSatzLp(pos As DsAuftrag.PositionenRow, anlNr As String, forIkonizer As Boolean) As String
        Dim l As String = "D"
        Dim strD As String = ""
        If Not pos.IsBezeichnung1Null Then strD = pos.Bezeichnung1
        l += ";" & strD
        strD = ""
        If Not pos.IsBezeichnung2Null Then strD = pos.Bezeichnung2
        l += ";" & strD & ";" & ";"
        'Auftragspositionsreihenfolge = Position in der Datei
        strD = pos.AuftragsPositionNr.ToString & "/21"
        If Not pos.IsSeiteZeileNull AndAlso pos.SeiteZeile <> "" Then
            If forIkonizer Then
                strD = GetSeiteZeileForIkonizer(pos.SeiteZeile)
            Else
                strD = pos.SeiteZeile
            End If
        End If
        l += ";" & strD & ";" + pos.ArtikelString + ";" & ";" + ";"
        strD = ""
        If Not pos.IsSobezZNull Then strD = pos.SobezZ
        l += ";" + strD
        strD = "0"
        ' The order number is zero-padded to 10 digits; "0" is written when none is set.
        If Not pos.IsPRIDARIXAuftragsNrNull Then strD = pos.PRIDARIXAuftragsNr.ToString.PadLeft(10, "0"c)
        l += ";" + strD
        strD = "01.01.1900"
        If Not pos.IsPRIDARIXAuftragsDatumNull Then strD = pos.PRIDARIXAuftragsDatum.ToString("dd.MM.yyyy")
        l += "/" & strD & ";" & pos.AnzahlZ.ToString & ";" & "0" & ";"
        If Not pos.IsAuftragskennzeichenIDNull AndAlso pos.AuftragskennzeichenID = "B" Then
            strD = "0"
        ElseIf Not pos.IsAuftragskennzeichenIDNull AndAlso pos.AuftragskennzeichenID = "P" Then
            strD = "8"
        ElseIf Not pos.IsAuftragskennzeichenIDNull AndAlso pos.AuftragskennzeichenID = "K" Then
            strD = "30"
        Else
            ' Without a mark, a position with no closure exports as 30; one with a closure exports
            ' as 8 when it has no cylinders and no keys, and as 0 otherwise.
            If pos.IsSchliessungenIDNull Then
                strD = "30"
            Else
                If (pos.AnzahlZ + pos.AnzahlS) = 0 Then
                    strD = "8"
                Else
                    strD = "0"
                End If
            End If
        End If
        l += ";" & strD & ";" & anlNr
        strD = "0"
        If Not pos.IsSchliessungenIDNull Then strD = pos.SchliessungenRow.FullSPos
        l += ";" + strD + ";"
        strD = ""
        If Not pos.IsESchliessungenIDNull AndAlso Not pos.ESchliessungenRow.IsSobezNull Then strD = pos.ESchliessungenRow.Sobez
        l += ";" + strD & ";" + pos.AuftragsPositionNr.ToString
        strD = ""
        If Not pos.IsESchliessungenIDNull Then strD = pos.ESchliessungenRow.ESPos.ToString
        l += ";" + strD + ";"

        Return l
    End Function
    ''' <summary>
    ''' Emits the 22 fields that ImportKeys reads: group-key designation in 1, SobezS in 2,
    ''' side/line in 4, designations in 8 and 9, number/date in 11, AnzahlS in 12, "0" in 14
    ''' (imported as mark B), the delivery flag in 15, installation in 16, SPos in 17, article in
    ''' 18, electronic Sobez in 19, position number in 20 and the electronic position in 21.
    ''' </summary>
    Private Shared Function MakeKSatzLp(pos As DsAuftrag.PositionenRow, anlNr As String, forIkonizer As Boolean) As String
        Dim l As String = "K"
        Dim strK As String = ""
        If pos.PositionenArt = PositionenArt.Gruppenschluessel Then strK = pos.SchliessungenRow.Bezeichnung
        l += ";" + strK

        strK = ""
        If Not pos.IsSobezSNull Then strK = pos.SobezS
        l += ";" & strK & ";"

        'Auftragspositionsreihenfolge = Position in der Datei
        strK = pos.AuftragsPositionNr.ToString & "/21"

        If Not pos.IsSeiteZeileNull AndAlso pos.SeiteZeile <> "" Then
            If forIkonizer Then
                strK = GetSeiteZeileForIkonizer(pos.SeiteZeile)
            Else
                strK = pos.SeiteZeile
            End If
        End If
        l += ";" + strK + ";" + "00" + ";" & ";"
        strK = ""
        If Not pos.IsBezeichnung1Null Then strK = pos.Bezeichnung1
        l += ";" & strK
        strK = ""
        If Not pos.IsBezeichnung2Null Then strK = pos.Bezeichnung2
        l += ";" + strK + ";"
        strK = "0"
        If Not pos.IsPRIDARIXAuftragsNrNull Then strK = pos.PRIDARIXAuftragsNr.ToString.PadLeft(10, "0"c)
        l += ";" + strK
        strK = "01.01.1900"
        If Not pos.IsPRIDARIXAuftragsDatumNull Then strK = pos.PRIDARIXAuftragsDatum.ToString("dd.MM.yyyy")
        l += "/" & strK & ";" + pos.AnzahlS.ToString + ";" & "0" & ";" & "0"
        strK = "0"
        ' "1" for delivery positions makes ImportKeys attach the key to the cylinder position with
        ' the same number and side/line.
        If pos.PositionenArt = PositionenArt.Lieferposition Then strK = "1"
        l += ";" + strK + ";" & anlNr
        strK = "0"
        If Not pos.IsSchliessungenIDNull Then strK = pos.SchliessungenRow.FullSPos
        l += ";" + strK
        strK = ""
        ' The article goes out only for positions without cylinders, so keys attached to a
        ' cylinder do not repeat the cylinder's article.
        If pos.AnzahlZ = 0 Then
            strK = pos.ArtikelString
        End If
        l += ";" + strK
        strK = ""
        If Not pos.IsESchliessungenIDNull AndAlso Not pos.ESchliessungenRow.IsSobezNull Then strK = pos.ESchliessungenRow.Sobez
        l += ";" + strK + ";" & pos.AuftragsPositionNr.ToString
        strK = ""
        If Not pos.IsESchliessungenIDNull Then
            ' "group.position" when the electronic closure has a group position, which is the form
            ' AddElectronicKey splits on import.
            If Not pos.ESchliessungenRow.IsEGruppenPosNull Then
                strK = pos.ESchliessungenRow.EGruppenPos.ToString + "." + pos.ESchliessungenRow.ESPos.ToString
            Else
                strK = pos.ESchliessungenRow.ESPos.ToString
            End If
        End If
        l += ";" + strK + ";"

        Return l
    End Function
#End Region

End Class
