''' <summary>
''' Compares strings in natural order: runs of digits are compared by their number, the rest
''' character by character, so "A2" comes before "A10".
''' </summary>
Public Class AlphanumComparatorFast
    Implements IComparer(Of String)

    Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
        Return StringCompare(x, y)
    End Function

    Public Shared Function StringCompare(x As String, y As String) As Integer
        If x Is Nothing OrElse y Is Nothing Then Return If(x Is Nothing, If(y Is Nothing, 0, -1), 1)

        Dim ix As Integer = 0
        Dim iy As Integer = 0
        While ix < x.Length AndAlso iy < y.Length
            Dim chunkX As String = NextChunk(x, ix)
            Dim chunkY As String = NextChunk(y, iy)

            Dim result As Integer
            If Char.IsDigit(chunkX(0)) AndAlso Char.IsDigit(chunkY(0)) Then
                ' Leading zeros do not count; a longer number is the larger one.
                Dim numX As String = chunkX.TrimStart("0"c)
                Dim numY As String = chunkY.TrimStart("0"c)
                result = numX.Length.CompareTo(numY.Length)
                If result = 0 Then result = String.CompareOrdinal(numX, numY)
            Else
                result = String.CompareOrdinal(chunkX, chunkY)
            End If
            If result <> 0 Then Return result
        End While

        Return (x.Length - ix).CompareTo(y.Length - iy)
    End Function

    Private Shared Function NextChunk(s As String, ByRef index As Integer) As String
        Dim start As Integer = index
        Dim isDigit As Boolean = Char.IsDigit(s(index))
        While index < s.Length AndAlso Char.IsDigit(s(index)) = isDigit
            index += 1
        End While
        Return s.Substring(start, index - start)
    End Function

End Class
