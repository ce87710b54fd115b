''' <summary>
''' Copies characteristic name and value pairs from any sequence of Merkmale rows into a target
''' Merkmale table, attaching each copy to a parent row. The five extension overloads differ only in
''' the parent row type, so the overload is chosen by the static type of the last argument. The
''' position and E-group overloads skip names beginning with "_" or "ii", while the other three copy
''' every row. Copies are added in the order the source sequence yields them.
''' </summary>
Friend Module MerkmaleRowExtensions

#Region "public Functions"
  <System.Runtime.CompilerServices.Extension()>
  Public Sub CopyTo(ByVal rows As IEnumerable(Of DsAuftrag.MerkmaleRow), ByVal targetTable As DsAuftrag.MerkmaleDataTable, ByVal schliessung As DsAuftrag.SchliessungenRow)
    For Each row As DsAuftrag.MerkmaleRow In rows
      ' Only Merkmal and Auspraegung are read from the source row, and each one becomes one new
      ' row under the given parent.
      targetTable.AddMerkmal(schliessung, row.Merkmal, row.Auspraegung)
    Next
  End Sub

  <System.Runtime.CompilerServices.Extension()>
  Public Sub CopyTo(ByVal rows As IEnumerable(Of DsAuftrag.MerkmaleRow), ByVal targetTable As DsAuftrag.MerkmaleDataTable, ByVal eSchliessung As DsAuftrag.ESchliessungenRow)
    For Each row As DsAuftrag.MerkmaleRow In rows
      targetTable.AddMerkmal(eSchliessung, row.Merkmal, row.Auspraegung)
    Next
  End Sub

  <System.Runtime.CompilerServices.Extension()>
  Public Sub CopyTo(ByVal rows As IEnumerable(Of DsAuftrag.MerkmaleRow), ByVal targetTable As DsAuftrag.MerkmaleDataTable, ByVal anlage As DsAuftrag.AnlagenKopfRow)
    For Each row As DsAuftrag.MerkmaleRow In rows
      targetTable.AddMerkmal(anlage, row.Merkmal, row.Auspraegung)
    Next
  End Sub

  <System.Runtime.CompilerServices.Extension()>
  Public Sub CopyTo(ByVal rows As IEnumerable(Of DsAuftrag.MerkmaleRow), ByVal targetTable As DsAuftrag.MerkmaleDataTable, ByVal position As DsAuftrag.PositionenRow)
    For Each row As DsAuftrag.MerkmaleRow In rows
      ' A row is kept only if its name starts with neither prefix, so "_intern" and "iiTyp" are
      ' dropped, while "Farbe" and "Ii" are copied.
      If Not row.Merkmal.StartsWith("_") AndAlso Not row.Merkmal.StartsWith("ii") Then
        targetTable.AddMerkmal(position, row.Merkmal, row.Auspraegung)
      End If
    Next
  End Sub

  <System.Runtime.CompilerServices.Extension()>
  Public Sub CopyTo(ByVal rows As IEnumerable(Of DsAuftrag.MerkmaleRow), ByVal targetTable As DsAuftrag.MerkmaleDataTable, ByVal egruppe As DsAuftrag.EGruppenRow)
    For Each row As DsAuftrag.MerkmaleRow In rows
      ' The same prefix filter as the position overload, applied before adding under the E-group.
      If Not row.Merkmal.StartsWith("_") AndAlso Not row.Merkmal.StartsWith("ii") Then
        targetTable.AddMerkmal(egruppe, row.Merkmal, row.Auspraegung)
      End If
    Next
  End Sub
#End Region

End Module
