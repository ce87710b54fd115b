' Converts between spreadsheet notation and zero-based indexes: column letters, one-based row
' numbers and cell names such as "B12". It also offers a split-and-trim helper. When parsing
' fails, the result is -1 rather than an exception.
Imports PRIDARIX.CyriVik.Common.Exceptions

Namespace  ExcelImport
Public Class ImportHelper

    ''' <summary>
    ''' Reads the letters as base 26 with A=1, then subtracts 1 for a zero-based index. Example: "A"
    ''' gives 0 and "AA" gives 1*26 + 1 - 1 = 26. An empty string, or a character other than A-Z,
    ''' gives -1. Nothing makes GetBytes throw, and the catch also returns -1.
    ''' </summary>
    Public Shared Function GetColumnIndex(columnName As String) As Integer
        Dim retVal As Integer = -1
        Try
            Dim ascii = System.Text.Encoding.ASCII.GetBytes(columnName)
            Dim exponent As Integer = 1
            For digit As Integer = ascii.Length - 1 To 0 Step -1
                Dim letter As Integer = ascii(digit) - 64
                If letter < 1 OrElse letter > 26 Then Return -1
                retVal += letter * exponent
                exponent *= 26
            Next
        Catch
            'Do nothing, gib einfach einen Fehlerwert zurück und prüfe im Aufrufer den Ergebniswert
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Takes the number of whole 26-blocks as a leading letter, then turns the remainder into the
    ''' last letter. Example: 51 gives 1, so "A", and remainder 25, so "Z", for "AZ". 26 gives "AA",
    ''' and 0 gives "A".
    ''' </summary>
    Public Shared Function GetColumnName(columnIdx As Integer) As String
        Dim charList As New List(Of Byte)

        Do While (columnIdx + 1) > 26
            Dim colIdx As Byte = Math.Floor(columnIdx / 26)
            charList.Add(CByte(colIdx + 64))
            columnIdx = columnIdx - (26 * colIdx)
        Loop
        charList.Add(CByte(columnIdx + 1 + 64))
        Return System.Text.Encoding.ASCII.GetString(charList.ToArray)
    End Function

    ''' <summary>
    ''' Turns a one-based row text into a zero-based index: "12" gives 11. Text that is not an
    ''' integer gives -1.
    ''' </summary>
    Public Shared Function GetRowIndex(rowName As String) As Integer
        Dim rowIdx As Integer
        If Not Integer.TryParse(rowName, rowIdx) Then Return -1
        Return rowIdx - 1
    End Function

    Public Shared Function GetRowName(rowIdx As Integer) As String
        Return (rowIdx + 1).ToString()
    End Function

    ''' <summary>
    ''' Upper-cases the name, counts its leading letters, reads them as the column and reads the
    ''' rest as the row. Example: "b12" gives column 1 and row 11. With no letters the column is -1.
    ''' With no numeric rest the row is -1. A Nothing name throws inside the Try and leaves both
    ''' values at -1.
    ''' </summary>
    Public Shared Sub SplitCellName(cellName As String, ByRef columnIdx As Integer, ByRef rowIdx As Integer)
        columnIdx = -1
        rowIdx = -1
        Try
            Dim ascii = System.Text.Encoding.ASCII.GetBytes(cellName.ToUpper)
            Dim lastUsedLetter As Integer = 0
            For digit As Integer = 0 To ascii.Length - 1
                ' The first character outside A-Z ends the column part.
                If ascii(digit) < 65 OrElse ascii(digit) > 90 Then Exit For
                lastUsedLetter += 1
            Next
            columnIdx = GetColumnIndex(cellName.ToUpper.Substring(0, lastUsedLetter))
            rowIdx = GetRowIndex(cellName.Substring(lastUsedLetter))
        Catch
            'Do nothing, belasse Werte auf -1
        End Try
    End Sub

    ''' <summary>
    ''' Reverses SplitCellName: (0, 0) gives "A1", and (1, 11) gives "B12".
    ''' </summary>
    Public Shared Function GetCellName(columnIdx As Integer, rowIdx As Integer) As String
        Return GetColumnName(columnIdx) & GetRowName(rowIdx)
    End Function

    Public Shared Function SplitAndTrim(input As String) As String()
        Return SplitAndTrim(input, ",")
    End Function

    ''' <summary>
    ''' StringSplitOptions.None keeps empty items, so "a, ,b" gives "a", "" and "b".
    ''' </summary>
    Public Shared Function SplitAndTrim(input As String, ParamArray separators() As String) As String()
        Dim items = input.Split(separators, StringSplitOptions.None)
        For ii As Integer = 0 To items.Length - 1
            items(ii) = items(ii).Trim
        Next
        Return items
    End Function
End Class
End Namespace
