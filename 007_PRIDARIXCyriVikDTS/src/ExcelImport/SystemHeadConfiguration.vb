' Holds the system-header cell mappings in the same way: four named CellMapping properties over
' one dictionary keyed by SystemHeadCellNames. They are read into a SystemHeadContent, which gives
' empty strings for unmapped fields. SingleCellAddressMapping reads one cell and splits the postal
' address in it into name, optional company, street, postcode and town. Which fields it fills
' depends on how many lines or comma parts the text has.
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace  ExcelImport
<Serializable()> _
Public Class SystemHeadConfiguration
    ''' <summary>
    ''' Getters return Nothing for keys that were never set, and GetExcelValues reads only the
    ''' assigned entries.
    ''' </summary>
    Private Property AllCells As New Dictionary(Of SystemHeadCellNames, CellMapping)

    Public Property AnlagenArt As CellMapping
        Get
            If AllCells.ContainsKey(SystemHeadCellNames.AnlagenArt) Then
                Return AllCells.Item(SystemHeadCellNames.AnlagenArt)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As CellMapping)
            AllCells.Item(SystemHeadCellNames.AnlagenArt) = value
        End Set
    End Property

    Public Property ProfilAusfuehrung As CellMapping
        Get
            If AllCells.ContainsKey(SystemHeadCellNames.ProfilAusfuehrung) Then
                Return AllCells.Item(SystemHeadCellNames.ProfilAusfuehrung)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As CellMapping)
            AllCells.Item(SystemHeadCellNames.ProfilAusfuehrung) = value
        End Set
    End Property

    Public Property System As CellMapping
        Get
            If AllCells.ContainsKey(SystemHeadCellNames.System) Then
                Return AllCells.Item(SystemHeadCellNames.System)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As CellMapping)
            AllCells.Item(SystemHeadCellNames.System) = value
        End Set
    End Property

    Public Property AnlagenNr As CellMapping
        Get
            If AllCells.ContainsKey(SystemHeadCellNames.AnlagenNr) Then
                Return AllCells.Item(SystemHeadCellNames.AnlagenNr)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As CellMapping)
            AllCells.Item(SystemHeadCellNames.AnlagenNr) = value
        End Set
    End Property

    ''' <summary>
    ''' Produces one entry per assigned mapping, with its value taken from that mapping's
    ''' GetExcelValue.
    ''' </summary>
    Friend Function GetExcelValues(worksheet As Object) As SystemHeadContent
        Dim content As New SystemHeadContent()
        For Each cellKeyValue In AllCells
            content.Add(cellKeyValue.Key, cellKeyValue.Value.GetExcelValue(worksheet))
        Next
        Return content
    End Function
End Class

Public Class SystemHeadContent
    Inherits Dictionary(Of SystemHeadCellNames, String)

    Default Public Overloads Property Item(key As SystemHeadCellNames) As String
        Get
            If Not ContainsKey(key) Then Return String.Empty
            Return MyBase.Item(key)
        End Get
        Set(value As String)
            MyBase.Item(key) = value
        End Set
    End Property

End Class

<Serializable()> _
Public Class SingleCellAddressMapping
    Inherits CellMapping

    Public Sub New()

    End Sub

    ''' <summary>
    ''' An empty cell, an unrecognised number of lines or a malformed postcode line returns an empty
    ''' AddressContent, whose reads all give empty strings.
    ''' </summary>
    Friend Function GetAddressData(worksheet As Object) As AddressContent
        Dim retVal As New AddressContent()
        Dim value = MyBase.GetExcelValue(worksheet)

        If String.IsNullOrEmpty(value) Then Return retVal

        ' CR, LF and comma all separate lines, and RemoveEmptyEntries drops the gap inside CRLF.
        ' Lines are not trimmed, so in "Name, Weg 1, 12345 Stadt" the last line splits into "",
        ' "12345" and "Stadt" and fails the two-part check.
        Dim addressRows = value.Split(New String() {vbCr, vbLf, ","}, StringSplitOptions.RemoveEmptyEntries)
        If addressRows.Length = 1 Then 'Alles in einer Zeile --> Es kann nur auf Leerzeichen aufgespalten werden
            ' With a single line, the last three space-separated words are street, postcode and
            ' town, and everything before them is the name. Example: "A B Weg 12345 Stadt" gives
            ' name "A B" and street "Weg". A street with a house number, as in "A Weg 5 12345
            ' Stadt", gives name "A Weg" and street "5".
            Dim addressItems = value.Split(New Char() {" "c})
            If addressItems.Length < 4 Then Return retVal
            retVal.Item(AddressCellNames.Nachname) = String.Join(" ", addressItems, 0, addressItems.Length - 3)
            retVal.Item(AddressCellNames.Strasse) = addressItems(addressItems.Length - 3)
            retVal.Item(AddressCellNames.Plz) = addressItems(addressItems.Length - 2)
            retVal.Item(AddressCellNames.Ort) = addressItems(addressItems.Length - 1)
            Return retVal
        ElseIf addressRows.Length = 3 Then 'Nur eine Namenszeile
            ' With three lines: name, street, then "postcode town", which must be exactly two
            ' words, so "12345 Bad Stadt" is rejected.
            Dim plzMitOrt = addressRows(2).Split(New Char() {" "c})
            If plzMitOrt.Length <> 2 Then Return retVal
            retVal.Item(AddressCellNames.Nachname) = addressRows(0)
            retVal.Item(AddressCellNames.Strasse) = addressRows(1)
            retVal.Item(AddressCellNames.Plz) = plzMitOrt(0)
            retVal.Item(AddressCellNames.Ort) = plzMitOrt(1)
            Return retVal
        ElseIf addressRows.Length = 4 Then 'Firmenname zusätzlich vorhanden 
            ' Four lines add the company name on the second line. Two lines, or five and more,
            ' fall through to the empty result.
            Dim plzMitOrt = addressRows(3).Split(New Char() {" "c})
            If plzMitOrt.Length <> 2 Then Return retVal
            retVal.Item(AddressCellNames.Nachname) = addressRows(0)
            retVal.Item(AddressCellNames.FirmenName) = addressRows(1)
            retVal.Item(AddressCellNames.Strasse) = addressRows(2)
            retVal.Item(AddressCellNames.Plz) = plzMitOrt(0)
            retVal.Item(AddressCellNames.Ort) = plzMitOrt(1)
            Return retVal
        End If
        Return retVal
    End Function
End Class

Public Class AddressContent
    Inherits Dictionary(Of AddressCellNames, String)

    ''' <summary>
    ''' Unfilled address fields read as an empty string.
    ''' </summary>
    Default Public Overloads Property Item(key As AddressCellNames) As String
        Get
            If Not ContainsKey(key) Then Return String.Empty
            Return MyBase.Item(key)
        End Get
        Set(value As String)
            MyBase.Item(key) = value
        End Set
    End Property
     
End Class
End Namespace
