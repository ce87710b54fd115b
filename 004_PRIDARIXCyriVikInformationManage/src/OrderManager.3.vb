' Builds new orders for OrderManager from an order that has been copied. One path clones a whole
' order under fresh identities, another rebuilds an order from a summary of its positions, and a
' third extends a PlusCliq order with new E-keys that continue the markings of the group's last
' key. The two paste methods follow the same sequence: mark the source rows as Added, give them
' new Guid IDs, merge them into the empty dataset from GetNewOrder with constraints switched off,
' call PrepareNewOrder, and then strip header features that describe the old order's environment.
' A private helper copies article number and features from one position to another.
Imports System.Collections.Generic
Imports System.Linq
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.DataAccessLayer.TableValues
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common.Enums

Partial Public Class OrderManager
	Inherits ManagerBase

    ''' <summary>
    ''' Returns the order built by CreateNewPlusCliqOrder with quantity extra keys in eGroup's copy.
    ''' The copy is found through IDMaster = eGroup.ID, and Single throws if there is no such group
    ''' or more than one. After the call, eClosureRow holds the last key added. If quantity is 0 or
    ''' less, the loop does not run and eClosureRow keeps the caller's value.
    ''' </summary>
    Public Function PasteAsNewPlusCliqExtensionWithNewEKey(copiedSource As DsAuftrag, eGroup As DsAuftrag.EGruppenRow, ByRef eClosureRow As DsAuftrag.ESchliessungenRow, quantity As Integer, curUser As DsBenutzer.BenutzerRow, userConfig As UserConfigNeu.UserConfig) As DsAuftrag

        'erzeuge neuen Auftrag mit der E-Gruppe des Quellauftrags
        Dim newOrder As DsAuftrag = CreateNewPlusCliqOrder(copiedSource, curUser, userConfig)
        Dim newOrderEGroup As DsAuftrag.EGruppenRow = newOrder.EGruppen.Single(Function(egr) egr.IDMaster = eGroup.ID)

        Dim systemType = newOrder.AnlagenTyp

        ' The marking and name of each new key are derived from the key before it, starting from
        ' the group's current last key.
        Dim lastEClosureRow = newOrderEGroup.GetLastKey
        Dim existingEClosureRows As List(Of DsAuftrag.ESchliessungenRow) = newOrderEGroup.GetESchliessungenRows().ToList

        ' Positions are read from the source order under the source group ID, not from the new
        ' order.
        Dim lastPositionsInEGroup As List(Of DsAuftrag.PositionenRow) = copiedSource.Positionen.GetEGroupPositions(eGroup.ID).ToList

        'erzeuge quantity neue Schliessungen
        For addCount As Integer = 1 To quantity
            ' lastPosition starts as Nothing and is handed to AddKey. The article copy further
            ' down writes to it, so it is expected to come back set.
            Dim lastPosition As DsAuftrag.PositionenRow = Nothing
            eClosureRow = newOrderEGroup.AddKey(lastPosition)

            'chip- und zylinderkennung fortzählen
            If lastEClosureRow IsNot Nothing AndAlso Not lastEClosureRow.IsSobezNull AndAlso (systemType = AnlagenTyp.ProfilELO OrElse systemType = AnlagenTyp.DefaultElo) Then
                Dim fwSobez As String = lastEClosureRow.Sobez.CountForward
                If newOrder.ESchliessungen.CheckECliqMarkingIsUnique(fwSobez, eClosureRow.ID, True) Then
                    eClosureRow.SetUniqueMarking(fwSobez, False)
                End If

            End If

            ' The previous key's name is reused while no key in the group carries it. Otherwise
            ' the counted-forward name is used, provided it fits the column length; if it does not
            ' fit, the name from AddKey stays.
            If lastEClosureRow IsNot Nothing AndAlso Not lastEClosureRow.IsBezeichnungNull Then
                If existingEClosureRows.All(Function(sr) sr.Bezeichnung <> lastEClosureRow.Bezeichnung) Then
                    eClosureRow.Bezeichnung = lastEClosureRow.Bezeichnung
                Else
                    Dim fwBezeichnung As String = lastEClosureRow.Bezeichnung.CountForward
                    If (fwBezeichnung.Length <= newOrder.ESchliessungen.BezeichnungColumn.MaxLength) Then
                        eClosureRow.Bezeichnung = fwBezeichnung
                    End If
                End If

            End If

            'Prüfe auf Einzelposition, nehme diese
            If (From p In lastPositionsInEGroup Select p.ArtikelString).Distinct().Count = 1 Then 'alle gleiche Artikel verwendet?
                lastPosition.ArtikelNr = lastPositionsInEGroup.First.ArtikelNr

                'Artikel Merkmale übertragen, wobei illegale Merkmale übersprungen werden
                For Each oldPosMerkm In lastPositionsInEGroup.First.ArtikelMerkmale
                    If Not BasicHelper.CheckIllegalFeatures(oldPosMerkm.Merkmal, oldPosMerkm.Auspraegung) Then _
            lastPosition.SetMerkmalUnique(oldPosMerkm.Merkmal, oldPosMerkm.Auspraegung)
                Next
            End If


            ' Chaining: with quantity 3, the second key counts from the first new key and the
            ' third from the second. Each new key is also added to the name check list.
            lastEClosureRow = eClosureRow

            existingEClosureRows.Add(eClosureRow)
        Next

        Return newOrder

    End Function
    ''' <summary>
    ''' Führt alle zum Übernehmen erforderlichen Steps aus, um einen
    ''' Auftrag zu kopieren, der als Template Anwendung finden soll.
    ''' </summary>
    ''' <param name="copiedSource">Der zu kopierende Auftrag</param>
    Public Function PasteAsNewOrder(copiedSource As DsAuftrag, curUser As DsBenutzer.BenutzerRow, userConfig As UserConfigNeu.UserConfig) As DsAuftrag

        ' Exactly one header row is required. The method alters the rows of copiedSource in place.
        If copiedSource Is Nothing OrElse copiedSource.AuftragsKopf.Rows.Count <> 1 Then Throw New ArgumentOutOfRangeException("copiedSource")

        ' DataRow.SetAdded throws unless a row is Unchanged, so the source rows must have had
        ' their changes accepted. Marking rows Added with new IDs makes them insert as new records
        ' instead of updating the source order.
        For Each es In copiedSource.EFunktionen
            es.SetAdded()
            es.ID = Guid.NewGuid
        Next
        For Each fu In copiedSource.Funktionen
            fu.SetAdded()
            fu.ID = Guid.NewGuid
        Next

        ' Feature rows of each E-key, group and key are re-keyed before their owner row.
        For Each es In copiedSource.ESchliessungen
            For Each eSchMerkm In es.GetMerkmaleValidRows
                eSchMerkm.SetAdded()
                eSchMerkm.MerkmalID = Guid.NewGuid
            Next
            es.SetAdded()
            es.ID = Guid.NewGuid
        Next

        For Each eg In copiedSource.EGruppen
            For Each eGrMerkm In eg.GetMerkmaleValidRows
                eGrMerkm.SetAdded()
                eGrMerkm.MerkmalID = Guid.NewGuid
            Next
            eg.SetAdded()
            eg.ID = Guid.NewGuid
        Next


        For Each sc In copiedSource.Schliessungen
            For Each scMerkm In sc.GetMerkmaleValidRows
                scMerkm.SetAdded()
                scMerkm.MerkmalID = Guid.NewGuid
            Next
            sc.SetAdded()
            sc.ID = Guid.NewGuid
        Next

        For Each fr In copiedSource.AuftragsKopf_AnlagenKopf
            fr.SetAdded()
        Next

        For Each fr In copiedSource.AnlagenKopf
            For Each mr In fr.GetMerkmaleRows
                mr.SetAdded()
                mr.MerkmalID = Guid.NewGuid
            Next
            fr.SetAdded()
            fr.ID = Guid.NewGuid

            ' A plant address is re-keyed only when the plant references one.
            If Not fr.IsAdressenIDNull Then
                Dim ra = fr.AuftragsAdressenRow
                ra.SetAdded()
                ra.ID = Guid.NewGuid
            End If
        Next


        ' The header loses its order numbers, order date link, addresses and done flag, so the
        ' copy starts as an unsubmitted order under the current time.
        Dim nr = copiedSource.AuftragsKopf.Item(0)
        nr.SetAdded()
        nr.ID = Guid.NewGuid
        nr.SetMatrixAuftragsNrNull()
        nr.CustomerStatus = KundenAuftragsStatus.CustomerStatus_OrderCreated_SupplierCheck
        Dim introTime = DateTime.Now
        nr.PridarixStatusDatum = introTime
        nr.AuftragsDatum = introTime

        If Not nr.IsALAAdressenIDNull Then
            Dim ra = nr.AuftragsAdressenRowByFK_ALAAdresse
            ra.SetAdded()
            ra.ID = Guid.NewGuid
        End If

        nr.SetBestellDatumNull()
        nr.SetWunschTerminNull()
        nr.SetAbsenderAdressenIDNull()
        nr.SetBearbeiterAdressenIDNull()
        nr.SetRechnungsAdressenIDNull()
        nr.SetFuerKundeAdressenIDNull()
        nr.SetPRIDARIXAuftragsNrNull()
        nr.SetPridarixStatusDatumNull()
        nr.SetPridarixStatusHinweisNull()
        nr.Erledigt = False

        Dim newOrder As DsAuftrag = GetNewOrder

        Try
            ' Constraints are off while tables are merged one at a time, because rows may
            ' reference tables not yet merged. They are checked again when EnforceConstraints is
            ' set back to True. Any failure, including a constraint violation at that point, is
            ' logged and rethrown.
            newOrder.EnforceConstraints = False
            newOrder.AuftragsAdressen.Merge(copiedSource.AuftragsAdressen)
            newOrder.AuftragsKopf.Merge(copiedSource.AuftragsKopf)
            newOrder.AnlagenKopf.Merge(copiedSource.AnlagenKopf)
            newOrder.AuftragsKopf_AnlagenKopf.Merge(copiedSource.AuftragsKopf_AnlagenKopf)
            newOrder.Schliessungen.Merge(copiedSource.Schliessungen)
            newOrder.Funktionen.Merge(copiedSource.Funktionen)
            newOrder.ESchliessungen.Merge(copiedSource.ESchliessungen)
            newOrder.EGruppen.Merge(copiedSource.EGruppen)
            newOrder.EFunktionen.Merge(copiedSource.EFunktionen)
            newOrder.Positionen.Merge(copiedSource.Positionen)
            newOrder.Merkmale.Merge(copiedSource.Merkmale)
            newOrder.EnforceConstraints = True
        Catch ex As Exception
            If IsErrorEnabled Then Log.Error("Fehler beim Duplizieren eines Auftrags - merge misslungen.", ex)
            Throw
        End Try

        newOrder.AuftragsKopf(0).PRIDARIXAuftrStatusID = "n" 'Status auf new setzen

		' PrepareNewOrder runs on the merged dataset, after the status has been set.
		PrepareNewOrder(newOrder, curUser, userConfig)

        ' These header features describe where and how the source order was made, so they are
        ' removed from the copy.
        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "OS")
        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "CLRVersion")
        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "ProgramVersion")
        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "AuftrArt")
        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "DateLieferDoku")

        Return newOrder

    End Function

    ''' <summary>
    ''' Unlike PasteAsNewOrder, keys, groups, functions and positions are not carried over. The
    ''' order is rebuilt from the positions summarised by article, with new positions attached to a
    ''' reset plant.
    ''' </summary>
    Public Function PasteAsNewOrderFromSummary(copiedSource As DsAuftrag, user As DsBenutzer.BenutzerRow, userConfig As UserConfigNeu.UserConfig) As DsAuftrag

        If copiedSource Is Nothing OrElse copiedSource.AuftragsKopf.Rows.Count <> 1 Then Throw New ArgumentOutOfRangeException("copiedSource")

        Dim internalDs As New dsInternalData
        ' The summary must be taken before Positionen is cleared below, because it reads the
        ' positions through their DefaultView into internalDs.
        GetMassDeterminationBody(internalDs, copiedSource.Positionen.DefaultView, DetailLevel.SubGroupLevel, 0, 0, 0)

        ' After clearing, only the header, plants, plant links and addresses remain from the
        ' source.
        copiedSource.Merkmale.Clear()
        copiedSource.EFunktionen.Clear()
        copiedSource.Funktionen.Clear()
        copiedSource.Positionen.Clear()
        copiedSource.ESchliessungen.Clear()
        copiedSource.EGruppen.Clear()
        copiedSource.TechnischenWerte.Clear()
        copiedSource.Schliessungen.Clear()

        For Each fr In copiedSource.AuftragsKopf_AnlagenKopf
            fr.SetAdded()
        Next

        For Each fr In copiedSource.AnlagenKopf
            ' Plants get new IDs here, and the positions added below take nr.Anlage.ID after this
            ' change.
            fr.SetAdded()
            fr.ID = Guid.NewGuid
        Next

        Dim nr = copiedSource.AuftragsKopf.Item(0)
        nr.SetAdded()
        nr.ID = Guid.NewGuid
        nr.SetMatrixAuftragsNrNull()
        nr.PRIDARIXAuftrStatusID = "n"
        nr.CustomerStatus = KundenAuftragsStatus.CustomerStatus_OrderCreated_SupplierCheck
        Dim introTime = DateTime.Now
        nr.PridarixStatusDatum = introTime
        nr.AuftragsDatum = introTime
        ' The new order is marked as created from mass determination, with status "n" set before
        ' the merge.
        nr.AuftragsArt = Enums.AuftragsArt.AusMassermittlung

        If Not nr.IsALAAdressenIDNull Then
            Dim ra = nr.AuftragsAdressenRowByFK_ALAAdresse
            ra.SetAdded()
            ra.ID = Guid.NewGuid
        End If

        nr.SetWunschTerminNull()
        nr.SetAbsenderAdressenIDNull()
        nr.SetBearbeiterAdressenIDNull()
        nr.SetRechnungsAdressenIDNull()
        nr.SetFuerKundeAdressenIDNull()
        nr.SetPRIDARIXAuftragsNrNull()
        nr.SetPridarixStatusDatumNull()
        nr.SetPridarixStatusHinweisNull()
        nr.Erledigt = False
        'мы всегда создаём новую анлаге при создании из раздела ADS

        nr.Anlage.AnlagenSystem = "E"
        ' The plant is reset to fixed defaults, with system "E" and plant number "0".
        nr.Anlage.ProfilAusfuehrung = "Go"
        nr.Anlage.AnlagenArt = "undefined"
        nr.Anlage.AnlagenNr = "0"

        ' Each summary row becomes one new position of kind "N" on the new header, carrying the
        ' row's article, key count, lock count and article string.
        For Each massPosition As dsInternalData.MassDeterminationRow In internalDs.MassDetermination.Rows
            Dim newPosition = copiedSource.Positionen.AddNewPositionenRow(nr.ID, "N")
            newPosition.AnlagenKopfId = nr.Anlage.ID
            newPosition.ArtikelNr = massPosition.ArtikelNr
            newPosition.AnzahlS = massPosition.NumberOfKeys
            newPosition.AnzahlZ = massPosition.NumberOfLocks
            newPosition.SetArtikelString(massPosition.ArticleString)
        Next

        Dim newOrder As DsAuftrag = GetNewOrder

        Try
            newOrder.EnforceConstraints = False
            newOrder.AuftragsAdressen.Merge(copiedSource.AuftragsAdressen)
            newOrder.AuftragsKopf.Merge(copiedSource.AuftragsKopf)
            newOrder.AnlagenKopf.Merge(copiedSource.AnlagenKopf)
            newOrder.AuftragsKopf_AnlagenKopf.Merge(copiedSource.AuftragsKopf_AnlagenKopf)
            newOrder.Positionen.Merge(copiedSource.Positionen)
            newOrder.Merkmale.Merge(copiedSource.Merkmale)
            newOrder.EnforceConstraints = True
        Catch ex As Exception
            If IsErrorEnabled Then Log.Error("Fehler beim Duplizieren eines Auftrags - merge misslungen.", ex)
            Throw
        End Try

        ' As in PasteAsNewOrder, preparation and feature cleanup run only after a successful
        ' merge.
        PrepareNewOrder(newOrder, user, userConfig)

        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "OS")
        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "CLRVersion")
        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "ProgramVersion")
        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "AuftrArt")
        newOrder.Merkmale.DeleteMerkmalForAuftragskopf(newOrder.AuftragsKopf.Item(0), "DateLieferDoku")

        Return newOrder

    End Function


