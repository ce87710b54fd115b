Imports PRIDARIX.CyriVik.Common.Logging.Helper

''' <summary>
''' Members the imports (007) read and no piece holds: a closure's SPos as the parsed SPos of an
''' import line is compared with, and whether imported positions need numbering anew.
''' </summary>
Partial Public Class DsAuftrag

    Partial Public Class SchliessungenRow
        ''' <summary>
        ''' The closure's SPos with its prefix (A12, 5), or Nothing while it has none.
        ''' </summary>
        Public ReadOnly Property SchliessungsNrSPos As SPos
            Get
                If IsSPosNull() Then Return Nothing
                Dim result As New SPos(SPos)
                If Not IsSposKennzeichenNull() AndAlso SposKennzeichen <> String.Empty Then result.Prefix = SposKennzeichen
                Return result
            End Get
        End Property
    End Class

    Partial Public Class PositionenDataTable
        ''' <summary>
        ''' True when the valid positions of the kind are not numbered 1, 2, 3, ... (a gap or a
        ''' number twice), so that SeriallyNumberAuftragsPositionenNr is due.
        ''' </summary>
        Public Function RenumberIsNeeded(ByVal positionenArt As PositionenArt) As Boolean
            Dim numbers As List(Of Integer) = Me.Where(Function(p) p.IsValid() AndAlso p.PositionenArt = positionenArt).Select(Function(p) p.AuftragsPositionNr).OrderBy(Function(n) n).ToList()
            For i As Integer = 0 To numbers.Count - 1
                If numbers(i) <> i + 1 Then Return True
            Next
            Return False
        End Function
    End Class

End Class
