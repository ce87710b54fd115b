Public Class GenericFile

    Public Sub New()
        CleanUp()
    End Sub

    Public Property FileName As String

    Public Property Lines As GenericFileLine()

    Public Overridable Sub Load(filName As String, removeLastSeparator As Boolean, encoding As System.Text.Encoding)
        ' Reset first, so a failed check or read leaves FileName and Lines as Nothing rather
        ' than data from an earlier file.
        CleanUp()

        PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper.CheckFileReadyToOpen(filName)

        FileName = filName
        Dim l As New List(Of GenericFileLine)

        Using s As IO.Stream = IO.File.OpenRead(FileName)
            Using sr As New IO.StreamReader(s, encoding)
                Dim line As String = sr.ReadLine()
                Do While line IsNot Nothing
                    ' Only zero-length lines are skipped; whitespace-only lines are kept. Each
                    ' line is split on the default ";", with one trailing ";" removed; when
                    ' removeLastSeparator is False a trailing ";" is doubled first so it is kept.
                    If line.Length > 0 Then
                        If Not removeLastSeparator AndAlso line.EndsWith(";") Then line &= ";"
                        l.Add(New GenericFileLine(line))
                    End If
                    line = sr.ReadLine()
                Loop
                ' A file that holds only empty lines gives an empty array, not Nothing.
                Lines = l.ToArray()
            End Using
        End Using

    End Sub

    Protected Overridable Sub CleanUp()
        FileName = Nothing
        Lines = Nothing
    End Sub

End Class
