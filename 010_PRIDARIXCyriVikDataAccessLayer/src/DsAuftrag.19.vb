' Extends the typed closure row (SchliessungenRow) with typed properties that are stored as
' feature rows (Merkmale) attached to the row, plus helpers for copying, deleting, electronic keys
' and key/lock functions. Most string properties read through GetMerkmalsWertByMerkmal, which
' returns the first valid feature of a name or an empty string. They write through
' SetSchliessungsdatenUnique, which deletes every valid feature of that name and then adds one new
' feature unless the value is empty. Feature names starting with "_" or "ii" hold internal data
' and are kept out of the visible Merkmale list. Functions rows link two closures through their X
' and Y ids, and the copy, type-change and lookup methods work over those links.
Imports PRIDARIX.CyriVik.Common.Validation
Imports PRIDARIX.CyriVik.Common

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    Partial Public Class SchliessungenRow
        Inherits Global.System.Data.DataRow

        Public Property OriginalesAuftragskennzeichen As String
            Get
                ' Only "N" is kept as a stored original marker; a missing feature yields an empty
                ' string, which is not in the list and so reads as "B".
                Dim s = GetMerkmalsWertByMerkmal("_originalAK")
                Dim originaleAK = New String() {"N"}

                If originaleAK.Contains(s) Then
                    Return s
                End If

                Return "B"
            End Get
            Set(value As String)
                ' Any value other than "N" passes an empty string, which deletes the feature
                ' without adding one, so a later read falls back to "B".
                If {"N"}.Contains(value) Then
                    SetSchliessungsdatenUnique("_originalAK", value)

                Else
                    SetSchliessungsdatenUnique("_originalAK", String.Empty)

                End If
            End Set
        End Property

        ''' <summary>
        ''' Liefert die textuellen Merkmale der Schließung sortiert nach Merkmalsname
        ''' </summary>
        ''' <returns>Merkmale der Schließung sortiert nach Merkmalsname</returns>
        Public ReadOnly Property Merkmale() As IEnumerable(Of MerkmaleRow)
            Get

                ' Hides internal features whose names start with "_" or "ii" and sorts the rest by
                ' name; Reidenfarbe ("RD") is still included here.
                Return (From m As MerkmaleRow In GetMerkmaleValidRows() Where Not m.Merkmal.StartsWith("_") AndAlso Not m.Merkmal.StartsWith("ii") Order By m.Merkmal)
            End Get
        End Property

        Public Property Reidenfarbe() As String
            Get
                Return GetMerkmalsWertByMerkmal("RD")
            End Get
            Set(value As String)

                ' Normalizes the input before storing: null becomes empty, and text is trimmed and
                ' uppercased. One trailing punctuation character is dropped, and only the text
                ' after the first "=" is kept. Example: " rd=abc. " becomes "RD=ABC." then
                ' "RD=ABC" then "ABC". An empty result removes the RD feature.
                Dim formated = If(value Is Nothing, String.Empty, value.Trim.ToUpper)
                If 0 < formated.Length AndAlso Char.IsPunctuation(formated, formated.Length - 1) Then
                    formated = formated.Substring(0, formated.Length - 1).Trim()
                End If
                If formated.Contains("=") Then
                    formated = formated.Substring(formated.IndexOf("=", StringComparison.Ordinal) + 1)
                End If

                SetSchliessungsdatenUnique("RD", formated)
            End Set
        End Property

        Public Property StatusTDB() As String
            Get
                Return GetMerkmalsWertByMerkmal("_Status")
            End Get
            Set(value As String)
                SetSchliessungsdatenUnique("_Status", value)
            End Set
        End Property

        Public Property TeilungTDB() As String
            Get
                Return GetMerkmalsWertByMerkmal("_Teilung")
            End Get
            Set(value As String)
                SetSchliessungsdatenUnique("_Teilung", value)
            End Set
        End Property

        Public Property SobezKennzeichenTDBSchl() As String
            Get
                Dim result = GetMerkmalsWertByMerkmal("_SobezKennzeichenS")
                ' A missing or empty special-designation feature reads as "00"; setting an empty
                ' value removes the feature, so reads return "00" again.
                If result <> String.Empty Then
                    Return result
                Else
                    Return "00"
                End If
            End Get
            Set(value As String)
                SetSchliessungsdatenUnique("_SobezKennzeichenS", value)
            End Set
        End Property

        Public Property SobezKennzeichenTDBZyl() As String
            Get
                Dim result = GetMerkmalsWertByMerkmal("_SobezKennzeichenZ")
                If result <> String.Empty Then
                    Return result
                Else
                    Return "00"
                End If
            End Get
            Set(value As String)
                SetSchliessungsdatenUnique("_SobezKennzeichenZ", value)
            End Set
        End Property

        Public ReadOnly Property HasSobez As Boolean
            Get
                Return Not String.IsNullOrWhiteSpace(Sobez)
            End Get
        End Property

        Public Property Kontrollschluessel() As String
            Get
                Dim selectedKontrollSchl = GetMerkmalsWertByMerkmal("_KontrollSchl")
                ' A missing control-key feature reads as "0".
                Return IIf(selectedKontrollSchl = String.Empty, "0", selectedKontrollSchl).ToString
            End Get
            Set(value As String)
                SetSchliessungsdatenUnique("_KontrollSchl", value)
            End Set
        End Property

        Public Property UpdateKennZeichenAE() As String
            Get
                Return GetMerkmalsWertByMerkmal("_UpdateKennZeichenAE")
            End Get
            Set(value As String)
                SetSchliessungsdatenUnique("_UpdateKennZeichenAE", value)
            End Set
        End Property

        Public ReadOnly Property IsNew As Boolean
            Get
                ' A null AuftragskennzeichenID makes both IsNew and IsExisting false.
                Return Not IsAuftragskennzeichenIDNull() AndAlso AuftragskennzeichenID = "N"
            End Get
        End Property

        Friend ReadOnly Property IsNewCoding As Boolean
            Get
                Dim result As Boolean
                Dim SchliessungsNrValue As String =
                    If(IsSchliessungsNrNull(), String.Empty, SchliessungsNr)

                'Prüfen, ob "Schließungsnummer" NEU enthält. Eventuell bereits oder auch ohne neuen SV in IKS
                If SchliessungsNrValue.Contains("NEU") Then
                    result = True

                    'Prüfen, ob es eine vorhandene Schließung ist, diese kann nur nachbestellt werden
                ElseIf Not IsAuftragskennzeichenIDNull() AndAlso AuftragskennzeichenID = "B" Then
                    result = False

                    'Wenn die Schließung noch nicht an das IKS gesendet wurde,
                    'das Feld "Schließungs-Nr." aber leer ist
                ElseIf Not IsSPosNull() AndAlso
                    String.IsNullOrWhiteSpace(SchliessungsNrValue) Then
                    result = True

                Else
                    result = False
                End If

                Return result
            End Get
        End Property

        Public ReadOnly Property IsExisting As Boolean
            Get
                Return Not IsAuftragskennzeichenIDNull() AndAlso AuftragskennzeichenID = "B"
            End Get
        End Property

        Public ReadOnly Property AnlagenTyp As Common.AnlagenTyp
            Get
                Return AnlagenKopfRow.AnlagenTyp
            End Get
        End Property

        Public ReadOnly Property MechanicalKeys As Integer
            Get
                ' Sums AnzahlS over positions that have no electronic closure and a known
                ' PositionenArt. Example: mechanical positions with 2 and 3 plus an electronic one
                ' with 5 give 5.
                Return GetPositionenRows().Where(Function(r) r.ESchliessungenRow Is Nothing AndAlso Not r.PositionenArt = PositionenArt.Unknown).Aggregate(0, Function(current, r) current + r.AnzahlS)
            End Get
        End Property

        ''' <returns>True wenn die Schließung in den Matrix-Spalten angezeigt wird.</returns>
        Public ReadOnly Property ShowInMatrixHeader As Boolean
            Get
                ' Matches this row by ID against the rows the system head returns for the matrix
                ' columns.
                Return AnlagenKopfRow.GetSchliessungenForMatrixColumns(True).Cast(Of DataRowView)().Any(Function(r) DirectCast(r.Row, SchliessungenRow).ID = ID)
            End Get
        End Property

        ''' <summary>
        ''' Liefert ein Boolean, das anzeigt, ob die Schließung ein Gruppenschlüssel ist
        ''' </summary>
        ''' <returns>True, wenn die Schließung Gruppenschlüssel ist.</returns>
        Public ReadOnly Property IsGruppenschluessel() As Boolean
            Get
                Return SchliessungsArtVerwendung = 1
            End Get
        End Property

        Public Function SetSchliessungsdatenUnique(schluessel As String, wert As String) As Boolean
            ' Deletes first, so an empty or null value just removes the feature. The function
            ' returns True on every path.
            DeleteMerkmal(schluessel)

            If String.IsNullOrEmpty(wert) Then
                Return True
            End If
            AddMerkmal(schluessel, wert)

            Return True
        End Function

        Public Function GetMerkmalsWertByMerkmal(merkmal As String) As String
            ' Returns the first matching valid feature in the order GetMerkmaleRows yields them,
            ' or an empty string when there is none.
            Dim resultMerkmale = GetMerkmale(merkmal)
            If Not resultMerkmale.Any() Then
                Return String.Empty
            End If
            Return resultMerkmale(0).Auspraegung
        End Function

        Public Function GetMerkmaleWithoutReidenfarbe() As String
            ' Each visible non-RD feature is appended as ",name=value", and the trim removes the
            ' leading comma. Example: A=1, B=2 and RD=X give ",A=1,B=2" and then "A=1,B=2".
            Return Merkmale.Where(Function(m) m.Merkmal <> "RD").Aggregate(String.Empty, Function(current, row) current & String.Format(",{0}={1}", row.Merkmal, row.Auspraegung)).Trim(","c)
        End Function

        ''' <summary>
        ''' Set the Merkmale of schliessung without the Reidenfarbe value.  
        ''' Remove all Merkmale except Reidenfarbe and create new ones from value 
        ''' </summary>
        ''' <param name="value">New ','-separated Merkmale string</param>
        ''' <param name="hasInvalidFeatures">True if the new value contains invalid features</param>
        Public Sub SetSchliessungenMerkmaleWithoutRd(ByVal value As String, ByRef hasInvalidFeatures As Boolean)
            hasInvalidFeatures = False
            ' Puts the input into the same form GetMerkmaleWithoutReidenfarbe produces, uppercased
            ' and without outer commas, so the comparison below can detect an unchanged entry and
            ' leave the rows untouched.
            Dim userInput As String = value.Trim().Trim(","c).ToUpper()

            If Logging.Helper.ValidationHelper.StringsAreEqual(userInput, GetMerkmaleWithoutReidenfarbe()) Then
                Return
            End If

            'Output
            For Each schliessungenMerkmalRow As MerkmaleRow In (From m As MerkmaleRow In Merkmale
                                                                Where m.Merkmal <> "RD")
                ' Only visible features are deleted; internal "_" features are not part of
                ' Merkmale and survive the replacement.
                schliessungenMerkmalRow.Delete()
            Next

            'Input mit IKS-entfernten Merkmalen
            Dim parts As String() = userInput.Split(","c, ";"c)

            ' Any part that contains "RD" anywhere is skipped, so the stored Reidenfarbe is not
            ' replaced from this input.
            For Each neuesMerkmal As String In (From part As String
                                                In parts Where Not part.Contains("RD") AndAlso Not part.Contains("ii"))

                ' A part without "=" is flagged and skipped while the other parts are still
                ' stored. Example: "A=1,,B=2" yields an empty middle part, which sets
                ' hasInvalidFeatures but still stores A and B.
                If Not neuesMerkmal.Contains("=") Then
                    hasInvalidFeatures = True
                Else
                    Dim schliessungsdaten = neuesMerkmal.Split("="c)
                    ' Only the text before the first "=" and up to the second "=" is used, so
                    ' "A=1=2" stores A with value 1.
                    SetSchliessungsdatenUnique(schliessungsdaten(0), schliessungsdaten(1))
                End If
            Next
        End Sub

        Public Function AddElectronicKey() As ESchliessungenRow
            ' Creates a group with an empty description and a key in it.
            Return AddGroupAndElectronicKey(String.Empty)
        End Function

        Public Function AddGroupAndElectronicKey(ByVal groupDescription As String) As ESchliessungenRow
            Return AddElectronicGroup(groupDescription).AddKey()
        End Function

        Public Function AddElectronicGroup(ByVal description As String) As EGruppenRow
            ' Ensures the master electronic closure exists before a group is attached to this
            ' closure.
            MakeElectronicIfNeeded()

            Return MyDataSet.EGruppen.AddNewEGruppenRow(Me, description)
        End Function

        Public Function MakeElectronicIfNeeded() As ESchliessungenRow
            ' Reuses an existing Master electronic closure, so repeated calls create at most one
            ' new master row.
            Return If(GetESchliessungenRows.FirstOrDefault(Function(r) r.ESchliessungsArt = ESchliessungsArt.Master),
                      MyDataSet.ESchliessungen.AddNewESchliessungenRow(Me, Nothing, ESchliessungsArt.Master, ECylinderType.None, Nothing))
        End Function

        Public Function GetEGruppenRowsForColumns() As EGruppenRow()
            ' Only valid groups that are not cylinder groups become columns.
            Return GetEGruppenRows().Where(Function(eg) eg.IsValid And Not eg.IsCylinderGroup).ToArray
        End Function
        ''' <summary>
        ''' Liefert dei Value der Schließungsnummer, wenn dieser nicht null ist.
        ''' </summary>
        ''' <returns>Wert der Schließungsnummer, wenn dieser nicht null ist, sonst leerer String.</returns>
        Public Function GetSchliessungsNr() As String

            If IsSchliessungsNrNull() Then
                Return String.Empty
            End If
            Return SchliessungsNr
        End Function

        Public Function DeleteIfNotInUse() As Boolean

            ' Each check returns False without changing anything. The row is deleted only when it
            ' has no positions and no electronic rows, is not flagged electronic, is not a group
            ' key, and is neither "Z" nor "M".
            If GetPositionenRows.Any() Then
                Return False
            End If

            If GetESchliessungenRows.Length > 0 Then
                Return False
            End If

            If Not IsIstElektronischNull() AndAlso IstElektronisch Then
                Return False
            End If

            'Schliessung ist Gruppenschliessung, kann nicht gelöscht werden 
            If IsGruppenschluessel Then
                Return False
            End If

            'Schliessung ist Zylinder, kann nicht gelöscht werden  
            If Not IsSchliessungsArtIDNull() AndAlso SchliessungsArtID = "Z" Then
                Return False
            End If

            'Schliessung ist Mastergriff, kann nicht gelöscht werden             
            If Not IsSchliessungsArtIDNull() AndAlso SchliessungsArtID = "M" Then
                Return False
            End If

            Delete()

            Return True
        End Function

        ''' <summary>
        ''' Returns mapping between schliessungsid and schliessungsart based on the rows in the functions table.
        ''' </summary>
        ''' <param name="schliessendeSchliessung">Boolean value that specifies which direction of schließungs to collect table</param>
        ''' <returns>Dictionary with schliessungsid as key and schliessungsart as value</returns>
        ''' <remarks>This is to speed up performance for the new coding page</remarks>
        Public Function GetAllFunctions(ByVal schliessendeSchliessung As Boolean) As Dictionary(Of Guid, String)
            Dim functionRows() As FunktionenRow
            ' For true the closure is on the X side, and the map is keyed by the Y partner; for
            ' false it is the reverse. Invalid function rows are included here, unlike
            ' GetXFunctions and GetYFunctions.
            If schliessendeSchliessung Then
                functionRows = GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId()
            Else
                functionRows = GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId()
            End If
            Dim exisitingSchliessungsIds As New Dictionary(Of Guid, String)(functionRows.Length)
            Dim length As Integer = functionRows.Length
            For i As Integer = 0 To length - 1
                Dim fkt As FunktionenRow = functionRows(i)
                If schliessendeSchliessung Then
                    ' When a partner appears in several functions, the first function's type is
                    ' kept.
                    If Not exisitingSchliessungsIds.ContainsKey(fkt.YSchlID) Then
                        exisitingSchliessungsIds.Add(fkt.YSchlID, fkt.SchliessungsArtID)
                    End If
                Else
                    If Not exisitingSchliessungsIds.ContainsKey(fkt.XSchlID) Then
                        exisitingSchliessungsIds.Add(fkt.XSchlID, fkt.SchliessungsArtID)
                    End If
                End If

            Next i

            Return exisitingSchliessungsIds
        End Function

        Public Function GetXFunctions() As IEnumerable(Of FunktionenRow)
            Return GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId.Where(Function(r) r.IsValid)
        End Function

        Public Function GetYFunctions() As IEnumerable(Of FunktionenRow)
            Return GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId.Where(Function(r) r.IsValid)
        End Function

        Public Function IstOhneSchluessel() As Boolean
            Return SchliessungsArtID = "C"
        End Function

        Public Function Copy() As SchliessungenRow
            ' The free SPos is taken before the copy is added, so the copy gets a position not
            ' already in use; group keys pass True to select their own sequence.
            Dim nextFreeSPos = MyDataSet.Schliessungen.GetNextFreeSpos(SchliessungsArtVerwendung = 1)
            Dim copiedRow = DirectCast(CopyRow(Nothing), SchliessungenRow)

            ' The copy gets a new ID and no closure number, and it is marked as a new order with
            ' SLA 0, so it is treated as a new closure and not as a reorder of the source.
            copiedRow.ID = Guid.NewGuid
            copiedRow.SPos = nextFreeSPos.Spos
            ' An empty indicator is stored as null rather than as an empty string.
            If nextFreeSPos.Indicator = String.Empty Then
                copiedRow.SetSposKennzeichenNull()
            Else
                copiedRow.SposKennzeichen = nextFreeSPos.Indicator
            End If
            copiedRow.SetSchliessungsNrNull()
            copiedRow.SLA = 0
            copiedRow.AuftragskennzeichenID = "N"

            copiedRow.MyDataSet.Schliessungen.AddSchliessungenRow(copiedRow)

            'jetzt kopieren wir noch die Merkmale
            Dim iRow As MerkmaleRow
            ' Only visible features are copied, so internal "_" and "ii" features such as _Status
            ' or _originalAK do not carry over.
            For Each iRow In Merkmale
                copiedRow.AddMerkmal(iRow.Merkmal, iRow.Auspraegung)
            Next

            Return copiedRow
        End Function

        Public Function CopyWithMechFunctions() As SchliessungenRow
            Dim newRow = Copy()

            ' ToList takes a snapshot before rows are added, so the loop does not enumerate rows
            ' it creates. Valid functions where the source is X are cloned with the copy as X.
            For Each iRow In MyDataSet.Funktionen.Where(Function(fkt) fkt.IsValid AndAlso fkt.XSchlID = ID).ToList()
                Dim newFkt = iRow.Copy(MyDataSet.Funktionen)
                newFkt.XSchlID = newRow.ID
                MyDataSet.Funktionen.AddFunktionenRow(newFkt)
            Next

            ' Then the same is done with the copy as Y. A function from the source to itself is
            ' cloned twice, once on each side.
            For Each iRow In MyDataSet.Funktionen.Where(Function(fkt) fkt.IsValid AndAlso fkt.YSchlID = ID).ToList()
                Dim newFkt = iRow.Copy(MyDataSet.Funktionen)
                newFkt.YSchlID = newRow.ID
                MyDataSet.Funktionen.AddFunktionenRow(newFkt)
            Next

            ' Finally, every valid "X"-type function that touches the copy is deleted, so this
            ' kind is not carried over.
            For Each iRow In MyDataSet.Funktionen.Where(Function(fkt) fkt.IsValid AndAlso fkt.SchliessungsArtID = "X" AndAlso (fkt.XSchlID = newRow.ID OrElse fkt.YSchlID = newRow.ID)).ToList()
                iRow.Delete()
            Next


            Return newRow

        End Function

        Public Function CopyTo(ByVal schliessungenTable As SchliessungenDataTable) As SchliessungenRow
            ' The new row takes every column value and then a fresh ID; it is not added to the
            ' target table, and its features are not copied.
            Dim row = schliessungenTable.NewSchliessungenRow()
            row.ItemArray = ItemArray
            row.ID = Guid.NewGuid
            Return row
        End Function

        Public Sub AddMerkmal(ByVal merkmal As String, ByVal auspraegung As String)
            MyDataSet.Merkmale.AddMerkmal(Me, merkmal, auspraegung)
        End Sub

        Public Sub DeleteMerkmal(ByVal merkmal As String)

            ' An empty name is ignored, so nothing is deleted for it.
            If merkmal <> String.Empty Then
                Dim iRow As MerkmaleRow
                For Each iRow In GetMerkmale(merkmal)
                    iRow.Delete()
                Next
            End If

        End Sub

        Public Function SchliesstYschl(ByVal ySchl As SchliessungenRow) As Boolean
            ' Checks every function row, valid or not, for one with this closure as X and ySchl as
            ' Y.
            Return MyDataSet.Funktionen.Any(Function(f) f.XSchlID = ID AndAlso f.YSchlID = ySchl.ID)
        End Function

        Public Function GetMerkmaleValidRows() As IEnumerable(Of MerkmaleRow)
            Return GetMerkmaleRows.Where(Function(m) m.IsValid)
        End Function

        Public Function GetMerkmale(ByVal merkmal As String) As IEnumerable(Of MerkmaleRow)
            ' Matches the name exactly within valid features only.
            Return GetMerkmaleValidRows().Where(Function(m) m.Merkmal = merkmal)
        End Function

        Public Function SetMtoZclosureIfNeeded() As Boolean
            ' Only "M" closures are promoted. When more than 4 functions on the Y side have a type
            ' other than "X", the closure and its self-function become "Z". Example: 5 such
            ' functions promote it, while 4 leave it as "M".
            If SchliessungsArtID <> "M" Then
                Return False
            End If

            If GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId().Count(Function(f) f.SchliessungsArtID <> "X") <= 4 Then
                Return False
            End If

            SchliessungsArtID = "Z"
            Dim fktRow As FunktionenRow = MyDataSet.Funktionen.GetFunktionenRow(ID, ID)
            If fktRow IsNot Nothing Then
                fktRow.SchliessungsArtID = "Z"
            End If

            Return True
        End Function

        Public Function CreateZorMFunction(ByVal createZFunction As Boolean) As Boolean
            ' This check runs before the early return, so it happens even when the type is already
            ' the one requested.
            MyDataSet.Funktionen.CheckKeyLockCombination(Me, Me)

            Dim desiredClosureTypeID As String = "M"
            If createZFunction Then
                desiredClosureTypeID = "Z"
            End If

            If SchliessungsArtID = desiredClosureTypeID Then Return False

            ' Filters on the self-function, where X and Y are both this ID; CurrentRows leaves out
            ' deleted rows.
            Dim functionsfilter As String = String.Format("{0}='{1}' AND {2}='{3}'", MyDataSet.Funktionen.XSchlIDColumn.ColumnName, ID.ToString, MyDataSet.Funktionen.YSchlIDColumn.ColumnName, ID.ToString)

            Dim rows() As FunktionenRow
            rows = DirectCast(MyDataSet.Funktionen.Select(functionsfilter, Nothing, DataViewRowState.CurrentRows), FunktionenRow())

            ' A missing self-function is created and a single one is updated; when there are
            ' several, none of them is changed.
            If rows.Length = 0 Then
                MyDataSet.Funktionen.AddNewFunktionenRow(ID, ID, desiredClosureTypeID)
            ElseIf rows.Length = 1 Then
                rows(0).SchliessungsArtID = desiredClosureTypeID
            End If

            SchliessungsArtID = desiredClosureTypeID

            ' A closure just set to "M" may still end up as "Z" here if it closes more than 4
            ' functions, and True is returned either way.
            SetMtoZclosureIfNeeded()

            Return True
        End Function

        Public Function CreatePositionForMasterkey() As PositionenRow
            ' Only group keys get a position; for any other closure the function returns Nothing.
            If Not IsGruppenschluessel Then
                Return Nothing
            End If

            ' The position is tied to the first order head and the first system head, and its
            ' count comes from SLA.
            Dim pRow = MyDataSet.Positionen.AddNewPositionenRow(MyDataSet.AuftragsKopf(0).ID, "N", PositionenArt.Gruppenschluessel)
            pRow.AnlagenKopfId = MyDataSet.AnlagenKopf(0).ID
            pRow.SchliessungenRow = Me
            pRow.Bezeichnung1 = Bezeichnung
            pRow.AnzahlS = SLA

            Return pRow
        End Function
    End Class
End Class
