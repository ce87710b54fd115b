' Extension helpers that render values as SQL literals, check Excel file extensions, fetch the
' typed DataRow behind a grid row, increment a trailing number, clip text, flatten line breaks and
' tabs, detect special characters and validate an object key number. They are independent except
' that the Replace helpers use the Contains helpers to return early, ContainsSpecialChars falls
' back to the shared character list, and CountForward relies on FindLastNumber rewriting its ByRef
' string.
Imports System.IO
Imports System.Windows.Forms

Public Module StringExtensionsclass

    ''' <summary>
    ''' Default character set checked by the one-argument ContainsSpecialChars.
    ''' </summary>
    Private ReadOnly ListOfProblematicCharacters As New List(Of Char) From {"%"c, "#"c, "°"c, "^"c, "~"c, "<"c, ">"c, ";"c}

    ''' <summary>
    ''' Selects on the exact runtime type, so unlisted types such as Double or Byte reach Case Else
    ''' and throw; Nothing, DBNull, Guid.Empty and DateTime.MinValue all become the keyword Null.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToSqlString(wert As Object) As String
        If wert Is Nothing Then
            Return "Null"
        End If
        Dim type As Type = wert.GetType

        Select Case type
            Case GetType(String)
                ' Embedded single quotes are doubled, so it's becomes 'it''s'.
                Return "'" & wert.ToString.Replace("'", "''") & "'"
            Case GetType(Int64)
                Return wert.ToString
            Case GetType(Int32)
                Return wert.ToString
            Case GetType(Int16)
                Return wert.ToString
            Case GetType(Guid)
                If DirectCast(wert, Guid) = Guid.Empty Then
                    Return "Null"
                End If
                Return "'" & wert.ToString & "'"
            Case GetType(Boolean)
                If DirectCast(wert, Boolean) Then
                    Return "1"
                Else
                    Return "0"
                End If
            Case GetType(Date)
                Dim dDate As DateTime = DirectCast(wert, Date)
                If dDate = DateTime.MinValue Then
                    Return "Null"
                End If
                ' Formatted down to milliseconds; finer ticks are dropped.
                Return "'" & dDate.ToString("yyyy-MM-ddTHH:mm:ss.fff") & "'"
            Case GetType(DBNull)
                Return "Null"
            Case GetType(Decimal)
                ' The invariant culture keeps a dot as the decimal separator, so 1.5 stays 1.5
                ' even under a culture that uses a comma.
                Return DirectCast(wert, Decimal).ToString(System.Globalization.CultureInfo.InvariantCulture)
            Case Else
                Throw New ArgumentOutOfRangeException("wert", String.Format("Unbekannter Datentyp im Dataset: {0}", wert.GetType))
        End Select
    End Function

    ''' <summary>
    ''' Compares the lowercased extension, including its dot, with BasicHelper.ExcelFileExtensions;
    ''' a Nothing or invalid path makes FileInfo throw, and the catch turns that into False.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsExcelFileExtension(wert As String) As Boolean
        Try
            Dim file As New FileInfo(wert)
            Dim ext As String = file.Extension.ToLower
            If BasicHelper.ExcelFileExtensions.Contains(ext) Then
                Return True
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function


    ''' <summary>
    ''' Returns Nothing for a missing row, an unbound row, or a row not bound through a DataRowView;
    ''' a DataRow of a type other than t makes the CType cast throw.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetCurrentRow(Of t As DataRow)(ByVal row As System.Windows.Forms.DataGridViewRow) As t
        If row Is Nothing OrElse row.DataBoundItem Is Nothing Then
            Return Nothing
        End If

        Dim drv As DataRowView = TryCast(row.DataBoundItem, DataRowView)
        If (drv Is Nothing) Then
            Return Nothing
        End If

        Dim r As t = CType(drv.Row, t)
        Return r
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function CountForward(ByVal wert As String) As String
        Dim str As String = wert

        Dim last = FindLastNumber(str)
        If last Is Nothing = False Then
            ' f0 prints the incremented value without decimals, so NA01 becomes NA0 plus 2, that
            ' is NA02; a string without trailing digits comes back unchanged.
            str += (last.Value + 1).ToString("f0")
        End If

        Return str
    End Function

    ''' <summary>
    ''' Rewrites str in place: it strips the trailing digit run but keeps that run's leading zeros,
    ''' and returns the run's value. For example, A100 leaves A and returns 100, and NA01 leaves NA0
    ''' and returns 1.
    ''' </summary>
    Private Function FindLastNumber(ByRef str As String) As Double?
        If String.IsNullOrEmpty(str) Then
            Return Nothing
        End If

        Dim pos As Integer = 0

        ' Scanning backwards, pos counts zeros in a row since the last nonzero digit; when the
        ' scan reaches a non-digit, pos equals the number of leading zeros in the trailing run.
        For i As Integer = str.Length - 1 To 0 Step -1
            If Not Char.IsNumber(str(i)) Then
                If i = str.Length - 1 Then
                    Return Nothing
                Else
                    Dim number As Double? = Double.Parse(str.Substring(i + 1, str.Length - i - 1))
                    str = str.Substring(0, i + 1 + pos)
                    Return number
                End If
            Else
                If Val(str(i)) = 0 Then
                    pos += 1
                Else
                    pos = 0
                End If
            End If
        Next

        ' Reached only when every character is a digit; the kept prefix is the leading zeros, so
        ' 007 leaves 00 and returns 7.
        Dim lastNumber As Double? = Double.Parse(str)
        str = str.Substring(0, pos)
        Return lastNumber
    End Function

    ''' <summary>
    ''' Truncates to maxLenght characters; wert must not be Nothing, and a negative maxLenght makes
    ''' Substring throw.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function Clip(ByVal wert As String, ByVal maxLenght As Integer) As String
        If wert.Length <= maxLenght Then
            Return wert
        End If

        Return wert.Substring(0, maxLenght)
    End Function


    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsReturns(ByVal wert As String) As Boolean
        Return wert.Contains(vbCrLf) OrElse wert.Contains(vbLf) OrElse wert.Contains(vbCr)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsTabs(ByVal wert As String) As Boolean
        Return wert.Contains(vbTab)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ReplaceReturns(ByVal wert As String) As String
        If ContainsReturns(wert) = False Then Return wert
        ' CrLf is replaced first, so a Windows line break becomes one space rather than two; the
        ' early return hands back the same instance when there is nothing to replace.
        Return wert.Replace(vbCrLf, (" ")).Replace(vbLf, (" ")).Replace(vbCr, (" "))
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ReplaceTabs(ByVal wert As String) As String
        If ContainsTabs(wert) = False Then Return wert
        Return wert.Replace(vbTab, (" "))
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ReplaceTabsAndReturns(ByVal wert As String) As String
        Return ReplaceTabs(ReplaceReturns(wert))
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsSpecialChars(ByVal wert As String) As Boolean
        Return wert.ContainsSpecialChars(ListOfProblematicCharacters)
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ContainsSpecialChars(ByVal wert As String, ByVal listOfCharacters As List(Of Char)) As Boolean
        ' Each character is tested as a one-character substring; an empty list gives False.
        Return listOfCharacters.Any(Function(c) wert.Contains(CStr(c)))
    End Function

    ''' <summary>
    ''' The input is trimmed and uppercased first, so lowercase and surrounding blanks are accepted,
    ''' while Nothing throws on Trim. The checks run in order and the first one that fails returns
    ''' False; for example, 33ZA01 passes every check and returns True.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsObjektSchlNr(ByVal wert As String) As Boolean
        'ZB 33NA01 oder NA01 oder 11001NA15
        'SchlNr={Z|P}+Clearing+ realClearingLevel (00-99) (zusammen 5 bis 8 Stellen) + Lastschlüssel

        Dim strWert As String = wert.Trim.ToUpper

        ' A blank or whitespace-only value is rejected here.
        If String.IsNullOrEmpty(strWert) Then Return False

        ' None of the patterns below are anchored, so each one searches anywhere in the string.
        ' NEU anywhere rejects the value. The digits-letters-digits pattern succeeds as soon as
        ' any letter occurs, so it rejects only values with no letters. Any run of six or more
        ' digits rejects, as does any run of four or more letters. Any letters-digits-letters
        ' sequence, such as ZA12B, also rejects.
        If System.Text.RegularExpressions.Regex.Match(strWert, "[^A-Z0-9]").Success Then
            'Sonderzeichen oder Kleinschreibung?
            Return False
        ElseIf System.Text.RegularExpressions.Regex.Match(strWert, "NEU").Success Then
            'Keine Ahnung was das heissen soll... aber in deinen Beispiel
            'kommt das wohl vor und macht aber anscheinend Probleme
            Return False

        ElseIf strWert.Length < 5 Or strWert.Length > 8 Then
            'Länge der SchlNr < 5 oder > 8 ?
            Return False
        ElseIf System.Text.RegularExpressions.Regex.Match(strWert, "([0-9]{0,5}([A-Z]{1,3}([0-9]{0,5})))").Success = False Then
            'Nach dem Pattern der SchlNr muss es sein 0-5 Zahlen, dann 1-3 Buchstaben
            'gefolgt von 0-5 Zahlen (also wenn 5,6 oder 7 Zeichen lang...dh Aufbau wäre dann zB 5z,3Bz bzw 2Z2z )

            Return False
        ElseIf System.Text.RegularExpressions.Regex.Match(strWert, "[0-9]{6,8}").Success Then
            'Kann nicht nur aus Zahlen bestehen

            Return False
        ElseIf System.Text.RegularExpressions.Regex.Match(strWert, "[A-Z]{4,8}").Success Then
            'Kann nicht nur aus Buchstaben bestehen und muss sich somit
            'maximal aus 3 buchstaben zusammensetzen 
            '( mit dem alten Pattern "([A-Z]{1,3}" wurde übrigens bisher 33NA gefiltert...)
            Return False
        ElseIf System.Text.RegularExpressions.Regex.Match(strWert, "[A-Z]{1,8}([0-9]{1,5}([A-Z]{1,8}))").Success Then
            'Gleiches gilt auch für 2z2Z...geht um das min und max 
            Return False
        Else

            'jetzt noch Start ermitteln
            Dim start As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(strWert, "[A-Z]{1,3}")

            'start kann aus H, Z, K oder P sein...
            If Not start.Value.StartsWith("H") And Not start.Value.StartsWith("Z") _
             And Not start.Value.StartsWith("P") And Not start.Value.StartsWith("K") Then

                ' Reached when the first run of one to three letters, such as ZA in 33ZA01, does
                ' not begin with H, Z, P or K.
                Return False
            End If
        End If

        'öäü bzw. nur Buchstaben von A-Z
        'nicht Validieren, Import wegen Gleichschliessungsmatrix etc.

        Return True
    End Function

End Module
