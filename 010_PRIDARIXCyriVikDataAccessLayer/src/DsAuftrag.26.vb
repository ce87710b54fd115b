' Extends the typed row for order positions with logic that keeps per-position values as Merkmal
' rows (name/value pairs), parses and builds article strings, decides which markings a position
' needs, and splits or copies positions. Most flags and values are stored through SetMerkmalUnique
' and read back through GetMerkmalsWertByMerkmal, so a missing Merkmal and an empty value mean the
' same thing. The marking properties branch on an AnlagenTyp that defaults to the row's own type
' and read linked Schliessungen and ESchliessungen rows. Split and the Copy overloads create new
' rows in the same dataset, including copies of linked rows and addresses.
Imports System.Linq
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports log4net

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    Partial Public Class PositionenRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Kept as the Merkmal "_isDummyPosition"; a missing or empty value reads as False, and any
        ''' other stored text goes through CBool.
        ''' </summary>
        Public Property IsDummyPosition As Boolean
            Get
                Dim wert As String = GetMerkmalsWertByMerkmal("_isDummyPosition")
                If String.IsNullOrEmpty(wert) Then
                    Return False
                Else
                    Return CBool(wert)
                End If
            End Get
            Set(value As Boolean)
                ' False removes the Merkmal instead of storing "False", so absence is the only
                ' representation of false; True is stored as CStr(True), which CBool reads back.
                If IsNothing(value) OrElse Not value Then
                    DeleteMerkmal("_isDummyPosition")
                    Return
                End If
                SetMerkmalUnique("_isDummyPosition", CStr(value))
            End Set
        End Property

        ''' <summary>
        ''' Checks three sources in a fixed order: the position's own SobezZ, then SobezS, then the
        ''' Sobez of the linked SchliessungenRow. Values that are null or only whitespace count as
        ''' absent.
        ''' </summary>
        Public ReadOnly Property HasSobez As Boolean
            Get
                If Not IsSobezZNull() AndAlso Not String.IsNullOrWhiteSpace(SobezZ) Then
                    Return True
                ElseIf Not IsSobezSNull() AndAlso Not String.IsNullOrWhiteSpace(SobezS) Then
                    Return True
                ElseIf Me.SchliessungenRow IsNot Nothing AndAlso Not Me.SchliessungenRow.IsSobezNull() AndAlso Not String.IsNullOrWhiteSpace(Me.SchliessungenRow.Sobez) Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' Stored as a Merkmal; reading returns String.Empty when absent, and setting an empty or
        ''' whitespace value deletes it through SetMerkmalUnique.
        ''' </summary>
        Public Property UpdateKennZeichenAE As String
            Get
                Return GetMerkmalsWertByMerkmal("_UpdateKennZeichenAE")
            End Get
            Set(value As String)
                SetMerkmalUnique("_UpdateKennZeichenAE", value)
            End Set
        End Property

        ''' <summary>
        ''' A blank name returns Nothing and changes nothing. Otherwise every valid Merkmal with
        ''' that name is deleted first, and a new row is added only for a non-blank value, so one
        ''' call leaves at most one value for the name. Both name and value are stored trimmed.
        ''' Example: (" L ", " 20/30 ") deletes rows named " L " and "L", then adds "L" = "20/30".
        ''' </summary>
        Public Function SetMerkmalUnique(merkmal As String, auspraegung As String) As MerkmaleRow
            If merkmal.Trim() = String.Empty Then
                Return Nothing
            End If
            ' Deleting before the value check is what makes an empty value act as a removal.
            DeleteMerkmal(merkmal)
            If String.IsNullOrEmpty(auspraegung) Then
                Return Nothing
            ElseIf String.IsNullOrEmpty(auspraegung.Trim()) Then
                Return Nothing
            Else
                Return AddMerkmal(merkmal.Trim(), auspraegung.Trim())
            End If
        End Function

        ''' <summary>
        ''' Runs the deletion twice, once with the name as passed and once trimmed, so rows stored
        ''' under either spelling are removed.
        ''' </summary>
        Public Sub DeleteMerkmal(merkmal As String)
            If merkmal <> String.Empty AndAlso merkmal.Trim() <> String.Empty Then
                For Each row In GetMerkmaleValidRows(merkmal)
                    row.Delete()
                Next
                For Each row In GetMerkmaleValidRows(merkmal.Trim())
                    row.Delete()
                Next
            End If
        End Sub

        ''' <summary>
        ''' Delegates row creation to the Merkmale table with this position as owner; unlike
        ''' SetMerkmalUnique, neither name nor value is trimmed and existing rows with the same name
        ''' stay.
        ''' </summary>
        Public Function AddMerkmal(merkmal As String, auspraegung As String) As MerkmaleRow
            Return MyDataSet.Merkmale.AddMerkmal(Me, merkmal, auspraegung)
        End Function

        Public Function GetMerkmaleValidRows() As IEnumerable(Of MerkmaleRow)
            ' Only rows passing IsValid are returned, sorted by name; the overload below filters
            ' by exact name and keeps the original row order.
            Return GetMerkmaleRows().Where(Function(m) m.IsValid()).OrderBy(Function(m) m.Merkmal)
        End Function

        Public Function GetMerkmaleValidRows(merkmal As String) As IEnumerable(Of MerkmaleRow)
            Return GetMerkmaleRows().Where(Function(m) m.IsValid() AndAlso m.Merkmal = merkmal)
        End Function

        Public Sub DeleteAlleMerkmale()
            For Each row In GetMerkmaleValidRows()
                row.Delete()
            Next
        End Sub

        ''' <summary>
        ''' Names in ausnahmen are kept; the match is exact, so a differently spelled or padded name
        ''' is deleted.
        ''' </summary>
        Public Sub DeleteAlleMerkmale(ausnahmen As List(Of String))
            For Each row In GetMerkmaleValidRows().Where(Function(m) Not ausnahmen.Contains(m.Merkmal))
                row.Delete()
            Next
        End Sub

        ''' <summary>
        ''' Returns the Auspraegung of the first valid row with that name in GetMerkmaleRows order,
        ''' or String.Empty when there is none or an InvalidOperationException occurs. Callers treat
        ''' the empty result as "not set".
        ''' </summary>
        Public Function GetMerkmalsWertByMerkmal(merkmal As String) As String
            Try
                Dim row As MerkmaleRow = GetMerkmaleRows().FirstOrDefault(Function(m) m.IsValid() AndAlso m.Merkmal = merkmal)
                If Not IsNothing(row) Then
                    Return row.Auspraegung
                End If
                Return String.Empty
            Catch ex As InvalidOperationException
                Return String.Empty
            End Try
        End Function

        ''' <summary>
        ''' Part of the Merkmal "L" before the first "/". Example: "20/30" gives "20", "25" gives
        ''' "25", "20/30/40" gives "20".
        ''' </summary>
        Public ReadOnly Property L_A As String
            Get
                Dim wert As String = GetMerkmalsWertByMerkmal("L")
                If wert.Contains("/") Then
                    Return wert.Substring(0, wert.IndexOf("/"c))
                Else
                    Return wert
                End If
            End Get
        End Property

        ''' <summary>
        ''' Part of "L" after the first "/", or String.Empty without a slash. Example: "20/30/40"
        ''' gives "30/40".
        ''' </summary>
        Public ReadOnly Property L_B As String
            Get
                Dim wert As String = GetMerkmalsWertByMerkmal("L")
                If wert.Contains("/") Then
                    Return wert.Substring(wert.IndexOf("/"c) + 1)
                Else
                    Return String.Empty
                End If
            End Get
        End Property

        Public ReadOnly Property Oberflaeche As String
            Get
                Return GetMerkmalsWertByMerkmal("OF")
            End Get
        End Property

        ''' <summary>
        ''' Parses "ArtikelNr,name=value,...". Leading and trailing whitespace and commas are
        ''' stripped from the whole string. If the first segment contains "=", it returns False and
        ''' changes nothing. Merkmale named in the string are replaced; Merkmale not named are left
        ''' as they are.
        ''' </summary>
        Public Function SetArtikelString(artikel As String) As Boolean
            If String.IsNullOrEmpty(artikel) Then
                Return False
            End If
            artikel = artikel.Trim().Trim(","c)
            If artikel.Split(","c)(0).Split("="c).Length > 1 Then
                Return False
            End If
            ' Only the whole string was trimmed, so a segment such as "ABC " keeps its inner
            ' spaces in ArtikelNr.
            ArtikelNr = artikel.Split(","c)(0)
            For i = 1 To artikel.Split(","c).Length - 1
                Dim eintrag As String = artikel.Split(","c)(i)
                ' Only "name=value" sets a value. Entries like "OF=", "X" or "a=b=c" pass an empty
                ' value, which deletes that Merkmal. Example: "ABC,L=20/30,OF=" sets ArtikelNr
                ' "ABC" and L "20/30", and removes OF.
                If eintrag.Split("="c).Length = 2 Then
                    SetMerkmalUnique(eintrag.Split("="c)(0), eintrag.Split("="c)(1))
                Else
                    SetMerkmalUnique(eintrag.Split("="c)(0), "")
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Names passed here are left out of the result, for example GetArticleString("OF").
        ''' </summary>
        Public Function GetArticleString(ParamArray filterMerkmale As String()) As String
            Return GetArticleString(filterMerkmale.ToList())
        End Function

        ''' <summary>
        ''' Builds the reverse of SetArtikelString. It returns an empty string without ArtikelNr,
        ''' and ArtikelNr alone when there are no ArtikelMerkmale. Otherwise the unfiltered pairs
        ''' are sorted, so the output does not depend on row order. Example: ArtikelNr "ABC",
        ''' Merkmale OF=N and L=20/30, filter "OF" gives "ABC,L=20/30". If every pair is filtered,
        ''' the trailing comma is trimmed and "ABC" remains.
        ''' </summary>
        Private Function GetArticleString(filterMerkmale As List(Of String)) As String
            If IsArtikelNrNull() Then
                Return String.Empty
            End If
            If Not ArtikelMerkmale.Any() Then
                Return ArtikelNr
            End If
            Dim merkmale As List(Of String) = ArtikelMerkmale.Where(Function(m) Not filterMerkmale.Contains(m.Merkmal)).Select(Function(merkmal) String.Format("{0}={1}", merkmal.Merkmal, IIf(String.IsNullOrEmpty(merkmal.Auspraegung), String.Empty, merkmal.Auspraegung))).ToList()
            merkmale.Sort()
            Return String.Format("{0},{1}", ArtikelNr, String.Join(",", merkmale)).Trim(","c).Trim()
        End Function

        ''' <summary>
        ''' The dataset's AnlagenTyp picks which table performs the check. The ID of the linked row,
        ''' or Nothing when there is no link, is passed along. For any other AnlagenTyp the result
        ''' stays False.
        ''' </summary>
        Public Function CheckMarkingIsUnique(marking As String) As Boolean
            Dim result As Boolean
            Dim id As Guid? = Nothing
            Select Case MyDataSet.AnlagenTyp
                Case AnlagenTyp.ECliq
                    If Not IsESchliessungenIDNull() Then
                        id = Me.ESchliessungenRow.ID
                    End If
                    result = MyDataSet.ESchliessungen.CheckECliqMarkingIsUnique(marking, id, False)
                Case AnlagenTyp.VersoCliq
                    If Not IsSchliessungenIDNull() Then
                        id = Me.SchliessungenRow.ID
                    End If
                    result = MyDataSet.Schliessungen.CheckVersoMarkingIsUnique(marking, id, False)
            End Select
            Return result
        End Function

        Public Function CheckVersoSchluesselMarkingIsUnique(marking As String) As Boolean
            ' Reaches AnlagenKopfRow through the linked SchliessungenRow, so that link must exist.
            ' Both this method and the setter below work on the SobezZ column.
            Return MyDataSet.CheckVersoSchluesselMarkingIsUnique(Me, "SobezZ", Me.SchliessungenRow.AnlagenKopfRow, marking)
        End Function

        Public Sub SetVersoSchluesselMarking(marking As String)
            MyDataSet.SetVersoSchluesselMarking(Me, "SobezZ", Me.AnlagenKopfRow, marking)
        End Sub

        ''' <summary>
        ''' An omitted anlTyp is 0, which means the row's own AnlagenTyp is used. The chosen type
        ''' decides the source of the marking. When no branch returns, the result is String.Empty.
        ''' </summary>
        Public ReadOnly Property IndividualMarking(Optional anlTyp As AnlagenTyp = Nothing) As String
            Get
                ' For an enum parameter, Nothing and 0 are the same value, so both tests detect an
                ' omitted argument.
                If IsNothing(anlTyp) OrElse anlTyp = 0 Then
                    anlTyp = AnlagenTyp
                End If
                Select Case anlTyp
                    Case AnlagenTyp.ECliq
                        ' Without a linked ESchliessungen row, the position's own SobezS is used.
                        ' With a link, only that row's Sobez is used, and a null Sobez falls
                        ' through to String.Empty.
                        If IsESchliessungenIDNull() Then
                            Return SobezS
                        End If
                        If Not Me.ESchliessungenRow.IsSobezNull() Then
                            Return Me.ESchliessungenRow.Sobez
                        End If
                    Case AnlagenTyp.Elektronik
                        If Not IsESchliessungenIDNull() Then
                            If Not Me.ESchliessungenRow.IsSobezNull() Then
                                Return Me.ESchliessungenRow.Sobez
                            End If
                            ' With no Sobez, the marking is built from ESPos. It is the bare ESPos
                            ' when PositionenArt is 0; otherwise it is prefixed with the group's
                            ' PositionNr. Example: PositionNr 3 and ESPos 7 give "3.7".
                            If Not Me.ESchliessungenRow.IsESPosNull() Then
                                If Me.PositionenArt = 0 Then
                                    Return CStr(Me.ESchliessungenRow.ESPos)
                                End If
                                If Me.ESchliessungenRow.EGruppenRow IsNot Nothing Then
                                    Return String.Format("{0}.{1}", Me.ESchliessungenRow.EGruppenRow.PositionNr, Me.ESchliessungenRow.ESPos)
                                End If
                            End If
                        End If
                    Case AnlagenTyp.VersoCliq
                        ' PositionenArt 0 uses the SchliessungsNr of the linked row. Other kinds
                        ' use the ESchliessungen Sobez when that link exists, and the position's
                        ' SobezZ when it does not.
                        If Me.PositionenArt = 0 Then
                            If Not IsSchliessungenIDNull() AndAlso Not Me.SchliessungenRow.IsSchliessungsNrNull() Then
                                Return Me.SchliessungenRow.SchliessungsNr
                            End If
                        ElseIf Not IsESchliessungenIDNull() Then
                            If Not Me.ESchliessungenRow.IsSobezNull() Then
                                Return Me.ESchliessungenRow.Sobez
                            End If
                        Else
                            Return SobezZ
                        End If
                End Select
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Non-empty only for VersoCliq rows that have a linked SchliessungenRow with a
        ''' SchliessungsNr.
        ''' </summary>
        Public ReadOnly Property MarkingMechVersoKey As String
            Get
                If AnlagenTyp = AnlagenTyp.VersoCliq AndAlso Not IsSchliessungenIDNull() AndAlso Not Me.SchliessungenRow.IsSchliessungsNrNull() Then
                    Return Me.SchliessungenRow.SchliessungsNr
                Else
                    Return String.Empty
                End If
            End Get
        End Property

        ''' <summary>
        ''' Only VersoCliq positions with a non-blank ArtikelString can need it. Any PositionenArt
        ''' other than 0 returns True before the exclusions are checked. For PositionenArt 0, the
        ''' listed special kinds are excluded, and then only article numbers starting with "V"
        ''' qualify. Example: ArtikelNr "v123" on a plain position gives True.
        ''' </summary>
        Public ReadOnly Property IsMechanicMarkingIsNeeded(Optional anlTyp As AnlagenTyp = Nothing) As Boolean
            Get
                If IsNothing(anlTyp) OrElse anlTyp = 0 Then
                    anlTyp = AnlagenTyp
                End If
                If anlTyp <> AnlagenTyp.VersoCliq Then
                    Return False
                ElseIf String.IsNullOrWhiteSpace(ArtikelString.Trim()) Then
                    Return False
                ElseIf Me.PositionenArt <> 0 Then
                    Return True
                ElseIf IsEinzelteil Then
                    Return False
                ElseIf IsProgrammierSchluessel Then
                    Return False
                ElseIf IsLocalHostingLizenz Then
                    Return False
                ElseIf IsWebHostingLizenz Then
                    Return False
                ElseIf IsCylinderGroupPseudoposition Then
                    Return False
                Else
                    Return ArtikelNr.ToUpper().StartsWith("V")
                End If
            End Get
        End Property

        ''' <summary>
        ''' The exclusions apply before anlTyp is considered, so they hold for every type.
        ''' Programming devices are the one exclusion that can still return True, and only when they
        ''' are remote.
        ''' </summary>
        Public ReadOnly Property IsIndividualMarkingIsNeeded(Optional anlTyp As AnlagenTyp = Nothing) As Boolean
            Get
                If IsEinzelteil Then
                    Return False
                ElseIf IsProgrammierSchluessel Then
                    Return False
                ElseIf IsLocalHostingLizenz Or IsWebHostingLizenz Then
                    Return False
                ElseIf IsProgrammierGeraet Then
                    Return IsRemoteProgrammierGeraet
                ElseIf IsEmpty OrElse IsTextPos OrElse IsPlannedPosition Then
                    Return False
                End If
                If IsNothing(anlTyp) OrElse anlTyp = 0 Then
                    anlTyp = AnlagenTyp
                End If
                Select Case anlTyp
                    Case AnlagenTyp.ECliq
                        Return IsElectronic
                    Case AnlagenTyp.VersoCliq
                        ' IsMechanicMarkingIsNeeded is called without an argument, so it checks
                        ' the row's own AnlagenTyp rather than anlTyp.
                        Return IsElectronic OrElse IsMechanicMarkingIsNeeded()
                    Case AnlagenTyp.Elektronik
                        ' For Elektronik, a linked ESchliessungen row is enough to require a
                        ' marking, even for a position that is not electronic.
                        Return IsElectronic OrElse Not IsESchliessungenIDNull()
                End Select
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Only double, half and knob cylinders pass the first test. After the exclusions, only
        ''' ECliq positions whose ECylinderType is M, MM or None need the alternative marking; every
        ''' other type returns False.
        ''' </summary>
        Public ReadOnly Property IsAltMarkingIsNeeded(Optional anlTyp As AnlagenTyp = Nothing) As Boolean
            Get
                If Not IsDoppelZyl AndAlso Not IsHalbZyl AndAlso Not IsKnaufZyl Then
                    Return False
                ElseIf String.IsNullOrEmpty(ArtikelNr) Then
                    Return False
                ElseIf IsProgrammierSchluessel Then
                    Return False
                ElseIf IsCylinderGroupPseudoposition Then
                    Return False
                ElseIf IsBlindCylinder Then
                    Return False
                ElseIf IsLocalHostingLizenz Or IsWebHostingLizenz Then
                    Return False
                ElseIf IsProgrammierGeraet Then
                    Return False
                ElseIf IsEinzelteil Then
                    Return False
                ElseIf IsEmpty OrElse IsTextPos OrElse IsPlannedPosition Then
                    Return False
                End If
                If IsNothing(anlTyp) OrElse anlTyp = 0 Then
                    anlTyp = AnlagenTyp
                End If
                If anlTyp = AnlagenTyp.ECliq Then
                    Return {ECylinderType.M, ECylinderType.MM, ECylinderType.None}.Contains(Me.ECylinderType)
                Else
                    Return False
                End If
            End Get
        End Property

        ''' <summary>
        ''' PositionenArt 0 uses SobezZ for ECliq and VersoCliq, or ESPos for Elektronik. Other
        ''' kinds use SobezS, or "PositionNr.ESPos" of the group. Missing links give String.Empty.
        ''' </summary>
        Public ReadOnly Property AltMarking(Optional anlTyp As AnlagenTyp = Nothing) As String
            Get
                If IsNothing(anlTyp) OrElse anlTyp = 0 Then
                    anlTyp = AnlagenTyp
                End If
                If Me.PositionenArt = 0 Then
                    Select Case anlTyp
                        Case AnlagenTyp.ECliq, AnlagenTyp.VersoCliq
                            Return SobezZ
                        Case AnlagenTyp.Elektronik
                            If Not IsESchliessungenIDNull() AndAlso Not Me.ESchliessungenRow.IsESPosNull() Then
                                Return Me.ESchliessungenRow.ESPos.ToString()
                            End If
                    End Select
                Else
                    Select Case anlTyp
                        Case AnlagenTyp.ECliq, AnlagenTyp.VersoCliq
                            Return SobezS
                        Case AnlagenTyp.Elektronik
                            If Not IsESchliessungenIDNull() AndAlso Not Me.ESchliessungenRow.IsEGruppenIDNull() AndAlso Not Me.ESchliessungenRow.IsESPosNull() Then
                                Return String.Format("{0}.{1}", Me.ESchliessungenRow.EGruppenRow.PositionNr, Me.ESchliessungenRow.ESPos)
                            End If
                    End Select
                End If
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' The getter checks sources in a fixed order: a group pseudoposition is always EE, and a
        ''' linked ESchliessungen row supplies its ZylinderTyp. With no Schliessungen link either,
        ''' the result is None. Otherwise the Merkmal "V" is converted, or MM for a double cylinder
        ''' and M for anything else when "V" is missing.
        ''' </summary>
        Public Property ECylinderType As ECylinderType
            Get
                If IsCylinderGroupPseudoposition Then
                    Return ECylinderType.EE
                ElseIf Not IsESchliessungenIDNull() Then
                    Return CType(Me.ESchliessungenRow.ZylinderTyp, ECylinderType)
                ElseIf IsSchliessungenIDNull() Then
                    Return ECylinderType.None
                End If
                Dim wert As String = GetMerkmalsWertByMerkmal("V")
                If wert = String.Empty Then
                    If IsDoppelZyl Then
                        Return ECylinderType.MM
                    Else
                        Return ECylinderType.M
                    End If
                Else
                    Return ECylinderTypeConverter.ConvertFrom(wert)
                End If
            End Get
            Set(value As ECylinderType)
                ' The setter only acts for M or MM, with a linked Schliessungen row and an
                ' existing "V" Merkmal; other values and positions without "V" are ignored, and no
                ' new "V" row is created.
                If value = ECylinderType.MM OrElse value = ECylinderType.M Then
                    If Not IsSchliessungenIDNull() Then
                        If IsCylinderGroupPseudoposition Then
                            value = ECylinderType.EE
                        End If
                        Dim merkmale As MerkmaleRow() = GetMerkmaleValidRows("V").ToArray()
                        If merkmale.Length > 0 Then
                            For i = merkmale.Length - 1 To 0 Step -1
                                ' For Elektronik, the "V" Merkmal is removed instead of updated.
                                ' The first DeleteMerkmal call already removes every "V" row.
                                ' Under Dynamic technology, each "M" in the converted text is
                                ' written as "D".
                                If AnlagenTyp = AnlagenTyp.Elektronik Then
                                    DeleteMerkmal("V")
                                ElseIf Me.AuftragsKopfRow.Technology = Technologie.Dynamic Then
                                    merkmale(i).Auspraegung = ECylinderTypeConverter.ConvertFrom(value).Replace("M", "D")
                                Else
                                    merkmale(i).Auspraegung = ECylinderTypeConverter.ConvertFrom(value)
                                End If
                            Next
                        End If
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Runs only when the linked ESchliessungen row has ESchliessungsArt 3. Each function's
        ''' target SchliessungenID is taken from its group, or from its X-ESchliessungen row if it
        ''' has one, which overrides the group. The function is deleted when that ID is not a key of
        ''' the functions returned by SchliessungenRow.GetAllFunctions(False).
        ''' </summary>
        Public Sub DeleteImpossibleEFunktionenForCylinders()
            If Me.ESchliessungenRow IsNot Nothing AndAlso Me.ESchliessungenRow.ESchliessungsArt = 3 Then
                Dim funktionen As EFunktionenRow() = Me.ESchliessungenRow.GetEFunktionenRowsByFK_ESchliessungen_YESchliessungenID()
                If funktionen.Length <> 0 Then
                    Dim allFunctions As Dictionary(Of Guid, String) = Me.SchliessungenRow.GetAllFunctions(False)
                    Dim schliessungenID As Guid
                    For Each funktion In funktionen
                        If Not funktion.IsXEGruppenIDNull() Then
                            schliessungenID = funktion.EGruppenRow.SchliessungenID
                        End If
                        If Not funktion.IsXESchlissungenIDNull() Then
                            schliessungenID = funktion.ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.SchliessungenID
                        End If
                        If Not allFunctions.ContainsKey(schliessungenID) Then
                            funktion.Delete()
                        End If
                    Next
                End If
            End If
        End Sub

