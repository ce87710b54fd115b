' Wraps one template file read into a DataSet whose first table's first row holds named settings,
' one per column. The string constants are those column names, which are read and written through
' the default property; the three Wert functions read fixed ones. The shared helpers turn
' Excel-style column letters, row numbers, cell names and sheet numbers into zero-based indices.
' GetExcelColumn turns a one-based column number back into letters.
Imports System.IO

Namespace Klassen
    Public Class ExcelvorlagenInfo

#Region "Konstanten"
        ''' <summary>
        ''' Most of these values also appear as column names in the LPos, GS and Kopf tables of
        ''' dsExcelImport.
        ''' </summary>
        Public Const SpalteErsteZeileName As String = "ErsteZeile"
        Public Const SpalteLBName As String = "LB"
        Public Const SpalteLAName As String = "LA"
        Public Const SpalteOFName As String = "OF"
        Public Const SpalteSPosName As String = "SPos"
        Public Const SpalteSchlNrName As String = "SchliessungsNummer"
        Public Const SpalteSobezZName As String = "SobezZ"
        Public Const SpalteArtikelName As String = "Artikel"
        Public Const SpalteSobezSName As String = "SobezS"
        Public Const SpalteAnzSName As String = "AnzS"
        Public Const SpalteBez2Name As String = "Bez2"
        Public Const SpalteAnzZName As String = "AnzZ"
        Public Const SpalteBez1Name As String = "Bez1"
        Public Const SpaltePosName As String = "Pos"
        Public Const SpalteBez1DSweg As String = "Bez1weg"
        Public Const SpalteBez2DSweg As String = "Bez2weg"
        Public Const SpalteSPosPridarix As String = "SPosPridarix"

        Public Const ZeileErsteSpalteName As String = "ErsteSpalte"

        Public Const ZeileSArtikelName As String = "SArtikel"
        Public Const ZeileSBezName As String = "SBez"
        Public Const ZeileSSPosName As String = "SSPos"
        Public Const ZeileSchlNr As String = "SchlNr"
        Public Const ZeileSobezName As String = "Sobez"
        Public Const ZeileAnzName As String = "Anz"

        Public Const KopfHinweisName As String = "Hinweis"
        Public Const KopfHBNName As String = "HBN"
        Public Const KopfAngebotName As String = "AngebotsNummer"
        Public Const KopfALAName As String = "ALA"
        Public Const KopfSVAName As String = "SVA"
        Public Const KopfFuerKundeName As String = "FuerKunde"
        Public Const KopfKommissionName As String = "Kommission"
        Public Const KopfAnlagenartName As String = "Anlagenart"
        Public Const KopfProfausfName As String = "Profausf"
        Public Const KopfSystemName As String = "System"
        Public Const KopfAnlNrName As String = "AnlNr"
        Public Const KopfSonderausfuehrungName As String = "Sonderausfuehrung"

        Public Const SonstTabellenBlattName As String = "Tabellenblatt"

