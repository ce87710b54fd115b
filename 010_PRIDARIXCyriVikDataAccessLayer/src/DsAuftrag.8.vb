' Removes rows of the order dataset that nothing refers to any more and returns how many were
' removed: closings, electronic closings and groups, and order types other than the current one.
' The nested installation-header table creates header rows, finds them by number and deletes them
' only when they are unreferenced. New header rows are linked to the current order header through
' the link table. Rows are filtered by IsValid, and most loops copy their rows with ToList before
' deleting, so the collection being enumerated does not change during the deletes.
Partial Public Class DsAuftrag

#Region "Public Methods"

    ''' <summary>
    ''' delete unused Schliessungen
    ''' </summary>
    Public Function DeleteUnusedSchliessungen() As Integer
        Dim lDeletedSchliessungen As Integer = 0

        'Anzeigenkennung ermitteln
        Dim lSchliessungenIDs = (From p In Me.Positionen.GetSchliessendePositionen()
                                Select p.SchliessungenID).Distinct().ToList

        ' Functions whose X closing ID is Guid.Empty are deleted before any closing is examined,
        ' so the function check in the next loop runs after them.
        For Each lFunktion In Funktionen.Where(Function(f) f.XSchlID = Guid.Empty).ToList()
            lFunktion.Delete()
        Next

        For Each lSchliessung In Me.Schliessungen.Where(Function(s) s.IsValid).ToList()
            ' A closing is deleted only when no closing position references it and no valid
            ' function uses it as either its X or its Y closing. For example, a closing referenced
            ' only as some function's YSchlID is kept.
            If lSchliessungenIDs.Contains(lSchliessung.ID) = False Then
                'prüfen ob auch keine funtion die schliessung (platz) benötigt.
                If Me.Funktionen.Where(Function(f) f.IsValid).All(Function(f) f.XSchlID <> lSchliessung.ID AndAlso f.YSchlID <> lSchliessung.ID) Then
                    lSchliessung.Delete()
                    ' Only deleted closings are counted; the functions deleted above do not add to
                    ' the result.
                    lDeletedSchliessungen += 1
                End If
            End If
        Next

        Return lDeletedSchliessungen
    End Function

    ''' <summary>
    ''' delete unused e-layers in erw
    ''' </summary>
    Public Function DeleteUnusedElectronicLayersInERW() As Integer
        Dim lDeletedEGruppen As Integer = 0

        'Ebenen deren Funktionen den gleichen elektronischen Schliessung haben, gehören zusammen
        'elektronische Schliessung ID, Liste der Ebenen
        Dim lElectronicLayers = Me.EFunktionen.Where(Function(ef) ef.IsValid AndAlso ef.IsXESchlissungenIDNull() = False).ToLookup(Function(ef) ef.XESchlissungenID, Function(ef) ef)


        'elektronische Schliessung ID, elektronische Auftragsposition
        Dim lESchliessungGPDictionary = Me.Positionen.Where(Function(p) p.IsValid AndAlso p.IsESchliessungenIDNull() = False).ToLookup(Function(p) p.ESchliessungenID, Function(p) p)
        ' Groups valid electronic closings by their group ID for the per-group check further down.
        Dim lESchliessungDictionary = Me.ESchliessungen.Where(Function(es) es.IsValid AndAlso es.IsEGruppenIDNull() = False).ToLookup(Function(es) es.EGruppenID, Function(es) es)


        'Aufträge mit gelöschten Schließungen löschen (werden in der ERW automatisch gelöscht)
        For Each lPosition In Me.Positionen.Where(Function(x) x.IsValid AndAlso Not x.IsSchliessungenIDNull() AndAlso Not x.SchliessungenRow.IsValid())
            lPosition.ESchliessungenRow.SaveDelete()
            lPosition.DeleteAlleMerkmale()
            lPosition.Delete()
        Next

        'E-Schliessung löschen, wenn sie keine Funktion hat und nicht in einer Ebene verwendet wird
        For Each eSchliessung In Me.ESchliessungen.Where(Function(es) es.IsValid).ToList()
            ' An electronic closing that belongs to a group is skipped while that group still has
            ' a valid electronic function or a valid closing in the group lookup.
            If IsNothing(eSchliessung.EGruppenRow) = False Then

                Dim eGruppe = eSchliessung.EGruppenRow

                If eGruppe.GetEFunktionenRows().Where(Function(ef) ef.IsValid).Any Then
                    'Gruppen nicht gruppierte ELayer
                    Continue For
                End If

                ' An ILookup returns an empty sequence for a key it does not contain, so a group
                ' with no entries gives False here instead of throwing.
                If lESchliessungDictionary(eGruppe.ID).Where(Function(es) es.IsValid).Any(Function(es) es.IsValid) Then
                    Continue For
                End If
            End If

            ' A closing is deleted only if no function references it as its Y closing and no valid
            ' function uses it as its X closing. These deletions go into the same counter as the
            ' group deletions, so the result counts both.
            If eSchliessung.GetEFunktionenRowsByFK_ESchliessungen_YESchliessungenID().Any = False AndAlso lElectronicLayers.Contains(eSchliessung.ID) = False Then
                lDeletedEGruppen += 1
                eSchliessung.Delete()
            End If
        Next

        'E-Gruppen löschen, die keine E-Schliessungen haben
        For Each eGruppe In Me.EGruppen.Where(Function(eg)
                                                  If eg.IsValid Then
                                                      Return Not eg.GetESchliessungenRows().Any(Function(es) es.IsValid)
                                                  End If
                                                  Return False
                                              End Function).ToList()

            Dim lEFunktionen = eGruppe.GetEFunktionenRows().Where(Function(ef) ef.IsValid)

            ' Even without closings, a group is kept while it still has a valid electronic
            ' function.
            If lEFunktionen.Count <= 0 Then
                'E-Gruppen löschen, der Ebenen zugeordnet sind
                lDeletedEGruppen += 1
                eGruppe.Delete()
            End If

        Next

        Return lDeletedEGruppen
    End Function

    ''' <summary>
    ''' delete unused static in erw
    ''' </summary>
    Friend Function DeleteUnusedStaticsInErw() As Integer
        'ERW-Kopfdaten löschen, die nicht zum ERW-Typ des aktuellen Auftrags passen.
        Dim lAuftragsArtenWithoutCurrentART = Me.AuftragsArt.Select(String.Format("NOT ID = '{0}' ", Me.AuftragsKopf(0).AuftragsArtID.ToString()))
        For i As Integer = 0 To lAuftragsArtenWithoutCurrentART.Length - 1
            DirectCast(lAuftragsArtenWithoutCurrentART(i), AuftragsArtRow).Delete()
            ' The function name serves as the implicit return variable. It starts at 0 and ends
            ' equal to the number of rows deleted.
            DeleteUnusedStaticsInErw += 1
        Next

    End Function

#End Region

    Partial Public Class AnlagenKopfdataTable

        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                Return CType(Me.DataSet, DsAuftrag)
            End Get
        End Property

        Public Function AddNewAnlagenKopfRow() As AnlagenKopfRow
            ' Uses "0" as the installation number when the caller gives none.
            Return AddNewAnlagenKopfRow("0")
        End Function

        Public Function AddNewAnlagenKopfRow(anlagenNr As String) As AnlagenKopfRow
            If String.IsNullOrWhiteSpace(anlagenNr) Then
                anlagenNr = "0"
            End If

            Dim lAnlagenKopf As AnlagenKopfRow = NewAnlagenKopfRow()

            ' A number longer than the column's MaxLength gives back a new row that is never added
            ' to the table and has no ID set. The caller can tell this case apart only by the
            ' row's state.
            If anlagenNr.Length > MyDataSet.AnlagenKopf.columnAnlagenNr.MaxLength Then
                Return lAnlagenKopf
            End If

            lAnlagenKopf.ID = Guid.NewGuid()
            lAnlagenKopf.AnlagenNr = anlagenNr
            AddAnlagenKopfRow(lAnlagenKopf)
            ' Links the new installation header to the current order header, pairing Kopf.ID with
            ' the new row's ID.
            MyDataSet.AuftragsKopf_AnlagenKopf.AddNewAuftragsKopf_AnlagenKopfRow(MyDataSet.Kopf.ID, lAnlagenKopf.ID)

            Return lAnlagenKopf
        End Function

        Public Function AddNewAnlagenKopfRow(splAnlagenKopf As AnlagenKopfRow) As AnlagenKopfRow
            ' The row is first added with number "0" and then filled from the template. With a
            ' null template, or a template whose number is null, the row stays at "0".
            Dim lAnlagenKopf As AnlagenKopfRow = AddNewAnlagenKopfRow()

            If splAnlagenKopf Is Nothing OrElse splAnlagenKopf.IsAnlagenNrNull() Then
                Return lAnlagenKopf
            End If

            lAnlagenKopf.AnlagenNr = splAnlagenKopf.AnlagenNr

            ' Each optional field is copied only when the template holds a value that is neither
            ' null nor blank, so the new row keeps its defaults otherwise.
            If Not splAnlagenKopf.IsAnlagenSystemNull() AndAlso Not String.IsNullOrWhiteSpace(splAnlagenKopf.AnlagenSystem) Then
                lAnlagenKopf.AnlagenSystem = splAnlagenKopf.AnlagenSystem
            End If

            If Not splAnlagenKopf.IsAnlagenArtNull() AndAlso Not String.IsNullOrWhiteSpace(splAnlagenKopf.AnlagenArt) Then
                lAnlagenKopf.AnlagenArt = splAnlagenKopf.AnlagenArt
            End If

            If Not splAnlagenKopf.IsProfilAusfuehrungNull() AndAlso Not String.IsNullOrWhiteSpace(splAnlagenKopf.ProfilAusfuehrung) Then
                lAnlagenKopf.ProfilAusfuehrung = splAnlagenKopf.ProfilAusfuehrung
            End If

            Return lAnlagenKopf
        End Function

        Public Function FindInstallation(anlNr As String) As AnlagenKopfRow
            If String.IsNullOrEmpty(anlNr) Then
                Return Nothing
            End If

            ' Returns the first valid row whose number matches exactly; an empty or null number
            ' returns Nothing without a search.
            Return Me.FirstOrDefault(Function(ak) ak.IsValid AndAlso Not ak.IsAnlagenNrNull() AndAlso ak.AnlagenNr = anlNr)
        End Function

        Public Function DeleteAnlagenKopf(anlNr As String) As Boolean
            Dim lAnlagenKopf As AnlagenKopfRow = FindInstallation(anlNr)

            ' Deletion is refused, returning False, when no row is found, when the row still has
            ' positions or an address, or when Delete throws an exception.
            If lAnlagenKopf Is Nothing Then
                Return False
            ElseIf lAnlagenKopf.GetPositionenRows().Count > 0 Then
                Return False
            ElseIf Not lAnlagenKopf.IsAdressenIDNull() Then
                Return False
            Else
                Try
                    lAnlagenKopf.Delete()
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
        End Function

    End Class

End Class
