Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

#Region " Schliessungen "
    Partial Public Class SchliessungenDataTable
        Inherits Global.System.Data.TypedTableBase(Of SchliessungenRow)

#Region " NonPublic-Methods "
        Private Sub SchliessungenDataTable_ColumnChanging(ByVal sender As Object, _
                                                          ByVal e As System.Data.DataColumnChangeEventArgs) Handles Me.ColumnChanging
            If (e.Column.ColumnName = Me.SchliessungsArtVerwendungColumn.ColumnName) Then
            End If
        End Sub
#End Region

        ''' <summary>
        ''' Returns the closures of one AnlagenKopf for the matrix, sorted by
        ''' IstKeinGruppenschluessel and then by SPos, so group keys (False) come first.
        ''' </summary>
        Public Function GetSchliessungenForMatrixColumns(ByVal isElectonis As Boolean, ByVal anlagenkopf As AnlagenKopfRow) As DataView
            Dim filter As New System.Text.StringBuilder
            filter.Append("(")
            With Me

                'Wenn AnlagenTyp EXTZ oder Halbzylinder ist, soll auch KeyOnly angezeigt werden, aber nur wenn GS vorhanden

                Dim anlTyp As AnlagenTyp = anlagenkopf.AnlagenTyp

                ' The flag is true whenever AnlagenTyp has the bit with value 4 set, so any
                ' combined type that carries that bit counts as well, not only one exact value.
                Dim IsExtZOrHalbz As Boolean = CBool(anlTyp And 4)
                Dim _verwendung As SchliessungsArtVerwendung = SchliessungsArtVerwendung.Gruppenschluessel Or SchliessungsArtVerwendung.KeyAndLock
                If Not IsExtZOrHalbz Then
                    _verwendung = SchliessungsArtVerwendung.Gruppenschluessel
                End If
                Dim filterSA As String = MyDataSet.GetSchliessungsArtFilterByVerwendung(_verwendung)


                filter.AppendFormat("({0} IN ({1}))", .SchliessungsArtIDColumn.ColumnName, filterSA)
                If isElectonis Then
                    If IsExtZOrHalbz Then
                        filter.Append(" OR ")
                        filter.AppendFormat("({0} = TRUE)", .IstElektronischColumn.ColumnName)
                    End If
                End If
                'Im Ext-Zylinder muss noch anzeigt werden, schließungen die kein Position haben.
                'Zum Beispiel Neue schliessungen die noch nicht hinzugefügt worden sind.
                If (anlTyp = AnlagenTyp.EXTZElektronisch) Then
                    filter.AppendFormat(" OR {0} = 1", .SPosColumn.ColumnName)
                End If
                filter.Append(")")


                ' This condition applies to the whole bracketed OR group, so electronic closures
                ' and SPos 1 rows of other AnlagenKopf rows are never shown.
                filter.AppendFormat(" AND ({0} = '{1}')", .AnlagenKopfIDColumn.ColumnName, anlagenkopf.ID)
                'Sortieren damit Gruppenschliessungen an Besiten Stelle kommen.
                Return New DataView(Me, filter.ToString, Me.IstKeinGruppenschluesselColumn.ColumnName & ", " & Me.SPosColumn.ColumnName, DataViewRowState.CurrentRows)

            End With
        End Function

        Public Function GetSchliessungenWithEGroups() As DataView
            ' Keeps only closures with at least one child row in FK_Schliessungen_EGruppen; there
            ' is no AnlagenKopf restriction, and the sort puts group keys first.
            Dim filter As String = String.Format("Count(Child(FK_Schliessungen_EGruppen).PositionNr) > 0")
            Return New DataView(Me, filter, Me.IstKeinGruppenschluesselColumn.ColumnName & ", " & Me.SPosColumn.ColumnName, DataViewRowState.CurrentRows)
        End Function

        Public Function GetSchliessungenForSchliessungsArtVerwendung(ByVal verwendung As SchliessungsArtVerwendung, ByVal anlagenKopfId As Nullable(Of Guid), Optional ByVal nurNeueSchl As Boolean = False) As DataView
            Dim Filter As String
            Filter = GetSchliessungenForSchliessungsArtVerwendungExpression(verwendung, anlagenKopfId)
            If nurNeueSchl AndAlso Not String.IsNullOrEmpty(Filter) Then
                Filter &= (" AND NOT " & Me.AuftragskennzeichenIDColumn.ColumnName & " = '" & "B" & "'")
            End If
            If String.IsNullOrEmpty(Filter) Then
                Return Nothing
            Else
                Return New DataView(Me, Filter, Me.SPosColumn.ColumnName, DataViewRowState.CurrentRows)
            End If

        End Function

        Public Function GetSchliessungenForSchliessungsArtVerwendungRowArray(ByVal verwendung As SchliessungsArtVerwendung, ByVal anlagenKopfId As Nullable(Of Guid)) As SchliessungenRow()

            Dim filter As String = GetSchliessungenForSchliessungsArtVerwendungExpression(verwendung, anlagenKopfId)
            If String.IsNullOrEmpty(filter) Then
                Return Nothing
            End If

            Dim schliessungen As New List(Of SchliessungenRow)

            For Each schliessung As SchliessungenRow In Me.Select(filter, Me.SPosColumn.ColumnName, DataViewRowState.CurrentRows)
                schliessungen.Add(schliessung)
            Next

            Return schliessungen.ToArray
        End Function

        Private Function GetSchliessungenForSchliessungsArtVerwendungExpression(ByVal verwendung As SchliessungsArtVerwendung, ByVal anlagenKopfId As Nullable(Of Guid)) As String

            ' Usage 0 and XFunction have no filter, so callers get Nothing instead of an empty
            ' view.
            If verwendung = 0 OrElse verwendung = SchliessungsArtVerwendung.XFunction Then
                Return Nothing
            End If

            'Der Filter kann für alle Schließungen, die einem NLS zugeordnet sind, null sein
            Dim filterSA As String = MyDataSet.GetSchliessungsArtFilterByVerwendung(verwendung)

            ' An empty list of SchliessungsArt IDs would give an invalid IN (), so Nothing is
            ' returned instead.
            If filterSA.Length = 0 Then
                Return Nothing
            End If

            Dim filter As String = String.Format("{0} IN ({1})", _
                                                 Me.SchliessungsArtIDColumn.ColumnName, _
                                                 filterSA)

            If anlagenKopfId.HasValue Then
                ' The Guid is compared as a quoted string literal inside the filter expression.
                filter &= String.Format(" AND {0} = '{1}'", Me.AnlagenKopfIDColumn.ColumnName, anlagenKopfId.Value.ToString)
            End If

            Return filter
        End Function


        Public Function FindBySchlNr(ByVal schliessungsNummer As String) As SchliessungenRow
            ' SingleOrDefault returns Nothing when no row matches and throws
            ' InvalidOperationException when two or more rows share the number.
            Return Me.Where(Function(sch As DsAuftrag.SchliessungenRow) (Not sch.IsSchliessungsNrNull AndAlso sch.SchliessungsNr = schliessungsNummer)).SingleOrDefault()
        End Function

        Public Function FindBySchlNr(ByVal schliessungsNummer As String, ByVal schlArt As SchliessungsArtVerwendung) As SchliessungenRow
            Return Me.Where(Function(sch As DsAuftrag.SchliessungenRow) (sch.SchliessungsNr = schliessungsNummer AndAlso sch.SchliessungsArtVerwendung = schlArt)).SingleOrDefault()
        End Function


        Public Function FindBySpos(ByVal spos As Integer, ByVal sposKennz As String) As SchliessungenRow
            Try
                ' SingleOrDefault throws when several closures share SPos and indicator; every
                ' exception here leads to the message box and a Nothing result.
                Return Me.Where(Function(sch As SchliessungenRow) sch.SPos = spos AndAlso sch.SposKennzeichen = sposKennz).SingleOrDefault
            Catch
                MsgBox("Der Auftrag enthält mehrere gleiche Schließungen. Bitte löschen Sie die doppelten Schließungen.")
                Return Nothing
            End Try

        End Function

        Public Function FindBySobez(ByVal sobez As String) As SchliessungenRow
            Dim result As IEnumerable(Of SchliessungenRow) = Me.Where(Function(s As SchliessungenRow) s.Sobez = sobez)

            ' Exactly one match is required; no match and several matches both return Nothing
            ' without an exception.
            If result.Count = 1 Then
                Return result.ElementAt(0)
            Else
                Return Nothing
            End If
        End Function

        Public ReadOnly Property UnusedSchliessungen() As IEnumerable(Of SchliessungenRow)
            Get
                ' The query is lazy, so it is evaluated again on each enumeration. It yields
                ' valid, non-group-key closures that have an SPos, an indicator other than "A" and
                ' an order mark other than "N", but no Positionen rows.
                Return Me.Where(Function(s As SchliessungenRow) ((s.IsValid)) AndAlso _
                                                                s.SposKennzeichen <> "A" AndAlso _
                                                                  (Not s.IsSPosNull) AndAlso _
                                                                  (Not s.IsGruppenschluessel) AndAlso _
                                                                (Not s.IsAuftragskennzeichenIDNull) AndAlso _
                                                                s.AuftragskennzeichenID <> "N" AndAlso _
                                                                (s.GetPositionenRows.Count <= 0))
            End Get
        End Property


        Public Function GetTechnicalValuesForPrint(ByVal sPos As SPosCollection, ByVal closureNr As StringCollection) As DataTable
            If MyDataSet.TechnischenWerte.Count = 0 Then Return Nothing

            ' AndAlso binds tighter than Or, so this reads as (closure numbers given) Or
            ' (positions given). Each side checks its own argument for Nothing, so the
            ' non-short-circuit Or is fine.
            Dim methodFilter As Boolean = Not IsNothing(closureNr) AndAlso closureNr.Count > 0 Or Not IsNothing(sPos) AndAlso sPos.Count > 0

            ' ToTable with distinct = True gives one row per TYP/Merkmal pair, which becomes one
            ' output column each.
            Dim dv As DataTable = MyDataSet.TechnischenWerte.DefaultView.ToTable(True, "TYP", "Merkmal") ' Spalten ausgeschnitten

            dv.Columns.Add("sort", GetType(Integer))
            For Each row As DataRow In dv.Rows
                row("TYP") = row("TYP").ToString.Replace("CYL", "ZYL") 'CYL durch ZYL ersetzen
                ' A numeric Merkmal sorts by value, for example 9 before 10 rather than "10"
                ' before "9". A non-numeric Merkmal leaves sort as DBNull, which sorts first
                ' within its TYP.
                If IsNumeric(row("Merkmal")) Then row("sort") = row("Merkmal") ' Sortieren
            Next
            Dim rows As DataRow() = dv.Select("", "TYP, sort")
            Dim dt As New DataTable
            dt.TableName = "TechnischeWerte"
            dt.Columns.Add(Me.SPosColumn.ColumnName, GetType(String))
            dt.Columns.Add(Me.SchliessungsNrColumn.ColumnName, GetType(String))
            dt.Columns.Add(Me.SobezColumn.ColumnName, GetType(String))
            For Each row As DataRow In rows ' Spalten hinzufügen
                ' Example: TYP "ZYL_1" and Merkmal 3 give the column "ZYL_1:3".
                Dim columnName As String = String.Format("{0}:{1}", row("TYP").ToString, row("Merkmal"))
                dt.Columns.Add(columnName, GetType(String))
            Next
            ' Covers every current closure of the table, not only those of one AnlagenKopf, sorted
            ' by indicator descending and then by SPos.
            For Each schliessung As SchliessungenRow In Me.Select("", "SposKennzeichen desc, SPos")
                ' Without any filter argument every closure is printed. Otherwise a closure is
                ' printed if its number is in closureNr or its FullSPos is in sPos.
                If Not methodFilter OrElse (closureNr IsNot Nothing AndAlso closureNr.Contains(schliessung.SchliessungsNr)) OrElse (sPos IsNot Nothing AndAlso sPos.Contains(schliessung.FullSPos)) Then 'Filterregeln beachten
                    Dim r As DataRow = dt.NewRow()
                    r(MyDataSet.Schliessungen.SPosColumn.ColumnName) = schliessung.FullSPos
                    If Not schliessung.IsSchliessungsNrNull Then r(Me.SchliessungsNrColumn.ColumnName) = schliessung.SchliessungsNr
                    If Not schliessung.IsSobezNull Then r(Me.SobezColumn.ColumnName) = schliessung.Sobez 'Schließungsname
                    For Each tw As TechnischenWerteRow In schliessung.GetTechnischenWerteRows
                        Dim columnName As String = String.Format("{0}:{1}", tw("TYP").ToString, tw("Merkmal"))
                        columnName = columnName.Replace("CYL", "ZYL") 'CYL durch ZYL ersetzen
                        If Not tw.IsWertNull Then
                            r(columnName) = tw.Wert
                        Else
                            r(columnName) = String.Empty
                        End If
                    Next
                    dt.Rows.Add(r)
                End If
            Next

            ' The column exists only when the technical values contain TYP CYL_5 or ZYL_5 with
            ' Merkmal "Name", and is removed only then.
            If dt.Columns.Contains("ZYL_5:Name") Then dt.Columns.Remove("ZYL_5:Name")

            Return dt

        End Function

        ''' <summary>
        ''' The row gets a new ID and its AnlagenKopf but is not added to the table; the caller must
        ''' add it.
        ''' </summary>
        Public Overloads Function NewSchliessungenRow(ByVal anlagenKopfId As Guid) As SchliessungenRow
            Dim newRow As SchliessungenRow = NewSchliessungenRow()
            newRow.ID = Guid.NewGuid
            newRow.AnlagenKopfID = anlagenKopfId
            Return newRow
        End Function

        ''' <summary>
        ''' Fügt eine neu erstellte Schließung der Collection hinzu
        ''' </summary>
        ''' <param name="auftragskennzeichenId">Auftragskennzeichen</param>
        ''' <returns></returns>
        ''' <remarks>Liefert <see langword="Null"/> falls keine Anlage gefunden wurde</remarks>
        Public Overloads Function AddNewSchliessungenRow(ByVal auftragskennzeichenId As String) As SchliessungenRow

            If MyDataSet.Anlage Is Nothing Then
                Return Nothing
            End If
            Return AddNewSchliessungenRow(MyDataSet.Anlage.ID, auftragskennzeichenId)

        End Function

        ''' <summary>
        ''' Fügt eine neu erstellte Schießung der Collection
        ''' </summary>
        ''' <param name="anlagenKopfId"></param>
        ''' <param name="auftragskennzeichenId"></param>
        ''' <returns></returns>
        Public Overloads Function AddNewSchliessungenRow(ByVal anlagenKopfId As Guid, ByVal auftragskennzeichenId As String) As SchliessungenRow
            Dim newRow As SchliessungenRow = NewSchliessungenRow()
            newRow.ID = Guid.NewGuid()
            newRow.AnlagenKopfID = anlagenKopfId
            newRow.AuftragskennzeichenID = auftragskennzeichenId
            AddSchliessungenRow(newRow)

            Return newRow

        End Function

        ''' <summary>
        ''' Fügt eine neue Schließung als neue Row zur Collection
        ''' </summary>
        ''' <param name="anlagenKopfId"></param>
        ''' <param name="spos"><remarks>Kann <see langword="Nothing"/> sein -> Automatisch zuteilung von Nummer und Kennzeichen (GS,KS-->k;ES,EK-->l)</remarks></param>
        ''' <param name="sposKennz"></param>
        ''' <param name="schlNr"></param>
        ''' <param name="schlArtId"></param>
        ''' <param name="auftragsKennzeichenId"></param>
        ''' <returns></returns>
        ''' <remarks>Generelle Methode zum Hinzufügen von Schließungen</remarks>
        Public Overloads Function AddNewSchliessungenRow(ByVal anlagenKopfId As Guid, _
                                               ByVal spos As Nullable(Of Integer), _
                                               ByVal sposKennz As String, _
                                               ByVal schlNr As String, _
                                               ByVal schlArtId As String, _
                                               ByVal auftragsKennzeichenId As String) As SchliessungenRow

            ' An unknown AnlagenKopf ID creates no row and returns Nothing.
            Dim anlagenkopfRow As AnlagenKopfRow = MyDataSet.AnlagenKopf.FirstOrDefault(Function(p As AnlagenKopfRow) p.ID = anlagenKopfId)

            If anlagenkopfRow Is Nothing Then
                Return Nothing
            Else

                Dim newRow As SchliessungenRow = NewSchliessungenRow(anlagenKopfId)
                If String.IsNullOrEmpty(schlArtId) Then schlArtId = "E"
                newRow.SchliessungsArtID = schlArtId ' Standard elektronische Schließung
                ' Haben wir keinen externen Zylinder, brauchen wir einen Spos und ein SposKennz für die Nichschlüssel.
                If Not (CBool(anlagenkopfRow.AnlagenTyp And 4)) Then
                    Dim freeSPos As FullSPos = GetNextFreeSpos(newRow.SchliessungsArtRow.Verwendung = SchliessungsArtVerwendung.Gruppenschluessel) ' Nichtschlüssel erzeugen
                    spos = freeSPos.Spos
                    sposKennz = freeSPos.Indicator
                End If
                ' A Nothing spos leaves SPos as DBNull.
                If Not (spos Is Nothing) Then newRow.SPos = spos.Value

                If String.IsNullOrEmpty(sposKennz) Then
                    newRow.SetSposKennzeichenNull()
                Else
                    newRow.SposKennzeichen = sposKennz
                End If
                ' This check uses exact equality with EXTZ, not the bit test above. When the
                ' number already exists, the new row is discarded without being added and the
                ' existing row is returned; FindBySchlNr throws if that number is already used
                ' more than once.
                If Not String.IsNullOrEmpty(schlNr) AndAlso anlagenkopfRow.AnlagenTyp = AnlagenTyp.EXTZ AndAlso Me.Any(Function(sch As SchliessungenRow) sch.SchliessungsNr = schlNr) Then 'Ein Schliessungsnr darf ein EXTZ-Auftrag nur einmal enthalten
                    Return FindBySchlNr(schlNr)
                Else
                    If Not (schlNr Is Nothing) Then newRow.SchliessungsNr = schlNr
                    If String.IsNullOrEmpty(auftragsKennzeichenId) Then auftragsKennzeichenId = "U"
                    newRow.AuftragskennzeichenID = auftragsKennzeichenId
                    AddSchliessungenRow(newRow)
                    Return newRow
                End If

            End If
        End Function

        Public Function ValidRows() As IEnumerable(Of SchliessungenRow)
            Return Me.Where(Function(s As SchliessungenRow) (s.IsValid))
        End Function

        ''' <summary>
        ''' Überprüfung ob die Schliessungsmarkierung eindeutig in den nicht hohlen Schliessungen ist
        ''' </summary>
        ''' <param name="closureNo">Schliessungsmarkierung (Schließungsname)</param>
        ''' <param name="closureId">ClosureId-Schlüssel</param>
        ''' <param name="groupKey">True if the closure is to be treated as a group key or false if it is a normal one</param>
        ''' <returns>True if marking is unique (not yet used) or false if is already in use</returns>
        ''' <remarks></remarks>
        Public Function CheckVersoMarkingIsUnique(ByVal closureNo As String, ByVal closureId As Nullable(Of Guid), ByVal groupKey As Boolean) As Boolean
            If String.IsNullOrEmpty(closureNo) Then
                Return True
            Else
                Dim sbFilter As New System.Text.StringBuilder()
                ' Single quotes are doubled so the number is a valid filter literal. groupKey True
                ' looks only at KeyOnly closures, False at all other usages.
                sbFilter.AppendFormat("{0} = '{1}' AND {2} {3} {4}", Me.SchliessungsNrColumn.ColumnName, closureNo.Replace("'", "''"), Me.SchliessungsArtVerwendungColumn.ColumnName, IIf(groupKey, "=", "<>"), CInt(SchliessungsArtVerwendung.KeyOnly))
                ' The closure being edited is excluded so that it does not conflict with its own
                ' number.
                If closureId.HasValue Then sbFilter.AppendFormat(" AND {0} <> '{1}'", Me.IDColumn.ColumnName, closureId.Value)
                Return (Me.Select(sbFilter.ToString()).Length = 0)
            End If
        End Function


        ''' <summary>
        ''' Liefert die Schließung zu einer übergebenen SPos
        ''' </summary>
        ''' <param name="fullSpos">Spos und -ggf.- Gruppenkennzeichen</param>
        ''' <returns></returns>
        ''' <remarks>derzeit für dummie-Positionen genutzt (neue Schließung)</remarks>
        Public Function GetSchliessungBySPos(ByVal fullSpos As String) As SchliessungenRow
            If String.IsNullOrEmpty(fullSpos) Then Return Nothing
            Dim parsedSpos As SPos = Nothing
            Dim success As Boolean = SPos.TryParse(fullSpos, parsedSpos)
            If Not success Then Return Nothing

            Return GetSchliessungBySPos(parsedSpos)
        End Function

        ''' <summary>
        ''' Liefert die Schließung zu einer übergebenen SPos
        ''' </summary>
        ''' <param name="fullSpos">Spos und -ggf.- Gruppenkennzeichen</param>
        ''' <returns></returns>
        ''' <remarks>derzeit für dummie-Positionen genutzt (neue Schließung)</remarks>
        Public Function GetSchliessungBySPos(ByVal fullSpos As SPos) As SchliessungenRow

            ' A closure without a group key must have a null indicator, so "5" never matches a
            ' closure whose indicator is set.
            Dim filter As String = String.Format("{0}={1}", SPosColumn.ColumnName, fullSpos.MainPart)
            If fullSpos.IsGroupKeyClosure Then
                filter &= String.Format(" AND {0} = '{1}'", SposKennzeichenColumn.ColumnName, fullSpos.Prefix)
            Else
                filter &= String.Format(" AND {0} IS NULL", SposKennzeichenColumn.ColumnName)
            End If
            ' When several rows match, the first one Select returns is used.
            Dim rows As SchliessungenRow() = CType(Me.Select(filter), SchliessungenRow())

            If rows.Length > 0 Then
                Return rows(0)
            Else
                Return Nothing
            End If
        End Function

        Public Function GetSchliessungBySchlNr(ByVal schlNr As String) As SchliessungenRow
            If String.IsNullOrEmpty(schlNr) Then Return Nothing

            Return Me.FirstOrDefault(Function(p As SchliessungenRow) p.SchliessungsNr = schlNr)
        End Function

        Public Function GetLastSPos() As Integer
            Dim lastSpos As Integer = 0
            ' Only KeyAndLock and KeyOnly closures of all AnlagenKopf rows are counted; the result
            ' is 0 when there are none.
            Dim dv As DataView = Me.GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.KeyAndLock Or SchliessungsArtVerwendung.KeyOnly, Nothing)
            For i As Integer = 0 To dv.Count - 1
                Dim s As SchliessungenRow = CType(dv(i).Row, SchliessungenRow)
                If lastSpos < s.SPos Then lastSpos = s.SPos
            Next
            Return lastSpos
        End Function

        ''' <summary>
        ''' Liefert #SPos == String, welche vor der höchsten SPos-Nr des Auftrags in keiner Schließung vergeben ist.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSPosGaps() As List(Of String)
            Dim gaps As New List(Of String)
            Dim lastSpos As Integer = GetLastSPos()

            ' Example: SPos 1, 2, 4 and 7 give the gaps "3", "5" and "6"; a last SPos of 0 gives
            ' no gaps.
            For i As Integer = 1 To lastSpos
                ' The lookup covers closures of every usage with a null indicator, so a number
                ' held by any of them is not a gap.
                If GetSchliessungBySPos(i.ToString) Is Nothing Then gaps.Add(i.ToString)
            Next
            Return gaps
        End Function

        ''' <summary>
        ''' Schließt die entstandenen Lücken in den Positionsnummern
        ''' </summary>
        ''' <returns>Anzahl geschlossener Lücken</returns>
        ''' <exception cref="PRIDARIX.CyriVik.Common.Exceptions.CyriVikException">Wird ausgelöst, wenn der Auftrag kein Pakettyp Bestellauftrag ist.</exception>
        ''' <remarks>Die Liefernstatus müssen entsprechend angepaßt (nicht zurückgesetzt?) werden.</remarks>
        Public Function CloseSPosGaps() As Integer

            ' AuftragsKopf(0) requires at least one order header row; only VKB orders are
            ' renumbered.
            If Me.MyDataSet.AuftragsKopf(0).AuftragsArt <> Common.Enums.AuftragsArt.VKB Then Throw New PRIDARIX.CyriVik.Common.Exceptions.CyriVikException


            Dim count As Integer = 0

            ' zuerst überflüssige Auftragskomponenten entfernen
            DeleteSchliessungenWithoutPosition()

            ' für alle vorhandenen Lücken einziehen
            Dim gaps As List(Of String) = GetSPosGaps() ' gibt es Lücken?
            While gaps.Count > 0

                Dim gapSPos As String = gaps(0) ' nimm die erste Lücke
                ' GetSPosGaps already returns ascending numbers, so this keeps the smallest gap.
                For i As Integer = 0 To gaps.Count - 1 ' nach der kleinsten Lücke suchen
                    If CType(gaps(i), Integer) < CType(gapSPos, Integer) Then gapSPos = gaps(i)
                Next

                ' The closure with the highest number moves into the smallest gap. Example: 1, 4,
                ' 5 becomes 1, 2, 4 and then 1, 2, 3, with count 2.
                Dim lastSpos As Integer = GetLastSPos() ' letzte #SPos ermitteln
                Dim row As SchliessungenRow = GetSchliessungBySPos(lastSpos.ToString) ' Schließung der letzten #Spos ermitteln
                If row IsNot Nothing Then ' ist da was ?
                    row.SPos = CType(gapSPos, Int32) 'die Schlißung mit der #SPos der Lücke versehen ( dadurch sind die Schlüssel nicht mehr in der Reihenfolge, die Schlüßel werden aber beim Schlüsseldruck umgeordnet)
                    count += 1 ' eine Lücke mehr geschlossen
                Else
                    Exit While
                End If

                gaps = GetSPosGaps() ' nochmal alle Lücken prüfen ( gilt zwar nicht für Gruppenschließungen, aber die #SPos von GS-Schließungen sind eindeutig und schon gefixed )
            End While

            ' Group key numbers are renumbered after the main positions, and their count is added
            ' to the total.
            Return count + CloseGSGaps()

        End Function

        ''' <summary>
        ''' Schließt die Lücken in den Nummern der Gruppenschlüssel.
        ''' </summary>
        ''' <returns>Anzahl geschlossener Lücken</returns>
        ''' <exception cref="PRIDARIX.CyriVik.Common.Exceptions.CyriVikException">Wird ausgelöst, wenn der Auftrag keine neuen Schließungen/Zylinder haben darf.</exception>
        ''' <remarks>Die Liefernstatus müssen entsprechend angepaßt (nicht zurückgesetzt?) werden.</remarks>
        Public Function CloseGSGaps() As Integer

            Dim avt As AuftragsArt = Me.MyDataSet.AuftragsKopf(0).AuftragsArt

            Dim count As Integer = 0

            ' Throws for order types that may not receive new closures, before any row is changed.
            If Not avt.IsNewObjectLockingsAllowed Then Throw New PRIDARIX.CyriVik.Common.Exceptions.CyriVikException

            ' Group keys of all AnlagenKopf rows, in SPos order.
            Dim view As DataView = GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.Gruppenschluessel, Nothing)


            For i As Integer = 0 To view.Count - 1
                Dim schliessungRow As SchliessungenRow = CType(view(i).Row, SchliessungenRow)
                ' Rows marked "B" keep their SPos but still use up their index. Example: with the
                ' middle of three rows marked "B", the others become 1 and 3.
                If schliessungRow.AuftragskennzeichenID <> "B" Then
                    ' Only rows whose number actually changes are counted.
                    If schliessungRow.SPos <> i + 1 Then
                        count += 1
                    End If
                    schliessungRow.SPos = i + 1
                End If
            Next

            Return count
        End Function

        ''' <summary>
        ''' Entfernt alle Schließungen aus der Matrix, die keine Positionen haben.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub DeleteSchliessungenWithoutPosition()
            ' IDs are collected first because deleting a row removes it from the CurrentRows view
            ' and would shift the indexes of the loop.
            Dim schUidsToDelete As New List(Of Guid)
            Dim view As DataView = GetSchliessungenForSchliessungsArtVerwendung(SchliessungsArtVerwendung.KeyAndLock Or SchliessungsArtVerwendung.KeyOnly, Nothing)

            For i As Integer = 0 To view.Count - 1
                Dim schliessungRow As SchliessungenRow = CType(view(i).Row, SchliessungenRow)
                If schliessungRow.GetPositionenRows.Length = 0 Then
                    schUidsToDelete.Add(schliessungRow.ID)
                End If
            Next
            For Each schliessungUid As Guid In schUidsToDelete
                Dim schliessungRow As SchliessungenRow = FindByID(schliessungUid)
                ' Delete marks existing rows as Deleted; rows that were only added are removed
                ' from the table at once.
                schliessungRow.Delete()
            Next
        End Sub

        Public Function GetDuplicateSchlNr(Optional ByVal anlTyp As AnlagenTyp = Nothing) As IEnumerable(Of String)

            ' Counts every valid closure with a number, regardless of usage or AnlagenKopf. ToList
            ' returns a snapshot, not a live query.
            Dim schl As IEnumerable(Of SchliessungenRow) = Me.Where(Function(s As SchliessungenRow) (s.IsValid AndAlso Not s.IsSchliessungsNrNull))

            Dim grouped As IEnumerable(Of String) = schl.GroupBy(Function(p As SchliessungenRow) p.SchliessungsNr).Where(Function(gr As IGrouping(Of String, SchliessungenRow)) gr.Count > 1).Select(Function(s As IGrouping(Of String, SchliessungenRow)) s.Key)

            Return grouped.ToList

        End Function


        ''' <summary>
        ''' Return the closure that has the fullspos
        ''' </summary>
        ''' <param name="spos">The fullSpos</param>
        ''' <returns>Null object if not found</returns>
        ''' <remarks></remarks>
        Public Function FindClosure(ByVal spos As SPos) As SchliessungenRow
            If spos Is Nothing Then Return Nothing 'KS

            If spos.IsGroupKeyClosure Then
                ' A group key closure matches by its SPos and its indicator. Any other closure
                ' matches by SPos alone, whatever its indicator.
                Return Me.FirstOrDefault(Function(s As SchliessungenRow) Not s.IsSPosNull AndAlso s.SPos = spos.MainPart AndAlso s.SposKennzeichen = spos.Prefix)
            Else
                Return Me.FirstOrDefault(Function(s As SchliessungenRow) Not s.IsSPosNull AndAlso s.SPos = spos.MainPart)
            End If
        End Function
    End Class

#End Region

End Class
