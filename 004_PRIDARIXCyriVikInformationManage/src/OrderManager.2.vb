Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Configuration.UserConfigNeu
Imports PRIDARIX.CyriVik.Common.ExceptionBase
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.Localisation

Partial Public Class OrderManager
  Inherits ManagerBase


  Public Shared Function CreateNewOrderFromSpl(ByVal sourceSpl As DsAuftrag,
                                               ByVal newOrder As DsAuftrag,
                                               ByVal rowsToCopy As IReadOnlyDictionary(Of Guid, DsAuftrag.PositionenRow),
                                               ByVal curUser As DsBenutzer.BenutzerRow,
                                               ByVal userConfig As UserConfig) As DsAuftrag


    ' Exactly one order header is required. Zero or several headers are rejected.
    If sourceSpl Is Nothing OrElse sourceSpl.AuftragsKopf.Rows.Count <> 1 Then
      Throw New ArgumentOutOfRangeException("sourceSpl", Properties.Resources.Exception_Message_OrderMustHaveOneHeader)
    End If

    If sourceSpl.Anlage Is Nothing Then
      Throw New ArgumentOutOfRangeException("sourceSpl", Properties.Resources.Exception_Message_OrderMustHaveOneLockchartHeader)
    End If

    ' A blank or whitespace-only value counts as missing and is taken from the source.
    If String.IsNullOrWhiteSpace(newOrder.Kopf.Kommission) Then
      newOrder.Kopf.Kommission = sourceSpl.Kopf.Kommission
    End If

    If String.IsNullOrWhiteSpace(newOrder.Kopf.HBN) Then
      newOrder.Kopf.HBN = sourceSpl.Kopf.HBN
    End If

    'Die Anlage mit Sonderlocke anlegen
    newOrder.AddNewAnlageByOldAnlagenkopf(sourceSpl.Anlage)


    'Adresse übernehmen.
    If Not sourceSpl.Anlage.IsAdressenIDNull Then
      Dim newAdresse = sourceSpl.Anlage.AuftragsAdressenRow.Copy(newOrder.AuftragsAdressen)
      newOrder.AuftragsAdressen.AddAuftragsAdressenRow(newAdresse)
      newOrder.Anlage.AdressenID = newAdresse.ID
    End If

    'Übersetzungstabellen für Schliessungen anlegen.
    Dim translationSchliessung As Dictionary(Of Guid, Guid) = New Dictionary(Of Guid, Guid)(sourceSpl.Schliessungen.Count)
    Dim translationESchliessung As Dictionary(Of Guid, Guid) = New Dictionary(Of Guid, Guid)(sourceSpl.ESchliessungen.Count)
    Dim translationEGruppe As Dictionary(Of Guid, Guid) = New Dictionary(Of Guid, Guid)(sourceSpl.EGruppen.Count)

    ' Only the keys of rowsToCopy are used to select rows; its values are ignored. Copies follow
    ' the order of sourceSpl.Positionen.
    For Each position In From row In sourceSpl.Positionen Where rowsToCopy.ContainsKey(row.ID)
      'Position kopieren.
      Dim newPosition As DsAuftrag.PositionenRow = position.Copy(newOrder.Positionen)
      newPosition.AuftragsKopfID = newOrder.Kopf.ID
      newPosition.AnlagenKopfId = newOrder.Anlage.ID
      newPosition.SetSchliessungenIDNull()
      newPosition.SetESchliessungenIDNull()
      newOrder.Positionen.AddPositionenRow(newPosition)

      'copy position internal merkmale.
      For Each curMerkmal In From r In position.ArtikelMerkmaleInklInternals
                             Where BasicHelper.CheckToCopyFeatures(r.Merkmal) AndAlso
                                                       Not r.Merkmal.StartsWith("ii") AndAlso
                                                       Not BasicHelper.CheckIllegalFeatures(r.Merkmal, r.Auspraegung)
        newPosition.AddMerkmal(curMerkmal.Merkmal, curMerkmal.Auspraegung)
      Next

      'on SPL, only CylinderGroups can have the Auftragskennzeichen Change
      If Not position.IsCylinderGroupPseudoposition Then
        ' Every copied position except cylinder-group pseudo-positions gets order flag "N",
        ' whatever the source had.
        newPosition.AuftragskennzeichenID = "N"
      End If

      'Adresse übernehmen.
      If Not position.IsAdressenIDNull Then
        Dim newAdresse = position.AuftragsAdressenRow.Copy(newOrder.AuftragsAdressen)
        newPosition.AdressenID = newAdresse.ID
        newOrder.AuftragsAdressen.AddAuftragsAdressenRow(newAdresse)
      End If

      'Schlagworte in Bezeichnungen checken.
      If BasicHelper.CheckForKeyWords(position.Bezeichnung1) Then
        newPosition.SetBezeichnung1Null()
      End If
      If BasicHelper.CheckForKeyWords(position.Bezeichnung2) Then
        newPosition.SetBezeichnung2Null()
      End If

      'Neue Schliessung anlegen oder aus Übersetzungstabelle holen.
      If Not position.IsSchliessungenIDNull Then
        Dim schliessung As DsAuftrag.SchliessungenRow = position.SchliessungenRow
        If translationSchliessung.ContainsKey(schliessung.ID) Then
          newPosition.SchliessungenID = translationSchliessung.Item(schliessung.ID)
        Else
          Dim newSchliessung = schliessung.CopyTo(newOrder.Schliessungen)
          ' Every selected position sharing one source Schliessung is pointed at this single
          ' copy instead of getting its own.
          translationSchliessung.Add(schliessung.ID, newSchliessung.ID)
          ' The copy starts with SLA 0 rather than the source value.
          newSchliessung.SLA = 0
          newSchliessung.AnlagenKopfID = newOrder.Anlage.ID
          newOrder.Schliessungen.AddSchliessungenRow(newSchliessung)

          newPosition.SchliessungenID = newSchliessung.ID

          For Each mkml In schliessung.GetMerkmaleValidRows
            newSchliessung.AddMerkmal(mkml.Merkmal, mkml.Auspraegung)
          Next
        End If
        'Neue E-Schliessung anlegen oder aus Übersetzungstabelle holen.
        If Not position.IsESchliessungenIDNull Then
          Dim eschliessung As DsAuftrag.ESchliessungenRow = position.ESchliessungenRow
          If translationESchliessung.ContainsKey(eschliessung.ID) Then
            newPosition.ESchliessungenID = translationESchliessung.Item(eschliessung.ID)
          Else

            'Wenn eSchliessungen als Schrittfunktionen existieren, kopieren wir nur die Schrittfunktion.
            For Each espr As Global.PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.ESchliessungenRow In schliessung.GetESchliessungenRows().Where(Function(e) e.SLF)
              Dim newESchliessung = espr.Copy(newOrder.ESchliessungen)
              ' The Schliessung was added to the translation table just above in either branch,
              ' so this lookup always finds it.
              newESchliessung.SchliessungenID = translationSchliessung.Item(schliessung.ID)
              ' This maps the position's own E-Schliessung to the step-function copy, so other
              ' positions sharing it reuse the copy; with several step functions the last one is kept.
              translationESchliessung.Item(eschliessung.ID) = newESchliessung.ID

              'note: we can find alalitic sense to copy this in mechanical order, but its nonsense to copy a group or a config as part of this.
              If espr.IsEGruppenIDNull Then
                newESchliessung.SetEGruppenIDNull()
              Else
                'In der SPL kann die Gruppe nur in einer Sperrfunktion vorkommen. Darum kann es durchaus mehrfach eine Gruppe geben, und wir müssen diese Möglichkeit berücksichtigen.
                Dim group As DsAuftrag.EGruppenRow = espr.EGruppenRow
                If translationEGruppe.ContainsKey(group.ID) Then
                  newESchliessung.EGruppenID = translationEGruppe.Item(group.ID)
                Else
                  Dim newGroup = espr.EGruppenRow.Copy(newOrder.EGruppen)
                  'In der SPL darf eine Gruppe immer nur in der Schliessung vorkommen.
                  translationEGruppe.Add(group.ID, newGroup.ID)
                  newGroup.SchliessungenID = translationSchliessung.Item(schliessung.ID)
                  newOrder.EGruppen.AddEGruppenRow(newGroup)
                  newESchliessung.EGruppenID = newGroup.ID
                  For Each mkml In group.GetMerkmaleValidRows
                    newOrder.Merkmale.AddMerkmal(newGroup, mkml.Merkmal, mkml.Auspraegung)
                  Next
                End If
              End If

              newOrder.ESchliessungen.AddESchliessungenRow(newESchliessung)
              ' With several step-function rows, the position ends up pointing to the last copy
              ' made.
              newPosition.ESchliessungenID = newESchliessung.ID
            Next

          End If
        End If
      End If

    Next

    ' Numbering runs after all copies are added, so it covers every copied position.
    newOrder.Positionen.SeriallyNumberAuftragsPositionenNr(0)
    Return newOrder

  End Function


  Public Function PasteAsNewLockingExtension2(ByVal howToPaste As PasteType, ByVal copiedSource As DsAuftrag, ByVal curUser As DsBenutzer.BenutzerRow, ByVal userConfig As UserConfig) As DsAuftrag
    ' Passing Nothing for sika skips the SikaStrings step.
    Return PasteAsNewLockingExtension2(howToPaste, copiedSource, Nothing, curUser, userConfig)
  End Function

  Public Function PasteAsNewLockingExtension2(ByVal howToPaste As PasteType, ByVal copiedSource As DsAuftrag, ByVal sika As Sika, ByVal curUser As DsBenutzer.BenutzerRow, ByVal userConfig As UserConfig) As DsAuftrag

    If copiedSource Is Nothing OrElse copiedSource.AuftragsKopf.Rows.Count <> 1 Then
      Throw New ArgumentNullException("copiedSource")
    End If

    'Kopie von copiedSource anlegen.
    Dim copiedOrder As DsAuftrag = copiedSource.CopyToNewOrder(Nothing)

    'Neu erfassen
    PrepareNewOrder(copiedOrder, curUser, userConfig)

    Select Case howToPaste

      Case PasteType.PositionsOnly
        For Each positionen In copiedOrder.Positionen
          ChangeSchliessungForPosition(positionen, Nothing, Nothing)
        Next

      Case PasteType.WithClosureInformationSameSpos
        Dim plusCliqSchliessung As DsAuftrag.SchliessungenRow = copiedOrder.Schliessungen.PlusCliqSchliessung
        ' Without a PlusCliq Schliessung no E-Schliessungen are created, and the paste continues
        ' with the common steps.
        If plusCliqSchliessung Is Nothing Then
          Exit Select
        End If

        For Each schliessendePosition In copiedOrder.Positionen.GetSchliessendePositionen
          If schliessendePosition.SchliessungenID = plusCliqSchliessung.ID _
            AndAlso ECylinderTypeConverter.IsElectronicType(schliessendePosition.ECylinderType) Then
            'Wenn es sich um eine schliessende elektronische Position handelt eine E-Schliessung erzeugen.
            schliessendePosition.ESchliessungenRow = copiedOrder.ESchliessungen.AddNewESchliessungenRow(plusCliqSchliessung, "", ESchliessungsArt.Sperrfunktion, schliessendePosition.ECylinderType, "")
          End If
        Next

      Case PasteType.WithClosureInformationSameSposKeyReorder
        For Each curPosition In copiedOrder.Positionen
          If howToPaste = PasteType.WithClosureInformationSameSposKeyReorder Then
            ' Key reorder turns every position into article S102 with one S, zero Z and no
            ' features.
            curPosition.ArtikelNr = "S102"
            curPosition.ArtikelIstAlias = False
            curPosition.DeleteAlleMerkmale()
            curPosition.AnzahlZ = 0
            curPosition.AnzahlS = 1
          End If
        Next

      Case PasteType.WithClosureInformationNextFreeSpos
        Dim plusCliqSchliessung As DsAuftrag.SchliessungenRow = copiedOrder.Schliessungen.PlusCliqSchliessung
        Dim translationTable As New Dictionary(Of System.Guid, DsAuftrag.SchliessungenRow)
        ' Orders with cylinder groups are returned as copied and prepared. They skip the
        ' renumbering, the Added marking and the system-extension mark below.
        If copiedOrder.HasCylinderGroups Then Return copiedOrder 'no changes in secondary and cli+q here.
        For Each cpos In copiedOrder.Positionen.GetSchliessendePositionen
          'Wenn es sich um eine schliessende elektronische Position handelt eine E-Schliessung erzeugen.
          'Wenn es sich bei dieser Position um eine mechanische Schliessung handelt, eine Schliessungskopie anlegen und erzeugen.
          'Wenn die Spos auf einen Zylinder geht (Hyrdra-Zylinder) dann bleibt gehört der Zylinder zur selben Spos/SGr
          If (Not plusCliqSchliessung Is Nothing) AndAlso cpos.SchliessungenID = plusCliqSchliessung.ID AndAlso ECylinderTypeConverter.IsElectronicType(cpos.ECylinderType) Then
            ' The mechanical branch copies each source Schliessung only once. Later positions
            ' with the same SchliessungenID take the copy from translationTable.
            cpos.ESchliessungenRow = copiedOrder.ESchliessungen.AddNewESchliessungenRow(plusCliqSchliessung, "", ESchliessungsArt.Sperrfunktion, cpos.ECylinderType, "")
          ElseIf Not translationTable.ContainsKey(cpos.SchliessungenID) Then
            'Sikaschliessungen haben einen Namen, diese nicht weiter mechanisch kopieren.
            Dim s As DsAuftrag.SchliessungenRow = cpos.SchliessungenRow.CopyWithMechFunctions
            s.SetSobezNull()
            translationTable.Add(cpos.SchliessungenID, s)
            cpos.SchliessungenRow = translationTable.Item(cpos.SchliessungenID)
          Else
            cpos.SchliessungenRow = translationTable.Item(cpos.SchliessungenID)
          End If
        Next

      Case Else
        ' Any PasteType not handled above is rejected before the common steps run.
        Throw New NotSupportedException($"PasteType {howToPaste} wird nicht unterstützt.")

    End Select

    'Auftragsposition seriell nummerieren.
    copiedOrder.Positionen.SeriallyNumberAuftragsPositionenNr(0)

    ' AcceptChanges first turns every row Unchanged. The SetAdded loop below depends on that,
    ' because DataRow.SetAdded accepts only Unchanged rows. Calling it on rows still Added or
    ' Modified from the paste steps would throw.
    copiedOrder.AcceptChanges()

    'Mark all content to be added.
    For Each dt As DataTable In copiedOrder.Tables
      ' Tables named in PrefilledTables.TableList, compared by upper-case name, stay Unchanged.
      ' Every other row is re-marked Added so that saving inserts the whole copy as new data.
      If Array.IndexOf(PrefilledTables.TableList, dt.TableName.ToUpper()) < 0 Then
        For Each dr As DataRow In dt.Rows
          dr.SetAdded()
        Next
      End If
    Next

    'Markieren dass es sich um eine vom System kopierte Erweiterung handelt.
    copiedOrder.MarkAsSystemBasedExtension()
    If sika IsNot Nothing AndAlso sika.SikaOk Then
      copiedOrder.SikaStrings.AddNewSikaStringsRow(sika.SikaString, True)
      ' The comparison ignores case, so "zi" also sets the manufacturer.
      If sika.FirmenCode.Equals("ZI", StringComparison.OrdinalIgnoreCase) Then
        copiedOrder.Kopf.Hersteller(False) = DataAccessLayer.Hersteller.Pridarix
      End If
    End If

    Return copiedOrder

  End Function

  ''' <summary>
  ''' Für bestimmte Auftragsarten ist eine dummy-Position notwendig.
  ''' </summary>
  ''' <remarks>Dies müsste als Geschäftslogik abgebildet werden.</remarks>
  Public Shared Sub AddFirstPositionIfNeeded(ByVal order As DsAuftrag, Optional ByVal nextFreeSpos As Boolean = False)

    ' The dummy position is added only to an order with no positions at all.
    If order.Positionen.Any Then Exit Sub

    ' The order must have at least one header row, or this index access throws.
    Dim addFirstPosition As DsAuftrag.PositionenRow = order.Positionen.AddNewPositionenRow(order.AuftragsKopf(0).ID, "N")
    addFirstPosition.AnlagenKopfRow = order.AnlagenKopf.FirstOrDefault
    addFirstPosition.IsDummyPosition = True

    If order.Kopf.AuftragsArt = Enums.AuftragsArt.SPL AndAlso order.Anlage.AnlagenTyp.HasFlag(AnlagenTyp.SchliessPlan) Then
      ' A null DocumentationOnly counts as False.
      If Not order.Kopf.DocumentationOnly.GetValueOrDefault Then
        If nextFreeSpos Then
          ' A Schliessung is created only for SPL orders whose Anlage has the SchliessPlan flag,
          ' that are not documentation-only, and only when nextFreeSpos is set.
          addFirstPosition.SchliessungenRow = order.Schliessungen.AddNewSchliessungenRow(addFirstPosition.AnlagenKopfId, order.Schliessungen.GetNextFreeSpos, String.Empty, String.Empty, "E", "N")
        End If
      End If
    End If
  End Sub

  Private Function CreateNewPlusCliqOrder(ByVal copiedSource As DsAuftrag, ByVal curUser As DsBenutzer.BenutzerRow, ByVal userConfig As UserConfig) As DsAuftrag

    If copiedSource Is Nothing OrElse copiedSource.AuftragsKopf.Count <> 1 Then
      Throw New ArgumentOutOfRangeException("copiedSource")
    End If

    'Kopie von copiedSource anlegen.
    Dim copiedOrder As DsAuftrag = copiedSource.CopyToNewOrder(Nothing)
    ' The caller's dataset is disposed here. Callers must not use copiedSource after this call;
    ' only copiedOrder is used from here on.
    copiedSource.Dispose()

    'Neuen Auftrag erstellen
    Dim newOrder As DsAuftrag = GetNewOrder()
    Try
      ' Constraints are off so the tables can be merged in this order without parent rows having
      ' to exist first.
      newOrder.EnforceConstraints = False
      ' Auftragsadressen übertragen
      newOrder.AuftragsAdressen.Merge(copiedOrder.AuftragsAdressen)
      ' Auftragskopf übertragen
      newOrder.AuftragsKopf.Merge(copiedOrder.AuftragsKopf)
      ' Anlagenkopf übertragen
      newOrder.AnlagenKopf.Merge(copiedOrder.AnlagenKopf)
      ' Verknüpfung Auftragskopf Anlagenkopf übertragen
      newOrder.AuftragsKopf_AnlagenKopf.Merge(copiedOrder.AuftragsKopf_AnlagenKopf)
      ' Schiessungen übertragen
      newOrder.Schliessungen.Merge(copiedOrder.Schliessungen)
      ' Auftragsfunktionen
      newOrder.Funktionen.Merge(copiedOrder.Funktionen)
      ' eSchließungen übertragen
      newOrder.ESchliessungen.Merge(copiedOrder.ESchliessungen)
      ' eGruppen übertragen
      newOrder.EGruppen.Merge(copiedOrder.EGruppen)
      ' eFunktionen übertragen
      newOrder.EFunktionen.Merge(copiedOrder.EFunktionen)
      ' Auftragspositionen übertragen
      newOrder.Positionen.Merge(copiedOrder.Positionen)
      ' Merkmale übertragen
      newOrder.Merkmale.Merge(copiedOrder.Merkmale)

      ' Turning constraints back on checks every merged relation at once. A violation throws
      ' here, and it is logged and rethrown by the handler below.
      newOrder.EnforceConstraints = True
    Catch ex As Exception
      If IsErrorEnabled Then
        Log.Error("Fehler beim Kopieren in eine neue Erweiterung - merge misslungen.", ex)
      End If
      Throw
    End Try

    'Neu erfassen
    PrepareNewOrder(newOrder, curUser, userConfig)

    'Markieren dass es sich um eine vom System kopierte Erweiterung handelt.
    newOrder.MarkAsSystemBasedExtension()

    Return newOrder

  End Function

  Public Function PasteAsNewPlusCliqExtension(ByVal howToPaste As PasteType, ByVal copiedSource As DsAuftrag, ByVal curUser As DsBenutzer.BenutzerRow, ByVal userConfig As UserConfig) As DsAuftrag
    Select Case howToPaste
      ' These two modes are rejected before copiedSource is copied or disposed.
      Case PasteType.WithClosureInformationSameSpos
        Throw New NotSupportedException("PasteAsNewLockingExtension unterstützt nicht den PasteType WithClosureInformationSameSpos.")
      Case PasteType.WithClosureInformationSameSposKeyReorder
        Throw New NotSupportedException("PasteAsNewLockingExtension unterstützt nicht den PasteType WithClosureInformationSameSposKeyReorder.")
    End Select

    Dim newOrder As DsAuftrag = CreateNewPlusCliqOrder(copiedSource, curUser, userConfig)

    ' Cylinder-group orders get no placeholder position.
    If newOrder.HasCylinderGroups Then Return newOrder
    'Wenn es sich um eine Erweiterung handelt und keine Auftragsposition vorhanden ist, eine Platzhalterposition "erfinden".
    'Muss die erste Auftragsposition N sein, da die Auftragsposition für die weiteren
    'Bearbeitungen als Anker dient (Auftragsart, Auftragsposition)
    Dim firstEmptyPosition As DsAuftrag.PositionenRow = newOrder.Positionen.AddNewPositionenRow(newOrder.AuftragsKopf(0).ID, "N")
    firstEmptyPosition.AnlagenKopfRow = newOrder.AnlagenKopf.FirstOrDefault
    firstEmptyPosition.IsDummyPosition = True

    ' SchliessPlan is tested as a flag here, while DualPlusCliq below must match exactly.
    If (newOrder.AnlagenKopf(0).AnlagenTyp And AnlagenTyp.SchliessPlan) = AnlagenTyp.SchliessPlan Then
      'Markieren dass die erste Position ein Sperrfunktion hat da es sich um eine elektronisch schliessende PlusCliq Erweiterung handelt.
      firstEmptyPosition.SchliessungenRow = newOrder.Schliessungen.GetPlusCliqSchliessung
      ' GetPlusCliqSchliessung can leave the Schliessung unset, and then no E-Schliessung is
      ' created.
      If Not firstEmptyPosition.IsSchliessungenIDNull Then
        firstEmptyPosition.ESchliessungenRow = newOrder.ESchliessungen.AddNewESchliessungenRow(firstEmptyPosition.SchliessungenRow, "", ESchliessungsArt.Sperrfunktion, ECylinderType.PlusCliq, "")
      End If
    ElseIf newOrder.AnlagenKopf(0).AnlagenTyp = AnlagenTyp.DualPlusCliq Then
      ' This needs at least one Schliessung in the order, otherwise the index access throws.
      firstEmptyPosition.SchliessungenID = newOrder.Schliessungen(0).ID
    End If

    'Auftragsart zurückgeben
    Return newOrder

  End Function

End Class
