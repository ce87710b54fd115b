Imports Microsoft.VisualBasic

Public Module DsAuftragExtensions

    ''' <summary>
    ''' Returns rows form AuftragsDaten which matches a given ID and schluessel
    ''' </summary>
    ''' <param name="header">Parent header row</param>
    ''' <param name="schluessel">Schluessel string</param>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetAuftragsdatenRows(ByVal header As DsAuftrag.AuftragsKopfRow, ByVal schluessel As String) As IEnumerable(Of DsAuftrag.AuftragsDatenRow)
        ' Returns Nothing rather than an empty sequence, so callers must check.
        If header Is Nothing Then Return Nothing
        ' Deferred query: rows are filtered when enumerated, not at this call.
        Dim result = (From positionRow In header.MyDataSet.AuftragsDaten
                      Where positionRow.IsValid AndAlso positionRow.AuftragsID = header.ID AndAlso positionRow.Schluessel = schluessel)
        Return result
    End Function

End Module
