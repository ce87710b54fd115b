' Builds and copies order datasets (DsAuftrag): it indexes the closures of an installation's
' latest lockchart by closure number, adds installation header rows from Sika input, and
' duplicates orders for reuse. Copy and PasteAsNewReOrder work the same way: they mark rows as
' Added and give them fresh GUIDs, so the rows are treated as new records. PasteAsNewReOrder
' processes only positions that are already Added in the pasted dataset. It then filters to Added
' rows, merges them into a fresh order from GetNewOrder, renumbers the positions and calls
' PrepareNewOrder. CreateNewOrderFromSpl first creates the target order, then hands off to an
' overload that takes the order.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper


Partial Public Class OrderManager
    Inherits ManagerBase

    Private Shared ReadOnly HerstellerBuDic As Dictionary(Of Hersteller, ArtikelBu())
    ''' <summary>
    ''' Public and Shared, so every instance and outside code read the same list; ReadOnly fixes
    ''' only the reference, not the list's contents.
    ''' </summary>
    Public Shared ReadOnly MerkmaleToKeepFromDeleting As List(Of String)
    Private Shared ReadOnly DicArtikelStrings As List(Of String)

    Public Event UpdateErrorEvent As Events.UpdateError

    ''' <summary>
    ''' Wraps the dataset in the event arguments and raises UpdateErrorEvent with this manager as
    ''' sender.
    ''' </summary>
    Private Sub OnUpdateError(ds As DsAuftrag)
        Dim e = New Events.UpdateErrorEventArgs(ds)
        RaiseEvent UpdateErrorEvent(Me, e)
    End Sub

    Friend Sub New(dbManager As DbManager, parent As InfoManager)
        MyBase.New(dbManager, parent)
    End Sub

    Private _dataSetWithPreFilledTables As DsAuftrag = Nothing
    ''' <summary>
    ''' Built on the first read and cached, so later reads return the same dataset instance and see
    ''' any changes made to it.
    ''' </summary>
    Public ReadOnly Property DataSetWithPridarixTables As DsAuftrag
        Get
            If _dataSetWithPreFilledTables Is Nothing Then
                _dataSetWithPreFilledTables = DbManager.OrderManager.NewDataSetWithPreFilledTables
            End If

            Return _dataSetWithPreFilledTables
        End Get
    End Property

    ''' <summary>
    ''' Combination of the pridarix SLA number with the pridarix closure number and detected duplicates in both.
    ''' If only pridarix SLA-Numbers are identicial apply in order to match combined Dictionary entry.
    ''' </summary>
    ''' <param name="anlagenNr"></param>
    ''' <returns></returns>
    Public Function CreateDictSchlNr(anlagenNr As String) As Dictionary(Of String, DsAuftrag.SchliessungenRow)
        ' Callers must handle Nothing, which comes back when no lockchart is found or when closure
        ' numbers are duplicated.
        Dim dsAuftrag As DsAuftrag = GetLatestLockchart(anlagenNr)

        ' The duplicate check protects the keyed Add in the loop below, which would throw on a
        ' repeated closure number.
        If dsAuftrag Is Nothing OrElse dsAuftrag.Schliessungen.GetDuplicateSchlNr(AnlagenTyp.Zkat_S).Count > 0 Then
            Return Nothing
        Else
            Dim mDictSchlNr As New Dictionary(Of String, DsAuftrag.SchliessungenRow)

            For Each schl As DsAuftrag.SchliessungenRow In dsAuftrag.Schliessungen
                mDictSchlNr.Add(schl.SchliessungsNr, schl)
            Next

            Return mDictSchlNr
        End If
    End Function

    Public Function AddNewAnlageBySiKa(dsOrder As DsAuftrag, s As Sika) As DsAuftrag.AnlagenKopfRow
        ValidationHelper.CheckObjectIsNotNull(dsOrder, "dsOrder")
        ValidationHelper.CheckObjectIsNotNull(s, "s")

        ' The order needs at least one header row; Nothing, an empty table or a missing table all
        ' raise ArgumentOutOfRangeException.
        If dsOrder.AuftragsKopf Is Nothing OrElse dsOrder.AuftragsKopf.Rows.Count < 1 Then Throw New ArgumentOutOfRangeException("dsOrder")

        ' An invalid Sika adds nothing, not even its string, and yields Nothing.
        If Not s.SikaOk Then Return Nothing

        ' An existing installation row is returned unchanged; only a newly created row receives
        ' the Sika's attributes.
        Dim fAnlage As DsAuftrag.AnlagenKopfRow = dsOrder.AnlagenKopf.FindInstallation(s.AnlagenNummer)

        'Anlage noch nicht vorhanden -> neu anlegen und merken
        If fAnlage Is Nothing Then
            fAnlage = dsOrder.AnlagenKopf.AddNewAnlagenKopfRow(s.AnlagenNummer)

            If String.IsNullOrEmpty(s.AnlagenArt) Then
                fAnlage.SetAnlagenArtNull()
            Else
                fAnlage.AnlagenArt = s.AnlagenArt
            End If

            If String.IsNullOrEmpty(s.AnlagenSystem) Then
                fAnlage.SetAnlagenSystemNull()
            Else
                fAnlage.AnlagenSystem = s.AnlagenSystem
            End If

            ' A blank or whitespace-only value becomes null, while any other value is stored
            ' untrimmed.
            If String.IsNullOrEmpty(s.WertPA.Trim()) Then
                fAnlage.SetProfilAusfuehrungNull()
            Else
                fAnlage.ProfilAusfuehrung = s.WertPA
            End If

            ' Autocorrection only applies to door articles whose profile execution is empty and
            ' whose Sika has a profile; the lookup uses the key "PA", and a Nothing result leaves
            ' the value as it is.
            If s.BU = ArtikelBu.Door AndAlso
               fAnlage.ProfilAusfuehrung = String.Empty AndAlso
               s.Profil <> "" Then
                Dim mAutokorrigiert As String = Parent.ArticleManager.FindAutokorrekturWert("PA", s.Profil)

                If Not mAutokorrigiert Is Nothing Then
                    fAnlage.ProfilAusfuehrung = mAutokorrigiert
                End If

            End If
        End If

        ' The raw Sika string is recorded for every accepted Sika, whether its installation was
        ' new or already present.
        dsOrder.SikaStrings.AddNewSikaStringsRow(s.SikaString, True)

        Return fAnlage
    End Function


    Public Shared Function Copy(source As DsAuftrag, mode As CopyMode) As DsAuftrag
        ' An empty list means no filter: every position is copied.
        Return Copy(source, mode, New SortedList(Of Guid, DsAuftrag.PositionenRow))
    End Function

    ''' <summary>
    ''' copy an existing orderDs for usage as new Order, 
    ''' copy old IDs to OriginalTableName columns,
    ''' delete / recreate all new IDs
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>      
    Public Shared Function Copy(source As DsAuftrag, mode As CopyMode, rowsToCopy As SortedList(Of Guid, DsAuftrag.PositionenRow)) As DsAuftrag

        Dim copied = CType(source.Copy, DsAuftrag)
        ' AcceptChanges makes every row Unchanged, which SetAdded requires; otherwise it throws
        ' InvalidOperationException.
        copied.AcceptChanges()

        ' alle für die kopie nicht relevanten Merkmale entfernen
        For Each pos In copied.Positionen.Where(Function(x) Not rowsToCopy.Any() OrElse rowsToCopy.ContainsKey(x.ID))
            For Each fe In pos.ArtikelMerkmaleInklInternals
                ' A feature is dropped if it may not be copied, starts with "ii", or is an illegal
                ' feature/value pair; every feature that is kept is re-added under a new ID.
                If Not BasicHelper.CheckToCopyFeatures(fe.Merkmal) OrElse fe.Merkmal.StartsWith("ii") OrElse BasicHelper.CheckIllegalFeatures(fe.Merkmal, fe.Auspraegung) Then
                    fe.Delete()
                Else
                    fe.SetAdded()
                    fe.MerkmalID = Guid.NewGuid
                End If
            Next


            pos.SetAdded()
            pos.ID = Guid.NewGuid

            'Keine vorPosition nach Kopie übernehmen
            If Not pos.IsCylinderGroupPseudoposition Then
                ' Resetting the flag to "N" keeps the copy from carrying over its
                ' previous-position marking, except on cylinder-group pseudopositions.
                pos.AuftragskennzeichenID = "N"
            End If

            ' The referenced address row is also re-added under a new ID, so the copy does not
            ' share the source's address record.
            If Not pos.IsAdressenIDNull Then
                pos.AuftragsAdressenRow.SetAdded()
                pos.AuftragsAdressenRow.ID = Guid.NewGuid
            End If
        Next

        ' In every mode except Normal, each closure's SLA is set to 0. AcceptChanges then keeps
        ' this edit from appearing as a modification, so closures stay Unchanged with their old
        ' IDs.
        If mode <> CopyMode.Normal Then
            'So ganz leer wollen wir die Schliessungen auch nicht stehen lassen sondern mit Schliessungszahl 0 belegen
            For Each sch In copied.Schliessungen
                sch.SLA = 0
                sch.AcceptChanges()
            Next
        End If

        Return copied
    End Function
   
    Public Function PasteAsNewReOrder(howToPaste As PasteType _
        , copiedSource As DsAuftrag _
        , curUser As DsBenutzer.BenutzerRow _
        , userConfig As Common.Configuration.UserConfigNeu.UserConfig) As DsAuftrag


        ' Exactly one order header is required, because the code below takes header row 0 as the
        ' order.
        If copiedSource Is Nothing OrElse copiedSource.AuftragsKopf.Rows.Count <> 1 Then
            Throw New ArgumentOutOfRangeException("copiedSource")
        End If

        If howToPaste = PasteType.WithClosureInformationNextFreeSpos Then
            Throw New NotSupportedException("PasteAsNewReorder unterstützt nicht den PasteType WithClosureInformationNextFreeSpos.")
        End If

        ' Nur bei Zugriff von S102 oder Nicht kopieren (unter rc 168099)

        If howToPaste = PasteType.WithClosureInformationSameSpos OrElse howToPaste = PasteType.WithClosureInformationSameSposKeyReorder Then
            For Each pos In copiedSource.Positionen
                ' Only rows that are already Added are touched here; other rows are left out later
                ' by GetChanges(Added).
                If pos.RowState = DataRowState.Added Then
                    ' Key reorder turns the position into article S102 with no alias, no features,
                    ' AnzahlZ 0 and AnzahlS 1.
                    If howToPaste = PasteType.WithClosureInformationSameSposKeyReorder Then 'set S102, delete all Fmk, zBeriecht, anzahl
                        pos.ArtikelNr = "S102"
                        pos.ArtikelIstAlias = False
                        pos.DeleteAlleMerkmale()
                        pos.AnzahlZ = 0
                        pos.AnzahlS = 1
                    End If

                    If howToPaste = PasteType.WithClosureInformationSameSpos Then
                        ' Descriptions containing keywords are cleared so they are not carried
                        ' into the reorder.
                        If Common.BasicHelper.CheckForKeyWords(pos.Bezeichnung1) Then
                            pos.SetBezeichnung1Null()
                        End If

                        If Common.BasicHelper.CheckForKeyWords(pos.Bezeichnung2) Then
                            pos.SetBezeichnung2Null()
                        End If
                    End If

                    If pos.SchliessungenRow IsNot Nothing Then
                        Dim sch = pos.SchliessungenRow

                        ' The state check avoids calling SetAdded on a closure that is already
                        ' Added, since SetAdded only accepts Unchanged rows.
                        If sch.RowState <> DataRowState.Added Then
                            For Each fe In sch.GetMerkmaleValidRows
                                fe.SetAdded()
                                fe.MerkmalID = Guid.NewGuid
                            Next

                            sch.SetAdded()
                            sch.ID = Guid.NewGuid
                        End If

                        If Not pos.IsESchliessungenIDNull Then
                            For Each eSch In sch.GetESchliessungenRows()
                                ' Only electronic closures of type 1, or the one the position
                                ' references, are copied. AcceptChanges first makes SetAdded valid
                                ' whatever the current state, and the group link is cleared.
                                If eSch.ESchliessungsArt = 1 OrElse eSch.ID = pos.ESchliessungenID Then
                                    eSch.AcceptChanges()
                                    eSch.SetAdded()
                                    eSch.SetEGruppenIDNull()
                                    eSch.ID = Guid.NewGuid
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End If

        For Each accRow In copiedSource.AuftragsKopf_AnlagenKopf
            ' The link rows are re-added without new IDs.
            accRow.SetAdded()
        Next

        For Each anlage In copiedSource.AnlagenKopf
            anlage.SetAdded()
            anlage.ID = System.Guid.NewGuid

            If Not anlage.IsAdressenIDNull Then
                anlage.AuftragsAdressenRow.SetAdded()
                anlage.AuftragsAdressenRow.ID = System.Guid.NewGuid
            End If
        Next

        Dim order = copiedSource.AuftragsKopf(0)
        order.SetAdded()
        order.ID = System.Guid.NewGuid
        ' The matrix order number, the sender, handler, invoice and customer addresses, the
        ' PRIDARIX number, the status fields and the creator are cleared; only the ALA address is
        ' carried over under a new ID.
        order.SetMatrixAuftragsNrNull()

        If Not order.IsALAAdressenIDNull Then
            order.AuftragsAdressenRowByFK_ALAAdresse.SetAdded()
            order.AuftragsAdressenRowByFK_ALAAdresse.ID = System.Guid.NewGuid
        End If

        order.SetAbsenderAdressenIDNull()
        order.SetBearbeiterAdressenIDNull()
        order.SetRechnungsAdressenIDNull()
        order.SetFuerKundeAdressenIDNull()

        order.SetPRIDARIXAuftragsNrNull()
        order.SetPridarixStatusDatumNull()
        order.SetPridarixStatusHinweisNull()
        order.SetCreateUserNull()
        order.Erledigt = False

        ' Initialize is called only after the fields above are reset, and it makes the header a
        ' reorder.
        order.Initialize(AuftragsArt.ReBestellung, "n")

        ' Only Added rows survive into the merge. The pasted dataset is then disposed, so the
        ' caller must not use it afterwards.
        Dim source = CType(copiedSource.GetChanges(DataRowState.Added), DsAuftrag)
        copiedSource.Dispose()

        Dim newOrder = GetNewOrder()
        Try
            ' Constraints are off while the tables are merged. Turning them back on checks the
            ' finished set, and any failure is logged and rethrown.
            newOrder.EnforceConstraints = False

            newOrder.AuftragsAdressen.Merge(source.AuftragsAdressen)
            newOrder.AuftragsKopf.Merge(source.AuftragsKopf)
            newOrder.AnlagenKopf.Merge(source.AnlagenKopf)
            newOrder.AuftragsKopf_AnlagenKopf.Merge(source.AuftragsKopf_AnlagenKopf)
            newOrder.Schliessungen.Merge(source.Schliessungen)
            newOrder.ESchliessungen.Merge(source.ESchliessungen)
            newOrder.Positionen.Merge(source.Positionen)
            newOrder.Merkmale.Merge(source.Merkmale)

            newOrder.EnforceConstraints = True
        Catch ex As Exception
            If IsErrorEnabled Then
                Log.Error("Fehler beim Kopieren in eine neue Nachbestellung - merge misslungen.", ex)
            End If
            Throw
        End Try

        ' Positions are renumbered from the given start value 0 after the merge, replacing the
        ' copied numbering.
        newOrder.Positionen.SeriallyNumberAuftragsPositionenNr(0)

        PrepareNewOrder(newOrder, curUser, userConfig)

        Return newOrder
    End Function

    ''' <summary>
    ''' Alle notwendigen Infos für den neuen Auftrag werden angeliefert und im Handle des Aufrufers per copied._Something_ editierbar gehalten
    ''' </summary>
    ''' <param name="sourceSpl"></param>
    ''' <param name="newAuftragsArt"></param>
    ''' <param name="rowsToCopy"></param>
    ''' <param name="curUser"></param>
    ''' <param name="userConfig"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateNewOrderFromSpl(sourceSpl As DsAuftrag, newAuftragsArt As AuftragsArt, rowsToCopy As IReadOnlyDictionary(Of Guid, DsAuftrag.PositionenRow), curUser As DsBenutzer.BenutzerRow, userConfig As UserConfigNeu.UserConfig) As DsAuftrag

        ' The new order is created with its type, user and config, and the overload then fills it
        ' from the source.
        Dim newOrder = GetNewOrder(newAuftragsArt, curUser, userConfig)
        Return CreateNewOrderFromSpl(sourceSpl, newOrder, rowsToCopy, curUser, userConfig)

    End Function


End Class