#Region "Position splitten"

        ''' <summary>
        ''' Gibt dieses Positions-Objekt und ggf. neue Positions-Objekte zurück, wenn eine Größenunterteilung existiert
        ''' </summary>
        ''' <remarks>Sollte für solch eine Position UNBEDINGT bereits festgelegt worden sein, wie die Menge in Z und S unterteilt wird, so kann
        ''' diese Information bei Aufruf der Funktion mitgegeben werden (optional!).
        ''' </remarks>
        Public Function Split(Optional numberOfKeysPerPosition As Integer = 0) As PositionenRow()
            ' The result always contains this row first. Nothing changes when AnzahlZ is below 2,
            ' or when no positive key count comes from the argument or from NumberOfSplitKeys.
            Dim result = New List(Of PositionenRow) From {Me}
            If Me.AnzahlZ < 2 Then
                Return result.ToArray
            End If
            If numberOfKeysPerPosition < 1 Then
                numberOfKeysPerPosition = NumberOfSplitKeys
                If numberOfKeysPerPosition < 1 Then
                    Return result.ToArray
                End If
            End If
            ' Creates AnzahlZ - 1 copies, and this row becomes the last single cylinder. Example:
            ' AnzahlZ 3 with 2 keys gives this row plus two copies, each with AnzahlZ 1 and
            ' AnzahlS 2.
            For i = Me.AnzahlZ To 2 Step -1 ' so that we end up with i=1
                ' Each copy gets its own copy of the SchliessungenRow. Copy clears
                ' ESchliessungenID, so an ESchliessungen copy tied to the new Schliessungen row is
                ' attached only if this row has one.
                Dim newSchliessungenRow = Me.SchliessungenRow.Copy
                Dim newPositionenRow = Me.Copy
                newPositionenRow.SchliessungenID = newSchliessungenRow.ID
                newPositionenRow.AnzahlZ = 1
                newPositionenRow.AnzahlS = numberOfKeysPerPosition
                If Not IsESchliessungenIDNull() Then
                    newPositionenRow.ESchliessungenID = ESchliessungenRow.Copy(newSchliessungenRow).ID
                End If
                result.Add(newPositionenRow)
                MyDataSet.Positionen.SetOrderlineNumber(newPositionenRow, -1)
            Next
            ' This row is changed only after the loop, so every copy starts from the original
            ' values before they are overwritten.
            Me.AnzahlZ = 1
            Me.AnzahlS = numberOfKeysPerPosition
            Return result.ToArray
        End Function

