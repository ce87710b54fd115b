Namespace ExcelImport
''' <summary>
''' A column mapping that also knows the caption its column carries, so that a workbook of another
''' layout is recognised before its values are read.
''' </summary>
<Serializable()> _
Public Class CompareColumnMapping
    Inherits ColumnMapping

    ''' <summary>
    ''' The accepted captions, separated by commas, e.g. "S-Pos, Schließ.Nr.".
    ''' </summary>
    Public Property Spaltentitel() As String

    ''' <summary>
    ''' True when the caption cell of the column contains one of the accepted captions, ignoring
    ''' case. Without captions every column fits.
    ''' </summary>
    Friend Function ValueContainsConfiguration(worksheet As Object, captionRowIdx As Integer) As Boolean
        If String.IsNullOrEmpty(Spaltentitel) Then Return True

        Dim caption As String = MyBase.GetValue(worksheet, captionRowIdx, ColumnIdx)
        For Each title As String In ImportHelper.SplitAndTrim(Spaltentitel)
            If title.Length > 0 AndAlso caption.IndexOf(title, StringComparison.OrdinalIgnoreCase) > -1 Then Return True
        Next
        Return False
    End Function
End Class
End Namespace
