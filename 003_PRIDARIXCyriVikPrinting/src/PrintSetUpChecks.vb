Partial Public Module PrintSetUp

    ''' <summary>
    ''' checks if the position list should be printed: a valid delivery position (kind 0) exists.
    ''' </summary>
    ''' <remarks>Draws are excluded, as for the other lists.</remarks>
    Private Function IsPositionListToPrint(ByVal order As DsAuftrag, ByVal tech As Technologie) As Boolean
        If tech = Technologie.Drawn Then Return False
        Return order.Positionen.Any(Function(r As DsAuftrag.PositionenRow) r.IsValid AndAlso r.PositionenArt = PositionenArt.Lieferposition)
    End Function

    ''' <summary>
    ''' checks if the product summary should be printed: a valid position names an article.
    ''' </summary>
    Private Function IsProductsummaryToPrint(ByVal order As DsAuftrag, ByVal tech As Technologie) As Boolean
        If tech = Technologie.Drawn Then Return False
        Return order.Positionen.Any(Function(r As DsAuftrag.PositionenRow) r.IsValid AndAlso Not r.IsArtikelNrNull AndAlso r.ArtikelNr.Length > 0)
    End Function

End Module