#End Region

#Region "Copy + CopyTo"

        ''' <summary>
        ''' Erzeugt eine Kopie dieser Position und gibt diese zurück. DSAuftrag.ESchliessungen wird bei der kopie ausgenommen, diese
        ''' sind nur für elektronik position vorhanden. 
        ''' </summary>
        Public Function Copy() As PositionenRow
            ' Gets a fresh ID and no ESchliessungen link. The row is added to the table before
            ' CopyTo, which reaches the dataset through target.MyDataSet for the address copy and
            ' the Merkmal rows.
            Dim result = DirectCast(Me.CopyRow(Nothing), PositionenRow)
            result.ID = Guid.NewGuid
            result.SetESchliessungenIDNull()

            Me.MyDataSet.Positionen.AddPositionenRow(result)
            Me.CopyTo(result)
            Return result
        End Function

        ''' <summary>
        ''' Kopiert die Werte dieser Position in die Zielposition. Der Wert der Spalte ID wird nicht angepasst, bleibt also in der Regel ungültig.
        ''' Das Zielobjekt ist kein Teil desselben DataSets
        ''' </summary>
        ''' <param name="target"></param>
        Public Sub CopyTo(ByVal target As PositionenRow)
            If Me.IsAuftragskennzeichenIDNull Then
                ' A null Auftragskennzeichen is written to the target as "U" instead of staying
                ' null.
                target.AuftragskennzeichenID = "U"
            Else
                target.AuftragskennzeichenID = Me.AuftragskennzeichenID
            End If
            If Me.IsArtikelNrNull Then
                target.SetArtikelNrNull()
            Else
                target.ArtikelNr = Me.ArtikelNr
            End If
            target.ArtikelBU = Me.ArtikelBU
            target.ArtikelIstAlias = Me.ArtikelIstAlias
            target.PositionenArt = Me.PositionenArt
            If Me.IsSeiteZeileNull Then
                target.SetSeiteZeileNull()
            Else
                target.SeiteZeile = Me.SeiteZeile
            End If
            If Me.IsBezeichnung1Null Then
                target.SetBezeichnung1Null()
            Else
                target.Bezeichnung1 = Me.Bezeichnung1
            End If
            If Me.IsBezeichnung2Null Then
                target.SetBezeichnung2Null()
            Else
                target.Bezeichnung2 = Me.Bezeichnung2
            End If
            If Me.IsKommissionNull Then
                target.SetKommissionNull()
            Else
                target.Kommission = Me.Kommission
            End If
            If Me.IsSobezZNull Then
                target.SetSobezZNull()
            Else
                target.SobezZ = Me.SobezZ
            End If
            If Me.IsSobezSNull Then
                target.SetSobezSNull()
            Else
                target.SobezS = Me.SobezS
            End If
            target.AnzahlZ = Me.AnzahlZ
            target.AnzahlS = Me.AnzahlS
            ' The address is duplicated into the target's AuftragsAdressen table and the target
            ' points to the copy, so the two positions never share an address row. Without an
            ' address, the target's AdressenID is left unchanged.
            If Me.AuftragsAdressenRow IsNot Nothing Then
                target.AdressenID = Me.AuftragsAdressenRow.Copy(target.MyDataSet.AuftragsAdressen).ID
            End If

            ' Merkmale are appended with AddMerkmal rather than SetMerkmalUnique, so rows with the
            ' same name already on the target stay next to the copied ones.
            For Each merkmal In Me.ArtikelMerkmale
                target.AddMerkmal(merkmal.Merkmal, merkmal.Auspraegung)
            Next

        End Sub

        ''' <summary>
        ''' Kopiert diese Position in die entsprechende DataTable und gibt diese zurück. 
        ''' </summary>
        Public Function Copy(ByVal positionenTable As PositionenDataTable) As PositionenRow
            ' Copies every column, including foreign keys, and assigns a new ID. NewPositionenRow
            ' returns a detached row, so the caller must add it to the table. Merkmale and the
            ' address are not copied.
            Dim result = positionenTable.NewPositionenRow()
            result.ItemArray = Me.ItemArray
            result.ID = Guid.NewGuid
            Return result
        End Function

#End Region

        ''' <summary>
        ''' Prüft, ob diese Position einer Zylindergruppe zugeordnet ist
        ''' </summary>
        Public ReadOnly Property IsInCylinderGroup() As Boolean
            Get
                ' Needs both the Schliessungen and the ESchliessungen link plus a group; any
                ' missing link means the position is not in a cylinder group.
                If Me.SchliessungenRow Is Nothing OrElse Me.ESchliessungenRow Is Nothing OrElse Me.ESchliessungenRow.EGruppenRow Is Nothing Then
                    Return False
                End If

                Return Me.ESchliessungenRow.EGruppenRow.IsCylinderGroup
            End Get
        End Property

        ''' <summary>
        ''' Liefert die Zylindergruppe zurück, welcher diese Position zugeordnet ist
        ''' </summary>
        ''' <remarks>Nothing wird zurückgegeben, wenn diese Position nicht der gruppe angehört</remarks>
        Public ReadOnly Property CylinderGroup() As EGruppenRow
            Get
                If Not Me.IsInCylinderGroup Then
                    Return Nothing
                End If

                Return Me.ESchliessungenRow.EGruppenRow
            End Get
        End Property


    End Class


End Class