#Region "CopyArticleForPosition"
    ''' <summary>
    ''' Prüft einige Parameter die von einer EInzelposition zur nächsten übertragen werden.
    ''' </summary>
    ''' <param name="sourcePosition">Die zu kopierende Position</param>
    ''' <param name="destinationPosition">Der Vergleichswert aus der Folgezeile</param>
    Private Sub CopyArticleForPosition(sourcePosition As DsAuftrag.PositionenRow, destinationPosition As DsAuftrag.PositionenRow, conformation As ConformationDelegate)
        ' Both rows are required and are checked before anything is written.
        ValidationHelper.CheckObjectIsNotNull(sourcePosition, "sourcePosition")
        ValidationHelper.CheckObjectIsNotNull(destinationPosition, "destinationPosition")

		' A null article number in the source is copied as null rather than skipped.
		If sourcePosition.IsArtikelNrNull Then
			destinationPosition.SetArtikelNrNull()
		Else
			destinationPosition.ArtikelNr = sourcePosition.ArtikelNr
		End If

		destinationPosition.ArtikelBU = sourcePosition.ArtikelBU
		destinationPosition.ArtikelIstAlias = sourcePosition.ArtikelIstAlias
        ' The destination's features are deleted, except L, OF and those in
        ' MerkmaleToKeepFromDeleting. The source's features, internal ones included, are then
        ' copied under the same exclusions, so the excluded features keep the destination's own
        ' values.
        For Each posMerkm In destinationPosition.GetMerkmaleValidRows.Where(Function(m) m.IsValid AndAlso m.Merkmal <> "L" AndAlso m.Merkmal <> "OF")
            If Not MerkmaleToKeepFromDeleting.Contains(posMerkm.Merkmal) Then posMerkm.Delete()
        Next
        For Each oldPosMerkm In sourcePosition.ArtikelMerkmaleInklInternals
            If Not MerkmaleToKeepFromDeleting.Contains(oldPosMerkm.Merkmal) AndAlso Not (oldPosMerkm.Merkmal = "L"Or oldPosMerkm.Merkmal = "OF") Then _
                destinationPosition.SetMerkmalUnique(oldPosMerkm.Merkmal, oldPosMerkm.Auspraegung)
        Next

        ' The electronic cylinder type is transferred only when the order's plant type is defined
        ' but has no Electronic flag, and the source position is linked to an E-key. The type is
        ' read from that key's ZylinderTyp.
        Dim atyp = sourcePosition.AuftragsKopfRow.AnlagenTyp
        If atyp <> AnlagenTyp.Undefined AndAlso (atyp And AnlagenTyp.Electronic) = 0 AndAlso Not sourcePosition.IsESchliessungenIDNull Then _
            SetElektronicType(destinationPosition, CType(sourcePosition.ESchliessungenRow.ZylinderTyp, ECylinderType), conformation)

    End Sub

#End Region


End Class
