Partial Public Class DsAuftrag

    ''' <summary>
    ''' Where an order came from; stored by name in the order data (ImportSource).
    ''' </summary>
    Public Enum ImportSources
        Keine
        ExcelImport
        SimpleExcelImport
        KWD
        AE_Datei
        NAAJSON
        siae
    End Enum

End Class
