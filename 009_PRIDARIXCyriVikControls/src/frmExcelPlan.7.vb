' Converts between a free-text list of positions and a compact, sorted form.
' OrdneundZusammenfassenSPos splits tokens into plain numbers, numbers prefixed with "A", and
' other text. It removes duplicates, sorts the numbers and has the recursive
' TransformAufzaehlungInVonBis turn consecutive runs into ranges. GetZerlegungSpos goes the other
' way, expanding ranges in a comma- or space-separated string into single tokens. CleanInput
' strips non-word characters, and all members are shared and keep no state.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik

Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports PRIDARIX.CyriVik.Printing

Partial Public Class frmExcelPlan
    Inherits System.Windows.Forms.Form

    Private Shared Function OrdneundZusammenfassenSPos(ByVal sPosen() As String) As String

        If sPosen Is Nothing Then
            Return ""
        End If

        Dim intSPosen As New List(Of Integer)
        Dim intSPosen_A As New List(Of Integer)
        Dim sPosen_rest As New List(Of String)

        Dim intSPosen_Array() As Integer
        Dim intSPosen_A_Array() As Integer

        Dim sPosen_restAsString As String
        Dim str_von_bis As String
        Dim str_von_bis_Adr As String

        ' Each token lands in one group, first occurrence only: "A12" adds 12 to the A-list, "12"
        ' adds 12 to the plain list, and anything non-numeric after the optional "A" stays
        ' verbatim in input order.
        For Each str As String In sPosen
            If str.StartsWith("A") Then
                If IsNumeric(str.Substring(1)) Then
                    If Not intSPosen_A.Contains(CInt(str.Substring(1))) Then
                        intSPosen_A.Add(CInt(str.Substring(1)))
                    End If
                Else
                    If Not sPosen_rest.Contains(str) Then
                        sPosen_rest.Add((str))
                    End If
                End If
            Else
                If IsNumeric(str) Then
                    If Not intSPosen.Contains(CInt(str)) Then
                        intSPosen.Add(CInt(str))
                    End If
                Else
                    If Not sPosen_rest.Contains(str) Then
                        sPosen_rest.Add((str))
                    End If
                End If
            End If

        Next

        ' An empty list gives a zero-length array here, for which TransformAufzaehlungInVonBis
        ' returns at once and leaves its string empty.
        ReDim intSPosen_Array(0 To intSPosen.Count - 1)
        ReDim intSPosen_A_Array(0 To intSPosen_A.Count - 1)
        sPosen_restAsString = ""

        For i As Integer = 0 To intSPosen.Count - 1
            intSPosen_Array(i) = intSPosen.Item(i)
        Next

        For i As Integer = 0 To intSPosen_A.Count - 1
            intSPosen_A_Array(i) = intSPosen_A.Item(i)
        Next

        For i As Integer = 0 To sPosen_rest.Count - 1
            sPosen_restAsString += sPosen_rest.Item(i) + " "
        Next
        sPosen_restAsString = sPosen_restAsString.Trim

        Array.Sort(intSPosen_Array)
        Array.Sort(intSPosen_A_Array)

        str_von_bis = ""
        str_von_bis_Adr = ""


        TransformAufzaehlungInVonBis(str_von_bis, 0, intSPosen_Array)
        TransformAufzaehlungInVonBis(str_von_bis_Adr, 0, intSPosen_A_Array)


        ' The A-numbers were compressed without their prefix, so it is put back after each dash,
        ' each separator and once at the front: "1-3 5" becomes "A1-A3 A5".
        str_von_bis_Adr = str_von_bis_Adr.Trim.Replace("-", "-A")
        str_von_bis_Adr = str_von_bis_Adr.Replace(" ", " A")

        If str_von_bis_Adr <> "" Then
            str_von_bis_Adr = "A" + str_von_bis_Adr
        End If

        ' The result is free text first, then A-positions, then plain numbers.
        Return (sPosen_restAsString + " " + str_von_bis_Adr + " " + str_von_bis).Trim
    End Function
    ''' <summary>
    ''' Takes one run of consecutive values from start, appends it to str and recurses past it until
    ''' the array is used up; i_bis counts the run's values. For 1,2,3,5 the first call appends "
    ''' 1-3", the second starts at 5, the last value, and appends " 5". Runs of two are written as
    ''' two numbers, three or more as a range.
    ''' </summary>
    Private Shared Sub TransformAufzaehlungInVonBis(ByRef str As String, ByRef start As Integer, ByVal arr() As Integer)

        If arr.Length <= start Then
            str = str.Trim
            Exit Sub
        End If

        Array.Sort(arr)

        Dim i_von As Integer = arr(start)
        Dim i_bis As Integer = 0
        Dim done As Boolean = False

        Do Until (start = arr.Length - 1) Or done = True
            If arr(start) <> arr(start + 1) - 1 Then
                done = True
            End If
            start += 1
            i_bis += 1
        Loop

        ' The loop stopped at the last element without a gap, so that element still belongs to the
        ' run and must be counted.
        If start = arr.Length - 1 AndAlso Not done Then
            i_bis += 1
            start += 1
        End If

        If i_bis = 1 Then
            str += " " + i_von.ToString
        ElseIf i_bis = 2 Then
            str += " " + i_von.ToString + " " + arr(start - 1).ToString
        ElseIf i_bis > 2 Then
            str += " " + i_von.ToString + "-" + arr(start - 1).ToString
        End If

        TransformAufzaehlungInVonBis(str, start, arr)

    End Sub

    ''' <summary>
    ''' Expands a position string into single tokens in first-seen order without duplicates: "1-3,
    ''' A2-A4 x" gives 1, 2, 3, A2, A3, A4, x. Blank input gives an empty list.
    ''' </summary>
    Private Shared Function GetZerlegungSpos(ByVal str As String) As List(Of String)
        If IsNothing(str) Then Return Nothing
        Dim colReturngListe As New List(Of String)
        Dim colDuplValCheck As New Dictionary(Of String, String)

        str = str.Replace(",", " ").Trim

        ' Replacing until the length stops changing collapses any run of spaces to one, so Split
        ' yields no empty tokens.
        Do Until str.Length = str.Replace("  ", " ").Length
            str = str.Replace("  ", " ")
        Loop

        If str = "" Then
            Return colReturngListe
        End If

        Dim sUnit() As String = str.Split(CChar(" "))

        For ipos As Integer = 0 To sUnit.Length - 1
            Dim spos As String = sUnit(ipos)

            If spos.Contains("-") AndAlso spos.StartsWith("A") AndAlso spos.Split(CChar("-"))(1).StartsWith("A") Then
                ' Bounds that do not convert to integers throw, and the token then adds nothing.
                Try
                    Dim i_von As Integer = CInt(spos.Split(CChar("-"))(0).Substring(1))
                    Dim i_bis As Integer = CInt(spos.Split(CChar("-"))(1).Substring(1))

                    ' An A-range needs start below end, so "A3-A3" adds nothing, while a plain
                    ' range allows equal bounds and "3-3" yields 3.
                    If (spos.Split(CChar("-")).Length = 2 And i_von < i_bis) Then
                        For i As Integer = i_von To i_bis
                            If Not colDuplValCheck.ContainsKey("A" + i.ToString) Then
                                colReturngListe.Add("A" + i.ToString)
                                colDuplValCheck.Add("A" + i.ToString, "")
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try

            ElseIf spos.Contains("-") Then
                Try
                    Dim i_von As Integer = CInt(spos.Split(CChar("-"))(0))
                    Dim i_bis As Integer = CInt(spos.Split(CChar("-"))(1))


                    If (spos.Split(CChar("-")).Length = 2 And i_von < i_bis + 1) Then
                        For i As Integer = i_von To i_bis
                            If Not colDuplValCheck.ContainsKey(i.ToString) Then
                                colReturngListe.Add(i.ToString)
                                colDuplValCheck.Add(i.ToString, "")
                            End If
                        Next
                    End If
                Catch ex As Exception
                End Try

            Else
                ' A token without a dash is kept verbatim, even when it is not numeric.
                If Not colDuplValCheck.ContainsKey(spos) Then
                    colReturngListe.Add(spos)

                    colDuplValCheck.Add(spos, "")

                End If

            End If
        Next

        Return colReturngListe
    End Function
    ''' <summary>
    ''' \w keeps letters, digits and underscores; a Nothing input makes Regex.Replace throw, so an
    ''' empty string comes back.
    ''' </summary>
    Private Shared Function CleanInput(ByVal strIn As String) As String
        ' Replace invalid characters with empty strings.
        Try
            Return System.Text.RegularExpressions.Regex.Replace(strIn, "[^\w]", "")
        Catch
            Return String.Empty
        End Try
    End Function
End Class
