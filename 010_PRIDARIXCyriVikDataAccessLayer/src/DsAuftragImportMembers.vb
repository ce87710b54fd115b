Imports PRIDARIX.CyriVik.Common.Logging.Helper

''' <summary>
''' Members the imports (007) read and no piece holds: a closure's SPos as the parsed SPos of an
''' import line is compared with.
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

End Class