#End Region

        ''' <summary>
        ''' Stays empty until a constructor reads a file. The accessors below index
        ''' Tables(0).Rows(0), so they need the file to have supplied at least one table and one
        ''' row.
        ''' </summary>
        Private _ds As New DataSet()
        Private _VorlagenName As String
        Public Property VorlagenName() As String
            Get
                Return _VorlagenName
            End Get
            Set(value As String)
                _VorlagenName = value
            End Set
        End Property


        ''' <summary>
        ''' VorlagenName receives the full path, not the name that was passed in. A missing file or
        ''' an exception from ReadXml is not reported to the caller.
        ''' </summary>
        Public Sub New(ByVal Vorlagenname As String)
            Dim fileInfo As FileInfo = IoHelper.FullExcelVorlagenFileName(Vorlagenname)

            If File.Exists(fileInfo.FullName) Then
                Try
                    Me.VorlagenName = fileInfo.FullName
                    _ds.ReadXml(fileInfo.FullName)
                Catch ex As Exception
                End Try

            End If
        End Sub

        ''' <summary>
        ''' Unlike the name overload, this one lets exceptions from ReadXml reach the caller.
        ''' </summary>
        Public Sub New(fileInfo As FileInfo)
            If File.Exists(fileInfo.FullName) Then
                VorlagenName = fileInfo.FullName
                _ds.ReadXml(fileInfo.FullName)

            End If
        End Sub


        Public Function SpalteErsteZeileWert() As String
            Return _ds.Tables(0).Rows(0)(SpalteErsteZeileName).ToString
        End Function
        Public Function SonstTabellenblattWert() As String
            Return _ds.Tables(0).Rows(0)(SonstTabellenBlattName).ToString
        End Function
        Public Function ZeileErsteSpalteWert() As String
            Return _ds.Tables(0).Rows(0)(ZeileErsteSpalteName).ToString
        End Function

        Public ReadOnly Property Dataset() As DataSet
            Get
                Return _ds
            End Get
        End Property

        ''' <summary>
        ''' Reading a column the template lacks returns "" instead of throwing. Writing such a
        ''' column first adds it as a string column, then sets row 0.
        ''' </summary>
        Default Public Property VorlagenWert(ByVal SpaltenZeiilenNamen As String) As String
            Get
                If Not _ds.Tables(0).Columns.Contains(SpaltenZeiilenNamen) Then
                    Return ""
                Else
                    Return _ds.Tables(0).Rows(0)(SpaltenZeiilenNamen).ToString
                End If
            End Get
            Set(ByVal value As String)
                If Not _ds.Tables(0).Columns.Contains(SpaltenZeiilenNamen) Then _ds.Tables(0).Columns.Add(SpaltenZeiilenNamen)
                _ds.Tables(0).Rows(0)(SpaltenZeiilenNamen) = value
            End Set
        End Property

        Public Shared Function GetColIndex(ByVal SpaltenNamen As String) As Integer
            Dim dval As Double = 0
            For i As Integer = 0 To SpaltenNamen.Length - 1
                ' Only the uppercase letters A to Z count. Any other character, including
                ' lowercase, gives -1.
                Dim ci As Char = CChar(SpaltenNamen.Substring(i, 1))
                If "ABCDEFGHIJKLMNOPQRSTUVWXYZ".IndexOf(ci) < 0 Then
                    'Buchstabe nicht gefunden
                    Return -1
                End If

                ' Base 26 with digits 1 to 26: "AB" gives 1*26 + 2 = 28.
                dval += (("ABCDEFGHIJKLMNOPQRSTUVWXYZ".IndexOf(ci) + 1) * Math.Pow(26, SpaltenNamen.Length - 1 - i))
            Next

            ' Shifts the result to zero-based, so "A" is 0 and "AB" is 27. An empty name yields
            ' -1.
            dval -= 1
            ' CInt throws on values beyond Integer range, and the Catch turns that into -1.
            Try
                Return CInt(dval)
            Catch ex As Exception
                Return -1
            End Try
        End Function


        ''' <summary>
        ''' Converts a one-based row number to zero-based: "5" gives 4, and anything not numeric
        ''' gives -1.
        ''' </summary>
        Public Shared Function GetRowIndex(ByVal Zeilenname As String) As Integer
            If IsNumeric(Zeilenname) Then
                Return CInt(Zeilenname) - 1
            Else
                Return -1
            End If
        End Function

        ''' <summary>
        ''' Expects a one-based column number. Example with 28: index becomes 27 and x = 1, the
        ''' recursive call for 1 gives "A", and al(27 Mod 26) adds "B", giving "AB". This reverses
        ''' GetColIndex plus one.
        ''' </summary>
        Public Shared Function GetExcelColumn(ByVal index As Integer) As String
            Static al() As Char = New Char() {"A"c, "B"c, "C"c, "D"c, "E"c, "F"c, "G"c, "H"c, "I"c, "J"c, "K"c, "L"c, "M"c, "N"c, "O"c, "P"c, "Q"c, "R"c, "S"c, _
             "T"c, "U"c, "V"c, "W"c, "X"c, "Y"c, "Z"c}

            index -= 1

            Dim x As Integer = index \ 26

            If x > 0 Then
                Return GetExcelColumn(x) + al(index Mod 26)
            Else
                Return al(index Mod 26)
            End If
        End Function

        ''' <summary>
        ''' Expects letters followed by digits. trenner ends one past the last non-digit, so "B12"
        ''' splits into "B" and "12", giving X = 1 and Y = 11.
        ''' </summary>
        Public Shared Function GetKoordiantesForCell(ByVal cellname As String) As Point
            Dim punkt As New Point(-1, -1)

            Dim trenner As Integer = -1

            For i As Integer = 0 To cellname.Length - 1
                If Not IsNumeric(cellname(i)) Then trenner = i + 1
            Next

            punkt.X = GetColIndex(cellname.Substring(0, trenner))
            punkt.Y = CInt(cellname.Substring(trenner)) - 1

            Return punkt

        End Function

        ''' <summary>
        ''' Converts a one-based sheet number to a zero-based index, or -1 if it is not numeric.
        ''' </summary>
        Public Shared Function GetTabIndex(ByVal TabellenIndexName As String) As Integer
            If IsNumeric(TabellenIndexName) Then
                Return CInt(TabellenIndexName) - 1
            Else
                Return -1
            End If
        End Function
    End Class
End Namespace
