''' <summary>
''' Splits one text line into fields on a set of separator characters, defaulting to ";" when none
''' are given. The one-argument constructor delegates to the ParamArray one, which drops one
''' trailing separator, stores the line and calls Parse to fill Fields; the indexer then reads
''' Fields.
''' </summary>
Public Class GenericFileLine

    Public Sub New(line As String)
        Me.New(line, CType(Nothing, Char()))
    End Sub

    Private ReadOnly _separators As Char()

    Public Sub New(line As String, ParamArray separators As Char())
        If separators Is Nothing OrElse separators.Length = 0 Then
            separators = {";"c}
        End If
        _separators = separators

        ' Only one trailing separator is removed: "a;b;;" becomes "a;b;", giving Fields {"a", "b",
        ' ""}.
        If String.IsNullOrEmpty(line) = False AndAlso Array.IndexOf(separators, line.Chars(line.Length - 1)) >= 0 Then
            'remove last separator
            line = line.Substring(0, line.Length - 1)
        End If
        OriginalLine = line
        Parse()
    End Sub

    Public Property OriginalLine As String

    Public Property Fields As String()

    Default Public ReadOnly Property Item(index As Integer) As String
        Get
            If index < 0 OrElse index > Fields.Length - 1 Then
                Throw New IndexOutOfRangeException()
            Else
                Dim ret As String = Fields(index)
                ' Empty fields come back as Nothing, so callers test one case for a missing value.
                If String.IsNullOrEmpty(ret) Then
                    Return Nothing
                Else
                    Return ret
                End If
            End If
        End Get
    End Property

    Private Sub Parse()
        Fields = Nothing
        ' A Nothing or empty line leaves Fields as Nothing.
        If String.IsNullOrEmpty(OriginalLine) = False Then
            Fields = OriginalLine.Split(_separators)
        End If
    End Sub

End Class
