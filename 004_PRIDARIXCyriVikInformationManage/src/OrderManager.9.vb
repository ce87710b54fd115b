' Keeps the marking numbers of order positions unique and builds the mass determination (quantity
' summary) table for an order. The two SetUnique methods trim the requested marking and return
' early when nothing changes. Otherwise they create, clear or detach the linked closure rows, then
' let the matching GetNextFree function count forward until the closure reports the marking as
' unique. GetMassDetermination first has GetMassDeterminationBody fill the detail rows; that call
' resets the shared DicArtikelStrings and the ByRef lock and key sums. It then appends electronic
' type rows and group sum rows, and ends with an overall total built from those sums.
Imports PRIDARIX.Datenbank
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.Math
Imports System.Runtime.Serialization.Formatters.Binary
Imports PRIDARIX.Configuration.IKSystemConfiguration
Imports System.Linq
Imports PRIDARIX.CyriVik.Common

Partial Public Class OrderManager
    Inherits PRIDARIX.CyriVik.InformationManager.ManagerBase

#Region " Markings "
    ''' <summary>
    ''' Writes the marking into the Sobez of the position's E-closure row, creating that row when it
    ''' is missing. A trimmed marking equal to the old one, both values being empty, or a cylinder
    ''' group pseudoposition all leave the data untouched; e.g. old "12" and marking " 12 " trims to
    ''' "12" and returns at once.
    ''' </summary>
    Public Sub SetUniqueA5Marking(ByVal positionenRow As DsAuftrag.PositionenRow, ByVal marking As String)
        Dim eSchliessung As DsAuftrag.ESchliessungenRow = Nothing
        If Not positionenRow.IsESchliessungenIDNull Then
            eSchliessung = positionenRow.ESchliessungenRow
        End If
        Dim oldMarking As String = Nothing
        If eSchliessung IsNot Nothing AndAlso Not eSchliessung.IsSobezNull Then
            oldMarking = eSchliessung.Sobez
        End If

        If marking IsNot Nothing Then
            marking = marking.Trim()
        End If

        If String.IsNullOrEmpty(oldMarking) AndAlso String.IsNullOrEmpty(marking) Then
            Return
        End If

        If (Not String.IsNullOrEmpty(oldMarking)) AndAlso oldMarking = marking Then
            Return
        End If

        'exit if pseudorow
        If positionenRow.IsCylinderGroupPseudoposition Then
            Return
        End If

        ' An empty new marking only clears Sobez; the E-closure row and its link to the position
        ' are kept.
        If String.IsNullOrEmpty(marking) Then
            If eSchliessung IsNot Nothing Then
                eSchliessung.SetSobezNull()
            End If
            Return 'paths below will only assign new or existing cliq marking, so exiting here
        End If

        'from here on only valid markings

        Dim relClosure As DsAuftrag.SchliessungenRow
        ' A position without a closure is attached to the first closure whose
        ' CheckECliqMarkingIsUnique returns False for this marking; when there is none,
        ' FirstOrDefault yields Nothing and that is passed on.
        If Not positionenRow.IsSchliessungenIDNull Then
            relClosure = positionenRow.SchliessungenRow
        Else
            relClosure = positionenRow.MyDataSet.Schliessungen.FirstOrDefault(Function(closure) Not closure.CheckECliqMarkingIsUnique(marking))
            ChangeSchliessungForPosition(positionenRow, relClosure, Nothing)
        End If

        If eSchliessung Is Nothing Then
            Dim cylinderType = positionenRow.ECylinderType
            ' Sperr-, Stanz- and ProfilNrZHED cylinders get SLKZylinder on the new E-closure row
            ' only; the position's own cylinder type is not changed here.
            If {ECylinderType.Sperrzylinder, ECylinderType.Stanzzylinder, ECylinderType.ProfilNrZHED}.Contains(cylinderType) Then
                cylinderType = ECylinderType.SLKZylinder
            End If
            eSchliessung = CType(positionenRow.Table.DataSet, DsAuftrag).ESchliessungen.AddNewESchliessungenRow(relClosure, Nothing, ESchliessungsArt.Engineering, cylinderType, Nothing)
            ' The new row must be linked before GetNextFreeA5Marking runs, so that later reads
            ' through positionenRow.ESchliessungenRow find it.
            positionenRow.ESchliessungenID = eSchliessung.ID
        End If

        ' The requested marking is only the start value; if it is taken, the stored Sobez is the
        ' next value that passes the uniqueness check and so can differ from the input.
        eSchliessung.Sobez = GetNextFreeA5Marking(eSchliessung, marking)
    End Sub

    ''' <summary>
    ''' Returns a free marking starting with 'startNo'
    ''' </summary>
    Private Function GetNextFreeVersoMarking(ByVal forClosureRow As DsAuftrag.SchliessungenRow, ByVal startNo As String) As String
        ' An empty start value begins at "1". When CountForward returns its input unchanged, the
        ' search restarts at "1" instead of repeating the same value.
        Dim tempMarking As String = startNo
        If String.IsNullOrEmpty(tempMarking) Then
            tempMarking = "1"
        End If
        While Not forClosureRow.CheckVersoMarkingIsUnique(tempMarking)
            Dim newMarking As String = StringExtensionsclass.CountForward(tempMarking)
            If newMarking = tempMarking Then
                tempMarking = "1"
            Else
                tempMarking = newMarking
            End If
        End While
        Return tempMarking
    End Function

    ''' <summary>
    ''' Same search as GetNextFreeVersoMarking, but uniqueness is checked through the E-closure's
    ''' CheckECliqMarkingIsUnique.
    ''' </summary>
    Private Function GetNextFreeA5Marking(ByVal forEClosure As DsAuftrag.ESchliessungenRow, ByVal startNo As String) As String
        Dim tempMarking As String = startNo
        If String.IsNullOrEmpty(tempMarking) Then
            tempMarking = "1"
        End If
        While Not forEClosure.CheckECliqMarkingIsUnique(tempMarking)
            Dim newMarking As String = StringExtensionsclass.CountForward(tempMarking)
            If newMarking = tempMarking Then
                tempMarking = "1"
            Else
                tempMarking = newMarking
            End If
        End While
        Return tempMarking
    End Function

    ''' <summary>
    ''' Same flow as SetUniqueA5Marking, but it works on SchliessungsNr of the mechanical closure.
    ''' An empty new number removes the closure entirely instead of clearing a field.
    ''' </summary>
    Public Sub SetUniqueVersoMarking(ByVal positionenRow As DsAuftrag.PositionenRow, ByVal closureNo As String)
        Dim closure As DsAuftrag.SchliessungenRow = Nothing
        If Not positionenRow.IsSchliessungenIDNull Then
            closure = positionenRow.SchliessungenRow
        End If
        Dim oldMarking As String = Nothing
        If closure IsNot Nothing AndAlso Not closure.IsSchliessungsNrNull Then
            oldMarking = closure.SchliessungsNr
        End If

        If closureNo IsNot Nothing Then
            closureNo = closureNo.Trim()
        End If

        If String.IsNullOrEmpty(oldMarking) AndAlso String.IsNullOrEmpty(closureNo) Then
            Return
        End If
        If (Not String.IsNullOrEmpty(oldMarking)) AndAlso oldMarking = closureNo Then
            Return
        End If
        If String.IsNullOrEmpty(closureNo) Then
            If closure IsNot Nothing Then
                ' The position's reference is nulled before Delete, so the position never points
                ' at a deleted row.
                positionenRow.SetSchliessungenIDNull()
                closure.Delete()
            End If
            Return
        End If

        If closure Is Nothing Then
            ' A missing closure is created for the position's AnlagenKopfId and attached through
            ' ChangeSchliessungForPosition before its number is set.
            closure = positionenRow.MyDataSet.Schliessungen.AddNewSchliessungenRow(positionenRow.AnlagenKopfId, Nothing, Nothing, Nothing, "E", "N")
            ChangeSchliessungForPosition(positionenRow, closure, Nothing)
        End If

        closure.SchliessungsNr = GetNextFreeVersoMarking(closure, closureNo)

        Dim cylinderType = positionenRow.ECylinderType
        If Not IsNothing(positionenRow.ESchliessungenRow) Then
            If Not {ECylinderType.Sperrzylinder, ECylinderType.Stanzzylinder, ECylinderType.ProfilNrZHED}.Contains(cylinderType) Then
                positionenRow.ECylinderType = cylinderType
            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Returns Nothing for a missing view. typ (default 1) is passed to GetMassDeterminationBody
    ''' and chooses which row builder fills the detail rows.
    ''' </summary>
    Public Shared Function GetMassDetermination(ds As DsAuftrag, positionenView As DataView, dsArtikel As DsArtikel, Optional typ As Integer = 1) As dsInternalData.MassDeterminationDataTable
        If positionenView Is Nothing Then Return Nothing

        Dim sumkey As Integer = 0
        Dim sumLock As Integer = 0

        Dim dsMass = New dsInternalData

        ' These two technology flags decide whether GS/HS closures appear as separate article rows
        ' or as one group key sum, and whether over-plus keys are evaluated.
        Dim isTechnologyBus = Enums.Technologie.BUS = ds.Kopf.Technology
        Dim isTechnologyWorkEnvironment = Enums.Technologie.WORKENVIRONMENT = ds.Kopf.Technology

        DicArtikelStrings.Clear()
        'first add all installation and article rows and sum keys and locks
        GetMassDeterminationBody(dsMass, positionenView, DetailLevel.Installation Or DetailLevel.Article, sumLock, sumkey, typ)

        'second set the filter for the view ordered by default ordering
        With dsMass.MassDetermination
            ' Sorting on IsSumRow first keeps rows grouped by their sum group, then by SortType
            ' and article text.
            .DefaultView.Sort = $"{.IsSumRowColumn.ColumnName}, {.SortTypeColumn.ColumnName}, {.ArticleStringColumn.ColumnName}"
        End With

        ' Key quantity of electronic key positions (PositionenArt 2, not programming keys), Z plus
        ' S; e.g. AnzahlZ 3 and AnzahlS 2 add 5. It feeds the summary row and the grand total.
        Dim sumSzCount = (From p In ds.Positionen
                          Where p.IsValid AndAlso p.PositionenArt = 2 AndAlso Not p.IsProgrammierSchluessel
                          Select p.AnzahlZ + p.AnzahlS).Sum()

        'separate details for epositions
        For Each posi In (From p In ds.Positionen
                          Where p.IsValid AndAlso p.PositionenArt = 2 AndAlso Not p.IsProgrammierSchluessel).ToList
            ' Literal zeros are passed for the running sums, so these type rows do not change
            ' sumLock or sumkey.
            AddMassDeterminationRow(dsMass, DetailLevel.Type, posi, 0, 0)
        Next

        'fill table with sum rows; 
        'sum rows have to be at the end of the table, so that the class MassDeterminationPart2 stays consistent!!!
        Dim sumElektronik = (From p In ds.Positionen
                             Where p.IsValid AndAlso p.IsElectronic AndAlso p.PositionenArt <> 2 AndAlso Not p.IsProgrammierSchluessel
                             Select p.AnzahlZ).Sum

        'zusammenfassung zusatzzylinder hinzugefügt
        Dim numberOfExtensions = ArticleConfigurator.GetNumberOfExtensions(dsArtikel, positionenView)
        ' The extensions row is added only when at least one extension exists.
        If numberOfExtensions > 0 Then
            dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_Extensions, numberOfExtensions, 0, 1, 0, String.Empty, String.Empty, 8)
        End If

        Dim sumSobezZ, sumSobezS As Integer
        ' GetSobezCount adds to the two variables without resetting them, so they must start at
        ' zero, as these fresh locals do.
        GetSobezCount(ds, positionenView, sumSobezS, sumSobezZ)
        If sumSobezZ + sumSobezS > 0 Then
            dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_SumSobez, sumSobezS, sumSobezZ, 5, 0, String.Empty, String.Empty, 8)
        End If

        Dim sumGhs As Integer = 0
        Dim sumGfs As Integer = 0
        Dim sumGS As Integer = 0
        For Each posi In (From p In ds.Positionen
                          Where p.IsValid AndAlso Not p.IsSchliessungenIDNull AndAlso Not p.SchliessungenRow.IsSchliessungsArtIDNull AndAlso Not p.PositionenArt = 2)
            ' GFS and GHS are summed by S quantity per closure type. Other closure type IDs are
            ' ignored here.
            Select Case posi.SchliessungenRow.SchliessungsArtID
                Case "GFS"
                    sumGfs += posi.AnzahlS
                Case "GHS"
                    sumGhs += posi.AnzahlS
                Case "GS", "HS"
                    ' For Bus and WorkEnvironment each GS/HS position becomes its own article row;
                    ' otherwise its S quantity goes only into sumGS, which the grand total adds
                    ' later.
                    If isTechnologyWorkEnvironment Or isTechnologyBus Then
                        AddMassDeterminationRow(dsMass, DetailLevel.Article, posi, sumLock, sumkey)
                    Else
                        sumGS += posi.AnzahlS
                    End If
            End Select
        Next

        If sumGhs > 0 Then
            dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_SumGHS, 0, sumGhs, 1, 0, String.Empty, String.Empty, 8)
        End If
        If sumGfs > 0 Then
            dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_SumGFS, 0, sumGfs, 2, 0, String.Empty, String.Empty, 8)
        End If
        If sumGS > 0 Then
            dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_SumGroupKey, 0, sumGS, 3, 0, String.Empty, String.Empty, 8)
        End If
        If sumSzCount + sumElektronik > 0 Then
            dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_SumEPositions, sumElektronik, sumSzCount, 4, 0, String.Empty, String.Empty, 8)
        End If

        ' Web hosting counts are reported only for read-only SPL orders or web hosting orders.
        If ds.Kopf.IsReadOnlySpl OrElse ds.Kopf.AuftragsArt = AuftragsArt.WebHosting Then
            Dim webItems = ds.Positionen.GetAnzahlWebHostingPositionen()
            Dim webMecItems = ds.Positionen.GetAnzahlMecanicalWebHostingPositionen()

            If webItems > 0 Then
                dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_NumberOfWebHostingPositions, webItems, 0, 5, 0, String.Empty, String.Empty, 8)
            End If
            If webMecItems > 0 Then
                dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_NumberOfMecanicalWebHostingPositions, webMecItems, 0, 5, 0, String.Empty, String.Empty, 8)
            End If
        End If
        'valid resulteting keys
        If Not isTechnologyBus And Not isTechnologyWorkEnvironment Then
            Dim valid = True
            ' GetOverplusKeyCount reports validity through the ByRef flag; an invalid result still
            ' produces the row, even with zero keys, and marks it with a RowError.
            Dim overPlusKeys = ArticleConfigurator.GetOverplusKeyCount(ds, valid)
            If overPlusKeys > 0 OrElse Not valid Then
                Dim drNewMass = dsMass.MassDetermination.NewMassDeterminationRow
                drNewMass.ArticleString = PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_OverPlusKeys
                drNewMass.NumberOfLocks = 0
                drNewMass.NumberOfKeys = overPlusKeys
                drNewMass.IsSumRow = 6
                drNewMass.PositionsCount = 0
                drNewMass.PositionNRs = String.Empty
                drNewMass.ArtikelNr = String.Empty
                drNewMass.SortType = 8
                If Not valid Then drNewMass.RowError = PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_OverPlusKeysError
                dsMass.MassDetermination.AddMassDeterminationRow(drNewMass)
            End If
        End If

        ' Customer delivery documents are counted per row, not by quantity. PositionenArt 1 goes
        ' to the A5 count and everything else to the other count; e.g. two Art-1 rows and one
        ' Art-0 row give 2 and 1.
        If ds.Kopf.IsReadOnlySpl Then
            'count "kundenlieferdoku" as well
            Dim nrOfItems = 0
            Dim nrOfItemsA5 = 0
            For Each kdoku In (From p In ds.Positionen.AsEnumerable Where p.IsKundenLieferDoku)
                If kdoku.PositionenArt = 1 Then
                    nrOfItemsA5 += 1
                Else
                    nrOfItems += 1
                End If
            Next
            If nrOfItemsA5 + nrOfItems > 0 Then dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_CountCustDeliveryDocu, nrOfItems, nrOfItemsA5, 7, 0, String.Empty, String.Empty, 8)
        End If

        ' Grand total: locks come from the body sums, and keys add the body keys, electronic key
        ' quantity, GS, GFS and GHS. For example 10 + 5 + 4 + 0 + 2 = 21. Sobez, extension, web
        ' hosting and over-plus counts are not included.
        dsMass.MassDetermination.AddMassDeterminationRow(PRIDARIX.CyriVik.Localisation.Properties.Resources.MassDetermination_SumOverAll, sumLock, sumkey + sumSzCount + sumGS + sumGfs + sumGhs, 8, 0, String.Empty, String.Empty, 16)

        Return dsMass.MassDetermination

    End Function
    ''' <summary>
    ''' First adds S and Z quantities of view positions whose own SobezS/SobezZ is neither blank nor
    ''' "-". Closure-based and electronic-key counts are added only in the cases guarded below.
    ''' </summary>
    Private Shared Sub GetSobezCount(ds As DsAuftrag, positionenView As DataView, ByRef anzSobezZ As Integer, ByRef anzSobezS As Integer)
        For index = 0 To positionenView.Count - 1
            Dim posi = CType(positionenView(index).Row, DsAuftrag.PositionenRow)
            If Not posi.IsSobezSNull() AndAlso Not String.IsNullOrWhiteSpace(posi.SobezS) AndAlso posi.SobezS <> "-" Then
                anzSobezS += posi.AnzahlS
            End If
            If Not posi.IsSobezZNull() AndAlso Not String.IsNullOrWhiteSpace(posi.SobezZ) AndAlso posi.SobezZ <> "-" Then
                anzSobezZ += posi.AnzahlZ
            End If
        Next

        'alle positionenlevel
        If ds.Schliessungen.Rows.Count = 0 OrElse positionenView.RowFilter <> "PositionenArt = 0" Then Return
        'die schliessungen, attention: ist absichtlich!!!!!!!!!!
        For Each posi In (From p In ds.Positionen
                          Where p.IsValid AndAlso Not p.IsSchliessungenIDNull AndAlso p.PositionenArt = 1 AndAlso Not p.IsElectronic).ToList
            ' A closure's Sobez takes precedence over the position's SobezS, so each A5 position
            ' is counted at most once. Here only the exact values "", "-" and "." are excluded, so
            ' whitespace-only markings count.
            If Not posi.SchliessungenRow.IsSobezNull _
                        AndAlso Not (From it In {String.Empty, "-", "."} Where it = posi.SchliessungenRow.Sobez).Any Then
                anzSobezS += posi.AnzahlS
            ElseIf Not posi.IsSobezSNull AndAlso Not (From it In {String.Empty, "-", "."} Where it = posi.SobezS).Any Then
                anzSobezS += posi.AnzahlS
            End If
        Next

        '----- Adding all electronical Netzwesen anzahl s as SobezCount
        anzSobezS += (From posi In ds.Positionen
                      Where posi.IsValid AndAlso posi.PositionenArt = 2 AndAlso Not posi.IsSobezSNull
                      Select posi.AnzahlS).Sum()

    End Sub
    ''' <summary>
    ''' Resets both sums and DicArtikelStrings before adding one row per view position. typ 0 uses
    ''' AddMassDeterminationRow with the given detail level, typ 1 uses
    ''' AddMassDeterminationRowType2, and any other value adds no rows while leaving the sums at
    ''' zero.
    ''' </summary>
    Friend Shared Sub GetMassDeterminationBody(dsMass As dsInternalData, positionenView As DataView, details As DetailLevel, ByRef sumLock As Integer, ByRef sumKey As Integer, Optional typ As Integer = 0)
        sumLock = 0
        sumKey = 0

        DicArtikelStrings.Clear()

        If dsMass Is Nothing Then dsMass = New dsInternalData
        For index = 0 To positionenView.Count - 1
            Dim posi = CType(positionenView(index).Row, DsAuftrag.PositionenRow)
            Select Case typ
                Case 0
                    AddMassDeterminationRow(dsMass, details, posi, sumLock, sumKey)
                Case 1
                    ' The electronic keys of a view holding them are left to GetMassDetermination,
                    ' which adds each of them once ("separate details for epositions").
                    If posi.PositionenArt = PositionenArt.ESchlüssel AndAlso Not posi.IsProgrammierSchluessel Then Continue For
                    AddMassDeterminationRowType2(dsMass, details, posi, sumLock, sumKey)
            End Select

        Next

    End Sub


End Class
