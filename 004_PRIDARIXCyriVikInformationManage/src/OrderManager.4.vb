' Copies values from a reference row into the rows of the DsAuftrag dataset inside OrderManager:
' closures (Schliessungen), electronic closures (ESchliessungen) and positions. Which columns are
' copied is chosen by CopyColumn bit flags. The CopyF4 variants pass each text value through
' CountForward, while the CopyF6OrF7 variants copy values unchanged. For positions, the SPos flag
' is routed by the AnlagenTyp of the reference's AuftragsKopfRow: A5Zylinder and
' IF20_Zusatzschloss get a fresh unique marking seeded from the reference, IF20_xCliq with
' electronic closures gets the GetPlusCliqSchliessung row, and other types are reassigned to
' another closure. The row-copy helpers also recreate the function links in the destination
' order's Funktionen and EFunktionen tables.
Imports PRIDARIX.CyriVik.Common
Imports log4net
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.WSProxy

Partial Public Class OrderManager : Inherits ManagerBase

#Region "Private Methods"

    ''' <summary>
    ''' Copies a closure into an existing destination row of the given order. For IF20_Zusatzschloss
    ''' the position and marking are not copied; they are newly allocated so the copy does not clash
    ''' with the source. All three arguments are checked before anything is written. The order is
    ''' reported under the name "destinationOrder".
    ''' </summary>
    Private Sub CopySchliessungenRow(ByVal source As DsAuftrag.SchliessungenRow, ByVal destination As DsAuftrag.SchliessungenRow, ByVal order As DsAuftrag, ByVal copyFunctions As Boolean)
        ValidationHelper.CheckObjectIsNotNull(source, "source")
        ValidationHelper.CheckObjectIsNotNull(destination, "destination")
        ValidationHelper.CheckObjectIsNotNull(order, "destinationOrder")

        If (source.IsSchliessungsArtIDNull) Then
            destination.SetSchliessungsArtIDNull()
        Else
            destination.SchliessungsArtID = source.SchliessungsArtID
        End If

        Dim nextPos As FullSPos
        ' In this branch SchliessungsNr is never copied. The position comes from GetNextFreePos
        ' over the destination order, and the flag tells it whether the source's
        ' SchliessungsArtVerwendung is 1.
        If source.AnlagenKopfRow.AnlagenTyp = AnlagenTyp.IF20_Zusatzschloss Then
            nextPos = GetNextFreePos(order, source.SchliessungsArtVerwendung = 1)
            destination.SPos = nextPos.Spos
            ' An empty or Nothing indicator is stored as a database null rather than as an empty
            ' string.
            If String.IsNullOrEmpty(nextPos.Indicator) Then
                destination.SetSposKennzeichenNull()
            Else

                destination.SposKennzeichen = nextPos.Indicator

            End If

            ' Rows marked "CG" get no verso marking. All others get the next free one from
            ' GetNextFreeVersoMarking, seeded with the source's SchliessungsNr.
            If source.AuftragskennzeichenID <> "CG" Then
                destination.SetUniqueVersoMarking(Parent.OrderManager.GetNextFreeVersoMarking(destination, source.SchliessungsNr))
            End If
        Else
            ' SPos is copied only when the source also has an SposKennzeichen. If the indicator is
            ' null, only the indicator is cleared and the destination's SPos is left as it was.
            If (source.IsSposKennzeichenNull) Then
                destination.SetSposKennzeichenNull()
            Else
                If Not source.IsSPosNull Then
                    destination.SPos = source.SPos
                End If
                destination.SposKennzeichen = source.SposKennzeichen
            End If

            If (source.IsSchliessungsNrNull) Then
                destination.SetSchliessungsNrNull()
            Else
                destination.SchliessungsNr = source.SchliessungsNr
            End If
        End If

        If (source.IsBezeichnungNull) Then
            destination.SetBezeichnungNull()
        Else
            destination.Bezeichnung = source.Bezeichnung
        End If

        If (source.IsSobezNull) Then
            destination.SetSobezNull()
        Else
            destination.Sobez = source.Sobez
        End If

        If (source.IsAuftragskennzeichenIDNull) Then
            destination.SetAuftragskennzeichenIDNull()
        Else
            destination.AuftragskennzeichenID = source.AuftragskennzeichenID
        End If

        destination.SLA = source.SLA

        ' copyFunctions controls both the feature copy and the function copy below. Each Merkmal
        ' is written through SetSchliessungsdatenUnique, so a repeated Merkmal key ends with the
        ' value of the last row.
        If copyFunctions Then
            For Each row As DsAuftrag.MerkmaleRow In source.Merkmale
                destination.SetSchliessungsdatenUnique(row.Merkmal, row.Auspraegung)
            Next
        End If

        If copyFunctions Then
            Dim id As Guid
            ' Links where the source is X are recreated with the destination as X. A self-link
            ' stays a self-link on the destination; any other link keeps its Y partner. Example:
            ' source S with links (S,S,a) and (S,T,b) gives (D,D,a) and (D,T,b).
            For Each row As DsAuftrag.FunktionenRow In source.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId
                If row.YSchlID = row.XSchlID Then
                    id = destination.ID
                Else
                    id = row.YSchlID
                End If
                order.Funktionen.AddNewFunktionenRow(destination.ID, id, row.SchliessungsArtID)
            Next
            ' Links where the source is Y are recreated with the destination as Y, for example
            ' (U,S,c) becomes (U,D,c). Self-links are skipped because the loop above already
            ' produced them, so they are not duplicated.
            For Each row As DsAuftrag.FunktionenRow In source.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId
                If Not (row.YSchlID = row.XSchlID) Then
                    order.Funktionen.AddNewFunktionenRow(row.XSchlID, destination.ID, row.SchliessungsArtID)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies the flagged columns of a position, passing each text value through CountForward.
    ''' Nothing happens when currentRow is Nothing or read-only.
    ''' </summary>
    Public Sub CopyF4(ByVal referenceRow As DsAuftrag.PositionenRow, ByVal currentRow As DsAuftrag.PositionenRow, ByVal col As CopyColumn, ByVal conformation As ConformationDelegate)
        If (currentRow Is Nothing OrElse currentRow.IsReadOnly) Then
            Exit Sub
        End If

        If (((col And CopyColumn.Bezeichnung1) = CopyColumn.Bezeichnung1) AndAlso (referenceRow IsNot Nothing)) Then
            ' With ?. a Nothing reference value stays Nothing, and CountForward is not called.
            currentRow.Bezeichnung1 = referenceRow.Bezeichnung1?.CountForward()
        End If
        If (((col And CopyColumn.Bezeichnung2) = CopyColumn.Bezeichnung2) AndAlso (referenceRow IsNot Nothing)) Then
            currentRow.Bezeichnung2 = referenceRow.Bezeichnung2?.CountForward()
        End If
        ' A cylinder-group pseudoposition receives only the two Bezeichnung columns; every later
        ' flag is ignored for it.
        If currentRow.IsCylinderGroupPseudoposition Then
            Exit Sub
        End If

        If (((col And CopyColumn.SobezS) = CopyColumn.SobezS) AndAlso (referenceRow IsNot Nothing)) Then
            currentRow.SobezS = referenceRow.SobezS?.CountForward()
        End If
        If (((col And CopyColumn.SobezZ) = CopyColumn.SobezZ) AndAlso (referenceRow IsNot Nothing)) Then
            currentRow.SobezZ = referenceRow.SobezZ?.CountForward()
        End If
        If (((col And CopyColumn.SPos) = CopyColumn.SPos)) Then
            Dim anlagenType = referenceRow.AuftragsKopfRow.AnlagenTyp
            ' A5Zylinder and IF20_Zusatzschloss take the next marking derived from the reference
            ' through SetNextMarking. IF20_xCliq takes the PlusCliq closure only when both
            ' positions have an electronic closure. Every other case moves the current position to
            ' the next free SPos, and the conformation delegate is passed on.
            If ({AnlagenTyp.A5Zylinder, AnlagenTyp.IF20_Zusatzschloss}.Contains(anlagenType)) Then
                SetNextMarking(referenceRow, currentRow)
            ElseIf (anlagenType = AnlagenTyp.IF20_xCliq AndAlso (Not referenceRow.IsESchliessungenIDNull) AndAlso (Not currentRow.IsESchliessungenIDNull)) Then
                currentRow.SchliessungenRow = currentRow.MyDataSet.Schliessungen.GetPlusCliqSchliessung()
            Else
                ChangeSPosToNextFree(CType(currentRow.Table.DataSet, DsAuftrag), currentRow, conformation)
            End If
        End If

        ' Both positions must have a closure. The counted-forward value is cut to the capacity of
        ' the Bezeichnung column and written only through SetValueIfNeeded; a Nothing value clears
        ' the column.
        If (((col And CopyColumn.SchliessungsBezeichnung) = CopyColumn.SchliessungsBezeichnung) AndAlso (Not currentRow.IsSchliessungenIDNull) AndAlso (Not referenceRow.IsSchliessungenIDNull)) Then

            Dim schliessungenTable = CType(referenceRow.SchliessungenRow.Table, DsAuftrag.SchliessungenDataTable)
            Dim bezeichnungColumn = schliessungenTable.BezeichnungColumn
            Dim value = referenceRow.SchliessungenRow.Bezeichnung?.CountForward()
            If value Is Nothing Then
                currentRow.SchliessungenRow.SetBezeichnungNull()
            Else
                value = SqlHelper.GetStringForColumnCapacity(value, bezeichnungColumn)
                SqlHelper.SetValueIfNeeded(currentRow.SchliessungenRow, bezeichnungColumn, value, False)
            End If
        End If
        ' The outer test accepts any of the three flags. Values are written only when both
        ' positions carry an electronic closure.
        If ((col And CopyColumn.ESchliessungBezeichnung) = CopyColumn.ESchliessungBezeichnung OrElse (col And CopyColumn.ESchliessungsSobez) = CopyColumn.ESchliessungsSobez OrElse (col And CopyColumn.Marking) = CopyColumn.Marking) Then
            If ((Not currentRow.IsESchliessungenIDNull) AndAlso (Not referenceRow.IsESchliessungenIDNull)) Then

                Dim eSchliessungenRow = referenceRow.ESchliessungenRow
                ' Same trimming and write path as the closure description above, applied to the
                ' electronic closure's Bezeichnung.
                If ((col And CopyColumn.ESchliessungBezeichnung) = CopyColumn.ESchliessungBezeichnung) Then

                    Dim eSchliessungenTable = CType(eSchliessungenRow.Table, DsAuftrag.ESchliessungenDataTable)
                    Dim bezeichnungColumn = eSchliessungenTable.BezeichnungColumn
                    Dim value = eSchliessungenRow.Bezeichnung?.CountForward()
                    If value Is Nothing Then
                        currentRow.ESchliessungenRow.SetBezeichnungNull()
                    Else
                        value = SqlHelper.GetStringForColumnCapacity(value, bezeichnungColumn)
                        SqlHelper.SetValueIfNeeded(currentRow.ESchliessungenRow, bezeichnungColumn, value, False)
                    End If
                End If
                ' Sobez of the electronic closure, counted forward, trimmed to the Sobez column
                ' capacity, or cleared when the reference has none.
                If ((col And CopyColumn.ESchliessungsSobez) = CopyColumn.ESchliessungsSobez) Then

                    Dim eSchliessungenTable = CType(eSchliessungenRow.Table, DsAuftrag.ESchliessungenDataTable)
                    Dim sobezColumn = eSchliessungenTable.SobezColumn
                    Dim value2 = eSchliessungenRow.Sobez?.CountForward()
                    If value2 Is Nothing Then
                        currentRow.ESchliessungenRow.SetSobezNull()
                    Else
                        value2 = SqlHelper.GetStringForColumnCapacity(value2, sobezColumn)
                        SqlHelper.SetValueIfNeeded(currentRow.ESchliessungenRow, sobezColumn, value2, False)
                    End If
                End If
                If ((col And CopyColumn.Marking) = CopyColumn.Marking) Then
                    Dim eSchliessungenTable = CType(eSchliessungenRow.Table, DsAuftrag.ESchliessungenDataTable)
                    Dim sobezColumn = eSchliessungenTable.SobezColumn
                    Dim value2 = eSchliessungenRow.Sobez?.CountForward()
                    If value2 Is Nothing Then
                        currentRow.ESchliessungenRow.SetSobezNull()
                    Else
                        value2 = SqlHelper.GetStringForColumnCapacity(value2, sobezColumn)
                        SqlHelper.SetValueIfNeeded(currentRow.ESchliessungenRow, sobezColumn, value2, False)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closure-level CopyF4: Bezeichnung and Sobez are counted forward, and a null reference value
    ''' clears the target. Nothing is done unless both rows exist. The ByRef reference is never
    ''' reassigned here.
    ''' </summary>
    Public Shared Sub CopyF4(ByRef referenceRow As DsAuftrag.SchliessungenRow, ByVal currentRow As DsAuftrag.SchliessungenRow, ByVal col As CopyColumn)
        If (Not currentRow Is Nothing) AndAlso (Not referenceRow Is Nothing) Then
            If ((col And CopyColumn.SchliessungsBezeichnung) = CopyColumn.SchliessungsBezeichnung) Then
                If referenceRow.IsBezeichnungNull Then
                    currentRow.SetBezeichnungNull()
                Else
                    currentRow.Bezeichnung = referenceRow.Bezeichnung.CountForward()
                End If
            End If
            If ((col And CopyColumn.SobezSchliessung) = CopyColumn.SobezSchliessung) Then
                If referenceRow.IsSobezNull Then
                    currentRow.SetSobezNull()
                Else
                    currentRow.Sobez = referenceRow.Sobez.CountForward()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates and adds a new electronic closure in destinationOrder with a new Guid and the
    ''' source's SchliessungenID, then relinks its electronic functions. ESPos is the largest ESPos
    ''' among rows of the source's table that have the same ESchliessungsArt, plus one, or 1 if
    ''' there is none. Example: a maximum of 4 gives 5.
    ''' </summary>
    Private Function CopyESchliessungenRow(ByVal source As DsAuftrag.ESchliessungenRow, ByVal destinationOrder As DsAuftrag) As DsAuftrag.ESchliessungenRow
        ValidationHelper.CheckObjectIsNotNull(source, "source")
        ValidationHelper.CheckObjectIsNotNull(destinationOrder, "destinationOrder")

        Dim eSchliessung As DsAuftrag.ESchliessungenRow
        eSchliessung = destinationOrder.ESchliessungen.NewESchliessungenRow
        eSchliessung.ID = Guid.NewGuid
        eSchliessung.SchliessungenID = source.SchliessungenID
        If (source.IsEGruppenIDNull) Then
            eSchliessung.SetEGruppenIDNull()
        Else
            eSchliessung.EGruppenID = source.EGruppenID
        End If
        Dim eschliessungenTable = CType(source.Table, DsAuftrag.ESchliessungenDataTable)
        ' The maximum is read from the source row's own table, keyed by the ordinals of the value
        ' column and the filter column.
        Dim maxEspos = FindMaxValue(eschliessungenTable, eschliessungenTable.ESPosColumn.Ordinal, eschliessungenTable.ESchliessungsArtColumn.Ordinal, source.ESchliessungsArt, False)
        If maxEspos Is Nothing Then
            eSchliessung.ESPos = 1
        Else
            eSchliessung.ESPos = CInt(maxEspos) + 1
        End If

        If source.IsESPosKennzeichenNull Then
            eSchliessung.SetESPosKennzeichenNull()
        Else
            eSchliessung.ESPosKennzeichen = source.ESPosKennzeichen
        End If
        eSchliessung.ZylinderTyp = source.ZylinderTyp
        ' A null number stays null. For A5Zylinder the number is not copied; a new unique marking
        ' comes from GetNextFreeA5Marking, seeded with the source number.
        If source.IsSchliessungsNrNull Then
            eSchliessung.SetSchliessungsNrNull()
        ElseIf source.SchliessungenRow.AnlagenKopfRow.AnlagenTyp = AnlagenTyp.A5Zylinder Then
            eSchliessung.SetUniqueMarking(GetNextFreeA5Marking(eSchliessung, source.SchliessungsNr), False)
        Else
            eSchliessung.SchliessungsNr = source.SchliessungsNr
        End If
        eSchliessung.SLA = source.SLA
        eSchliessung.ESchliessungsArt = source.ESchliessungsArt
        If source.IsBezeichnungNull Then
            eSchliessung.SetBezeichnungNull()
        Else
            eSchliessung.Bezeichnung = source.Bezeichnung
        End If
        If source.IsSobezNull Then
            eSchliessung.SetSobezNull()
        Else
            eSchliessung.Sobez = source.Sobez
        End If
        ' The row is added before the function loops so that the new EFunktionen rows can refer to
        ' it.
        destinationOrder.ESchliessungen.AddESchliessungenRow(eSchliessung)

        'Kopieren der Elektronikfunktionen (NUR die mit Y-Zylinder = aktuellen Zylinder)
        For Each eFunktionenRow As DsAuftrag.EFunktionenRow In source.GetEFunktionenRowsByFK_ESchliessungen_YESchliessungenID
            ' For each link where the source is Y: a group-based link is recreated from its
            ' EGruppe, otherwise from its X closure, with the new row as Y.
            Dim eGruppe = eFunktionenRow.EGruppenRow
            If eGruppe Is Nothing Then
                Dim xSchliessung = eFunktionenRow.ESchliessungenRowByFK_ESchliessungen_XESchliessungenID
                destinationOrder.EFunktionen.AddNewEFunctionRow(xSchliessung, eSchliessung, eFunktionenRow.GetEFunction())
            Else
                destinationOrder.EFunktionen.AddNewEFunctionRow(eGruppe, eSchliessung, eFunktionenRow.GetEFunction())

            End If

        Next
        ' Links where the source is X are recreated with the new row as X and the same Y closure.
        For Each eFunktionenRow As DsAuftrag.EFunktionenRow In source.GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID()
            destinationOrder.EFunktionen.AddNewEFunctionRow(eSchliessung, eFunktionenRow.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID, eFunktionenRow.GetEFunction())
        Next
        Return eSchliessung
    End Function

    ''' <summary>
    ''' Closure-level F6/F7 copy: values are taken unchanged, and a null value clears the target.
    ''' The RD flag writes the reference's Reidenfarbe into the closure data under the key "RD".
    ''' </summary>
    Public Shared Sub CopyF6OrF7(ByRef referenceRow As DsAuftrag.SchliessungenRow, ByVal currentRow As DsAuftrag.SchliessungenRow, ByVal col As CopyColumn)
        If (Not currentRow Is Nothing) AndAlso (Not referenceRow Is Nothing) Then
            If ((col And CopyColumn.SchliessungsBezeichnung) = CopyColumn.SchliessungsBezeichnung) Then
                If referenceRow.IsBezeichnungNull Then
                    currentRow.SetBezeichnungNull()
                Else
                    currentRow.Bezeichnung = referenceRow.Bezeichnung
                End If
            End If
            If ((col And CopyColumn.SobezSchliessung) = CopyColumn.SobezSchliessung) Then
                If referenceRow.IsSobezNull Then
                    currentRow.SetSobezNull()
                Else
                    currentRow.Sobez = referenceRow.Sobez
                End If
            End If
            If ((col And CopyColumn.RD) = CopyColumn.RD) Then
                currentRow.SetSchliessungsdatenUnique("RD", referenceRow.Reidenfarbe)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the flagged columns of a position unchanged. SPos, article, electronic type and
    ''' length go through their own managers. It runs only when both rows exist and the current row
    ''' is not read-only.
    ''' </summary>
    Public Sub CopyF6OrF7(ByVal referenceRow As DsAuftrag.PositionenRow, ByVal currentRow As DsAuftrag.PositionenRow, ByVal col As CopyColumn, ByVal conformation As ConformationDelegate)
        If (Not currentRow Is Nothing) AndAlso (Not referenceRow Is Nothing) AndAlso Not currentRow.IsReadOnly Then
            Dim orderDataSet = CType(currentRow.Table.DataSet, DsAuftrag)

            If ((col And CopyColumn.Bezeichnung1) = CopyColumn.Bezeichnung1) Then
                If referenceRow.IsBezeichnung1Null Then
                    currentRow.SetBezeichnung1Null()
                Else
                    currentRow.Bezeichnung1 = referenceRow.Bezeichnung1
                End If
            End If
            If ((col And CopyColumn.Bezeichnung2) = CopyColumn.Bezeichnung2) Then
                If referenceRow.IsBezeichnung2Null Then
                    currentRow.SetBezeichnung2Null()
                Else
                    currentRow.Bezeichnung2 = referenceRow.Bezeichnung2
                End If
            End If
            ' As in CopyF4, a cylinder-group pseudoposition takes only the two Bezeichnung
            ' columns.
            If currentRow.IsCylinderGroupPseudoposition Then
                Exit Sub
            End If

            If (((col And CopyColumn.SPos) = CopyColumn.SPos)) Then
                Dim anlagenType = referenceRow.AuftragsKopfRow.AnlagenTyp
                ' The A5 seed is the Sobez of the reference's electronic closure, or an empty
                ' string if there is none. It is counted forward and then made unique for the
                ' current position.
                If (anlagenType = AnlagenTyp.A5Zylinder) Then
                    Dim referenceString = String.Empty
                    If (Not referenceRow.IsESchliessungenIDNull) AndAlso (Not referenceRow.ESchliessungenRow.IsSobezNull) Then
                        referenceString = referenceRow.ESchliessungenRow.Sobez
                    End If
                    SetUniqueA5Marking(currentRow, referenceString.CountForward)
                Else
                    ' The IF20_Zusatzschloss seed is the reference closure's GetSchliessungsNr
                    ' value, or an empty string without a closure.
                    If (anlagenType = AnlagenTyp.IF20_Zusatzschloss) Then
                        Dim referenceString = String.Empty
                        If (Not referenceRow.IsSchliessungenIDNull) Then
                            referenceString = referenceRow.SchliessungenRow.GetSchliessungsNr()
                        End If
                        SetUniqueVersoMarking(currentRow, referenceString.CountForward)
                    Else
                        If (anlagenType = AnlagenTyp.IF20_xCliq AndAlso (Not referenceRow.IsESchliessungenIDNull)) Then
                            currentRow.SchliessungenRow = currentRow.MyDataSet.Schliessungen.GetPlusCliqSchliessung()
                        Else
                            ' Other types point the current position at the reference's own
                            ' closure, going through the conformation delegate.
                            ChangeSchliessungForPosition(currentRow, referenceRow.SchliessungenRow, conformation)
                        End If
                    End If
                End If
            End If
            ' The length flags build a LengthPart mask. LA alone gives LengthA; LA and LB give
            ' LengthA Or LengthB. ArticleManager.CopyAttributeL merges the first valid "L"
            ' features of both rows, either of which may be Nothing, and the result replaces the
            ' current "L".
            If (((col And CopyColumn.LA) = CopyColumn.LA) OrElse ((col And CopyColumn.LB) = CopyColumn.LB)) Then
                Dim refRow = referenceRow.GetMerkmaleValidRows("L").FirstOrDefault()
                Dim currRow = currentRow.GetMerkmaleValidRows("L").FirstOrDefault()
                Dim parts As LengthPart = LengthPart.None
                If ((col And CopyColumn.LA) = CopyColumn.LA) Then
                    parts = LengthPart.LengthA
                End If
                If ((col And CopyColumn.LB) = CopyColumn.LB) Then
                    parts = parts Or LengthPart.LengthB
                End If
                Dim value = Parent.ArticleManager.CopyAttributeL(refRow, currRow, parts)
                currentRow.SetMerkmalUnique("L", value)
            End If
            ' An absent or null "OF" feature on the reference writes Nothing to the current
            ' position.
            If ((col And CopyColumn.OF) = CopyColumn.OF) Then
                Dim refRow = referenceRow.GetMerkmaleValidRows("OF").FirstOrDefault()
                Dim value As String = Nothing
                If (Not refRow Is Nothing) AndAlso Not refRow.IsAuspraegungNull Then
                    value = refRow.Auspraegung
                End If
                currentRow.SetMerkmalUnique("OF", value)
            End If
            If ((col And CopyColumn.Artikel) = CopyColumn.Artikel) Then
                CopyArticleForPosition(referenceRow, currentRow, conformation)
                ' After the article copy, an IF20_xCliq reference with an electronic closure also
                ' moves the current position to the PlusCliq closure, the same as the SPos branch.
                If (referenceRow.AuftragsKopfRow.AnlagenTyp = AnlagenTyp.IF20_xCliq AndAlso (Not referenceRow.IsESchliessungenIDNull)) Then
                    currentRow.SchliessungenRow = currentRow.MyDataSet.Schliessungen.GetPlusCliqSchliessung()
                End If
            End If
            If ((col And CopyColumn.SobezS) = CopyColumn.SobezS) Then
                If referenceRow.IsSobezSNull Then
                    currentRow.SetSobezSNull()
                Else
                    currentRow.SobezS = referenceRow.SobezS
                End If
            End If
            If ((col And CopyColumn.SobezZ) = CopyColumn.SobezZ) Then
                If referenceRow.IsSobezZNull Then
                    currentRow.SetSobezZNull()
                Else
                    currentRow.SobezZ = referenceRow.SobezZ
                End If
            End If
            ' The electronic type is taken from the reference's ECylinderType and applied through
            ' SetElektronicType with the conformation delegate.
            If ((col And CopyColumn.ESchliessung) = CopyColumn.ESchliessung) Then
                Dim cylinderType = referenceRow.ECylinderType
                SetElektronicType(currentRow, cylinderType, conformation)
            End If
            ' Counts and the series profile are written through SetValueIfNeeded with the matching
            ' column of the current dataset.
            If ((col And CopyColumn.AnzahlS) = CopyColumn.AnzahlS) Then
                SqlHelper.SetValueIfNeeded(currentRow, orderDataSet.Positionen.AnzahlSColumn, referenceRow.AnzahlS)
            End If
            If ((col And CopyColumn.AnzahlZ) = CopyColumn.AnzahlZ) Then
                SqlHelper.SetValueIfNeeded(currentRow, orderDataSet.Positionen.AnzahlZColumn, referenceRow.AnzahlZ)
            End If
            If ((col And CopyColumn.Serienprofil) = CopyColumn.Serienprofil) Then
                SqlHelper.SetValueIfNeeded(currentRow, orderDataSet.Positionen.SerienprofilColumn, referenceRow.Serienprofil)
            End If
            ' The closure description is copied unchanged only when both positions have a closure;
            ' a null reference value is written as Nothing.
            If ((col And CopyColumn.SchliessungsBezeichnung) = CopyColumn.SchliessungsBezeichnung) AndAlso (Not currentRow.IsSchliessungenIDNull) AndAlso (Not referenceRow.IsSchliessungenIDNull) Then

                Dim referenceSchliessung = referenceRow.SchliessungenRow
                Dim value As String = Nothing
                If Not referenceSchliessung.IsBezeichnungNull Then
                    value = referenceSchliessung.Bezeichnung
                End If
                SqlHelper.SetValueIfNeeded(currentRow.SchliessungenRow, orderDataSet.Schliessungen.BezeichnungColumn, value, False)
            End If

            ' Electronic description and Sobez are copied unchanged, and only when both positions
            ' have an electronic closure.
            If ((col And CopyColumn.ESchliessungBezeichnung) = CopyColumn.ESchliessungBezeichnung OrElse (col And CopyColumn.ESchliessungsSobez) = CopyColumn.ESchliessungsSobez) Then
                If ((Not currentRow.IsESchliessungenIDNull) AndAlso (Not referenceRow.IsESchliessungenIDNull)) Then

                    Dim eSchliessungenRow = referenceRow.ESchliessungenRow
                    If ((col And CopyColumn.ESchliessungBezeichnung) = CopyColumn.ESchliessungBezeichnung) Then

                        Dim value As String = Nothing
                        If Not eSchliessungenRow.IsBezeichnungNull Then
                            value = eSchliessungenRow.Bezeichnung
                        End If
                        SqlHelper.SetValueIfNeeded(currentRow.ESchliessungenRow, orderDataSet.ESchliessungen.BezeichnungColumn, value, False)
                    End If
                    If ((col And CopyColumn.ESchliessungsSobez) = CopyColumn.ESchliessungsSobez) Then

                        Dim value As String = Nothing
                        If Not eSchliessungenRow.IsSobezNull Then
                            value = eSchliessungenRow.Sobez
                        End If
                        SqlHelper.SetValueIfNeeded(currentRow.ESchliessungenRow, orderDataSet.ESchliessungen.SobezColumn, value, False)
                    End If
                End If
            End If
            If ((col And CopyColumn.LieferKlammer) = CopyColumn.LieferKlammer) Then
                currentRow.LieferKlammer = referenceRow.LieferKlammer
            End If
            If ((col And CopyColumn.Auftragsdatum) = CopyColumn.Auftragsdatum) Then
                If referenceRow.IsPRIDARIXAuftragsDatumNull Then
                    currentRow.SetPRIDARIXAuftragsDatumNull()
                Else
                    currentRow.PRIDARIXAuftragsDatum = referenceRow.PRIDARIXAuftragsDatum
                End If
            End If
            If ((col And CopyColumn.AuftragsNr) = CopyColumn.AuftragsNr) Then
                currentRow.KundenLieferDokuAuftragsNr = referenceRow.KundenLieferDokuAuftragsNr
            End If
            ' If both rows have no order marking, the current row becomes "U". The reference's
            ' marking is then copied unless either row holds "A" or "F". Example: reference "U"
            ' with current "A" leaves "A".
            Dim skipValues As String() = {"A", "F"}
            If (referenceRow.IsAuftragskennzeichenIDNull AndAlso currentRow.IsAuftragskennzeichenIDNull) Then
                currentRow.AuftragskennzeichenID = "U"
            End If
            If ((Not skipValues.Contains(referenceRow.AuftragskennzeichenID)) AndAlso (Not skipValues.Contains(currentRow.AuftragskennzeichenID))) Then
                currentRow.AuftragskennzeichenID = referenceRow.AuftragskennzeichenID
            End If
            ' Any marking other than "A" clears SeiteZeile, so only "A" positions keep their page
            ' and line.
            If (Not currentRow.IsAuftragskennzeichenIDNull) AndAlso (currentRow.AuftragskennzeichenID <> "A") Then
                currentRow.SetSeiteZeileNull()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works out the seed for the next marking from the reference and writes a unique marking into
    ''' the current position. A5Zylinder uses the electronic Sobez and IF20_Zusatzschloss uses
    ''' SchliessungsNr. Other types change nothing.
    ''' </summary>
    Private Sub SetNextMarking(ByVal referenceRow As DsAuftrag.PositionenRow, ByVal currentRow As DsAuftrag.PositionenRow)
        Dim anlagenType = referenceRow.AuftragsKopfRow.AnlagenTyp
        Dim mark = ""
        ' If there is no electronic closure, ?. yields Nothing, the comparison with False is not
        ' True, and the seed stays empty.
        If (anlagenType = AnlagenTyp.A5Zylinder AndAlso referenceRow.ESchliessungenRow?.IsSobezNull() = False) Then
            mark = referenceRow.ESchliessungenRow.Sobez
        End If
        If (anlagenType = AnlagenTyp.IF20_Zusatzschloss AndAlso Not referenceRow.IsSchliessungenIDNull AndAlso Not referenceRow.SchliessungenRow.IsSchliessungsNrNull) Then
            mark = referenceRow.SchliessungenRow.SchliessungsNr
        End If
        ' Membership in a cylinder group overrides the earlier seed with the last existing marking
        ' of that group.
        If referenceRow.IsInCylinderGroup Then
            mark = referenceRow.MyDataSet.GetExistingZylinderMarkingsInGroup(referenceRow.ESchliessungenRow.EGruppenRow.ID).Last()
        End If

        ' The seed is counted forward before being made unique. Example: for an A5 reference, the
        ' reference Sobez passes through CountForward and then SetUniqueA5Marking.
        If (anlagenType = AnlagenTyp.A5Zylinder) Then
            SetUniqueA5Marking(currentRow, mark.CountForward())
        End If
        If (anlagenType = AnlagenTyp.IF20_Zusatzschloss) Then
            SetUniqueVersoMarking(currentRow, mark.CountForward())
        End If
    End Sub

#End Region


End Class
