' Extends the typed order-header row with derived flags and with typed accessors over a per-order
' key/value store. Most settings here are not columns but AuftragsDaten child rows keyed by
' Schluessel. The AuftragsDaten indexer reads the first matching row or an empty string, and
' writes by deleting every match and adding one new row. The Boolean, nullable, enum and Guid
' properties convert on top of that indexer. The derived flags scan the order's positions and
' installations, usually counting only IsValid positions. The Initialize overloads reset a freshly
' created row before it is used, and Copy clones its values under a new ID.
Imports PRIDARIX.CyriVik.DataAbstractionLayer
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    Partial Public Class AuftragsKopfRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' True only when the order is neither IsReadOnlySpl nor CliqGo, has at least one
        ''' installation, and has at least one valid position reporting a new mechanical coding. Any
        ''' of the first three conditions alone forces False, whatever the positions say.
        ''' </summary>
        Public ReadOnly Property HasNewMechCodings As Boolean
            Get
                'Wenn keine neuen Cods auftreten, wird auch nichts angezeigt, wenn keine Positionen da sind ebenfalls nichts!
                If IsReadOnlySpl OrElse CliqGo OrElse Not MyAnlagen.Any OrElse Not MyPositionen.Any(Function(p) p.IsValid AndAlso p.HasNewMechCoding) Then Return False
                Return True
            End Get

        End Property

        ''' <summary>
        ''' Same gate as HasNewMechCodings, but the position test uses HasNewElecCoding.
        ''' </summary>
        Public ReadOnly Property HasNewElecCodings As Boolean
            Get
                'Wenn keine neuen Cods auftreten, wird auch nichts angezeigt, wenn keine Positionen da sind ebenfalls nichts!
                If IsReadOnlySpl OrElse CliqGo OrElse Not MyAnlagen.Any OrElse Not MyPositionen.Any(Function(p) p.IsValid AndAlso p.HasNewElecCoding) Then Return False
                Return True
            End Get

        End Property

        ''' <summary>
        ''' Unlike the two flags above, nothing vetoes this one. The keyword check on Hinweis runs
        ''' first, and OrElse skips the position scan when it already matches.
        ''' </summary>
        Public ReadOnly Property MayHasNewCodings As Boolean
            Get

                If BasicHelper.CheckForKeyWords(Hinweis) OrElse MyPositionen.Any(Function(p) p.IsValid AndAlso p.MayHasNewCoding) Then Return True
                Return False
            End Get

        End Property

        ''' <summary>
        ''' Produces a flat "KEY=VALUE," string from header fields and every linked installation.
        ''' Keys are sorted within each list, and each installation adds SYS, AA, PA and SVA, plus
        ''' ANLNR when it is set.
        ''' </summary>
        Public ReadOnly Property MatchCode() As String
            Get

                Dim sl As New List(Of SortedList(Of String, String))
                sl.Add(New SortedList(Of String, String))
                If Not Me.IsPRIDARIXAuftragsNrNull Then sl(0).Add("ORDER", Me.PRIDARIXAuftragsNr.ToString)
                sl(0).Add("AUFTRART", Me.AuftragsArtID)
                ' KDNR prefers the deviating customer number and falls back to KundenNr only when
                ' AbweichendeKdNr is null.
                If Me.IsAbweichendeKdNrNull Then sl(0).Add("KDNR", Me.KundenNr) Else sl(0).Add("KDNR", Me.AbweichendeKdNr)
                If Not Me.IsInstallNrNull Then sl(0).Add("INSTALLNR", Me.InstallNr.ToString)

                For i = 0 To Me.GetAuftragsKopf_AnlagenKopfRows.Length - 1
                    ' Index 0 reuses the header list, so the first installation's keys are sorted
                    ' together with the header keys; this works because the two key sets never
                    ' overlap, whereas SortedList.Add would throw on a duplicate. Each later
                    ' installation gets its own list, in row order. Example: AUFTRART "a", KDNR
                    ' "1" and one installation with SYS "7", AA "x", PA "p", SVA False gives
                    ' "AA=X,AUFTRART=A,KDNR=1,PA=P,SVA=FALSE,SYS=7".
                    If i > 0 Then sl.Add(New SortedList(Of String, String))
                    Dim akr = Me.GetAuftragsKopf_AnlagenKopfRows(i).AnlagenKopfRow
                    If Not akr.IsAnlagenNrNull Then sl(i).Add("ANLNR", akr.AnlagenNr)
                    sl(i).Add("SYS", akr.AnlagenSystem)
                    sl(i).Add("AA", akr.AnlagenArt)
                    sl(i).Add("PA", akr.ProfilAusfuehrung)
                    sl(i).Add("SVA", akr.IsSVA.ToString)
                Next
                Dim retVal As String = String.Empty
                For Each item As SortedList(Of String, String) In sl
                    For Each para In item
                        retVal &= String.Format("{0}={1},", para.Key, para.Value)
                    Next
                Next

                ' ToUpper applies to keys and values alike, and Trim drops the trailing comma;
                ' with no entries at all the result is empty.
                Return retVal.ToUpper.Trim(","c)
            End Get
        End Property

        Public ReadOnly Property IsKeysOnly() As Boolean
            Get
                ' Looks at every position in the data set, not just MyPositionen. If positions
                ' exist but all are invalid or potential dummies, the filtered set is empty and
                ' All returns True.
                If Me.MyDataSet.Positionen.Any Then
                    Return Me.MyDataSet.Positionen.Where(Function(p) p.IsValid AndAlso Not p.IsPotentialDummyPosition).All(Function(p) p.IsSchluessel)
                Else
                    Return False
                End If
            End Get
        End Property

        Public ReadOnly Property IsBigOrder As Boolean

            Get
                ' These three kinds of order are never big, whatever their quantities.
                If Me.IsSikaBeleg OrElse Me.IsWebHostingFeeOrder OrElse Me.IsReadOnlySpl Then Return False
                ' The threshold is strict: valid positions whose AnzahlZ totals 100 give False,
                ' and 101 gives True.
                Return Me.MyDataSet.Positionen.Where(Function(p) p.IsValid).Sum(Function(p) p.AnzahlZ) > 100
            End Get
        End Property

        Public ReadOnly Property ContainsKeys As Boolean
            Get
                ' A valid position counts either through a positive AnzahlS or through
                ' IsSchluessel.
                Return Me.MyDataSet.Positionen.Any(Function(p) p.IsValid AndAlso (p.AnzahlS > 0 OrElse p.IsSchluessel))
            End Get
        End Property

        Public Property AX4Dummy As Integer
            Get
                ' -1 marks a missing entry. CInt throws if the stored text is not numeric.
                If String.IsNullOrEmpty(Me.AuftragsDaten("ax4Dummy")) Then Return -1
                Return CInt(Me.AuftragsDaten("ax4Dummy"))
            End Get
            Set(ByVal value As Integer)
                ' Every integer, including 0 and -1, is written as its text, so this setter never
                ' removes the entry.
                Me.AuftragsDaten("ax4Dummy") = value
            End Set
        End Property

        Public Property Hersteller(Optional ByVal searchByCountry As Boolean = False) As Hersteller
            Get
                Dim val As String = Me.AuftragsDaten("Hersteller")
                ' A stored name always wins over the country lookup; Enum.Parse throws if the text
                ' is not a member name. The searchByCountry argument only affects reading.
                If Not String.IsNullOrEmpty(val) Then Return [Enum].Parse(GetType(Hersteller), val)
                ' The country is used only on request and only when an editor address exists. Any
                ' other country, or no lookup, falls back to PRIDARIX.
                If searchByCountry AndAlso Me.AuftragsAdressenRowByFK_BearbeiterAdresse IsNot Nothing Then
                    ' Country codes other than the four listed fall through to the default below.
                    Select Case Me.AuftragsAdressenRowByFK_BearbeiterAdresse.BenutzerLand
                        Case "AUT" : Return Hersteller.AaAustria
                        Case "DEU" : Return Hersteller.PRIDARIX
                        Case "BEL" : Return Hersteller.Litto
                        Case "NLD" : Return Hersteller.Lips
                    End Select
                End If
                Return Hersteller.PRIDARIX
            End Get
            Set(ByVal value As Hersteller)
                Me.AuftragsDaten("Hersteller") = value.ToString()
            End Set
        End Property

        Public Property DocumentationOnly As Boolean?
            Get
                ' Tri-state: a missing entry reads as Nothing.
                If String.IsNullOrEmpty(Me.AuftragsDaten("DocumentationOnly")) Then Return Nothing
                Return CBool(Me.AuftragsDaten("DocumentationOnly"))
            End Get
            Set(ByVal value As Boolean?)
                ' Both False and Nothing take the Else branch and clear the entry, so a value set
                ' through this property reads back as True or Nothing, never False.
                If value Then
                    Me.AuftragsDaten("DocumentationOnly") = value
                Else
                    Me.AuftragsDaten("DocumentationOnly") = String.Empty
                End If
            End Set
        End Property

        Public ReadOnly Property DocumentationOnlyBool As Boolean
            Get
                ' Collapses the tri-state so that Nothing and False both give False.
                Return Nullable.Equals(Me.DocumentationOnly, True)
            End Get
        End Property

        Public Property SendRuePerMail As Boolean
            Get
                Return Me.AuftragsDatenBool("SendRuePerMail")
            End Get
            Private Set(ByVal value As Boolean)
                Me.AuftragsDatenBool("SendRuePerMail") = value
            End Set
        End Property

        Public Property SendRuePerMailTo As String
            Get
                Return Me.AuftragsDaten("SendRuePerMailTo")
            End Get
            Private Set(ByVal value As String)
                Me.AuftragsDaten("SendRuePerMailTo") = value
            End Set
        End Property
        Public Property IsEmptyLockchart() As Boolean
            Get
                Return Me.AuftragsDatenBool("IsEmptyLockchart")
            End Get
            Set(value As Boolean)
                Me.AuftragsDatenBool("IsEmptyLockchart") = value
            End Set
        End Property

        Public ReadOnly Property IsSpLfitToUse() As Boolean
            Get
                ' Scans every header row in the data set for one that is not an empty lockchart,
                ' but the date test always uses this row's AuftragsDatum. DateDiff with months
                ' counts calendar-month boundaries, not elapsed days, so an order dated any day of
                ' month M qualifies until month M+7 begins.
                Return Me.MyDataSet.AuftragsKopf.Any(Function(ak) Not ak.IsEmptyLockchart AndAlso DateDiff(DateInterval.Month, Me.AuftragsDatum, Date.Now) < 7) 'also maximal 6 Monate zurueck
            End Get
        End Property

        Public Property Assistentenbasiert() As Boolean
            Get
                Return Me.AuftragsDatenBool("Assistentenbasiert")
            End Get
            Set(ByVal value As Boolean)
                Me.AuftragsDatenBool("Assistentenbasiert") = value
            End Set
        End Property

        Public Property ImportSource As ImportSources
            Get
                Dim val As String = Me.AuftragsDaten("ImportSource")
                If String.IsNullOrEmpty(val) Then
                    ' A missing entry maps to Keine; an unknown stored name makes Enum.Parse
                    ' throw.
                    Return ImportSources.Keine
                Else
                    Return [Enum].Parse(GetType(ImportSources), val)
                End If
            End Get
            Set(ByVal value As ImportSources)
                ' Always writes the member name, so setting Keine stores "Keine" instead of
                ' clearing the entry.
                Me.AuftragsDaten("ImportSource") = value.ToString()
            End Set
        End Property

        Public Property Komprimiert() As Boolean
            Get
                Return Me.AuftragsDatenBool("Komprimiert")
            End Get
            Set(ByVal value As Boolean)
                Me.AuftragsDatenBool("Komprimiert") = value
            End Set
        End Property

        Public Property OsFullName As String
            Get
                Return Me.AuftragsDaten("OsFullName")
            End Get
            Set(value As String)
                Me.AuftragsDaten("OsFullName") = value
            End Set
        End Property

        Public Property OsInstalledUi As String
            Get
                Return Me.AuftragsDaten("OsInstalledUi")
            End Get
            Set(value As String)
                Me.AuftragsDaten("OsInstalledUi") = value
            End Set
        End Property

        Public Property OsPlatform As String
            Get
                Return Me.AuftragsDaten("OsPlatform")
            End Get
            Set(value As String)
                Me.AuftragsDaten("OsPlatform") = value
            End Set
        End Property

        Public Property OsVersion As String
            Get
                Return Me.AuftragsDaten("OsVersion")
            End Get
            Set(value As String)
                Me.AuftragsDaten("OsVersion") = value
            End Set
        End Property

        Public Property DotNetVersionInstalled As String
            Get
                Return Me.AuftragsDaten("DotNetVersion")
            End Get
            Set(value As String)
                Me.AuftragsDaten("DotNetVersion") = value
            End Set
        End Property

        Public Property CustomerStatus() As TableValues.KundenAuftragsStatus
            Get
                If Me.IsKDAuftrStatusIDNull Then
                    Return TableValues.KundenAuftragsStatus.Null
                Else
                    ' Reverse lookup on the enum-to-ID dictionary; First throws if KDAuftrStatusID
                    ' matches no value in it.
                    Return TableValues.KundenAuftragsStatusDic.First(Function(k) k.Value = Me.KDAuftrStatusID).Key
                End If

            End Get
            Set(ByVal value As TableValues.KundenAuftragsStatus)
                ' The dictionary indexer throws if the status has no entry.
                Me.KDAuftrStatusID = TableValues.KundenAuftragsStatusDic(value)
            End Set
        End Property

        Public Property ContainsPlannedPositions As Boolean?
            Get
                If String.IsNullOrEmpty(Me.AuftragsDaten("HasPlannedPositions")) Then Return Nothing
                Return CBool(Me.AuftragsDaten("HasPlannedPositions"))
            End Get
            Set(value As Boolean?)
                Me.AuftragsDaten("HasPlannedPositions") = value
            End Set
        End Property

        Public Property ContainsTechVals As Boolean
            Get
                ' With nothing stored, the answer comes from whether any TechnischenWerte rows
                ' exist. The setter always writes "True" or "False", so once set the stored value
                ' replaces that fallback, and False persists.
                If String.IsNullOrEmpty(Me.AuftragsDaten("HasTechValues")) Then Return Me.MyDataSet.TechnischenWerte.Any Else Return Me.AuftragsDaten("HasTechValues")
            End Get
            Set(value As Boolean)
                Me.AuftragsDaten("HasTechValues") = value
            End Set
        End Property

        Public ReadOnly Property ContainsKundenLieferDoku As Boolean
            Get
                ' Only valid positions of this order are considered.
                Return Me.MyPositionen.Any(Function(p) p.IsValid AndAlso p.IsKundenLieferDoku)
            End Get
        End Property

        Public ReadOnly Property ImdImport As String
            Get
                ' Read-only here; the value is written by SetImdImport.
                Return Me.AuftragsDaten("ImdImport")
            End Get
        End Property

        Public Property AuftragsDaten(ByVal schluessel As String) As String
            Get
                ' Returns the first row of this order with the given key; a missing key yields
                ' String.Empty rather than Nothing.
                Dim adr = Me.GetAuftragsDatenRows.FirstOrDefault(Function(ad) ad.Schluessel = schluessel)
                If adr IsNot Nothing Then Return adr.Wert
                Return String.Empty
            End Get
            Set(ByVal Value As String)
                ' ToList materialises the matches before any are deleted, so the deletions cannot
                ' disturb the enumeration. All duplicates for the key are removed, leaving at most
                ' one row afterwards.
                For Each x In Me.GetAuftragsDatenRows.Where(Function(ad) ad.Schluessel = schluessel).ToList
                    x.Delete()
                Next
                ' An empty or Nothing value only deletes, so "absent" and "empty" are the same
                ' state to every reader.
                If Not String.IsNullOrEmpty(Value) Then
                    Dim adr = MyDataSet.AuftragsDaten.NewAuftragsDatenRow
                    adr.ID = Guid.NewGuid
                    ' AuftragsID ties the new row to this order, which is how GetAuftragsDatenRows
                    ' finds it again.
                    adr.AuftragsID = Me.ID
                    adr.Schluessel = schluessel
                    adr.Wert = Value
                    MyDataSet.AuftragsDaten.AddAuftragsDatenRow(adr)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Stores True as text and False as absence of the key. Reading treats a missing key as
        ''' False and passes any other text to CBool, which throws on non-Boolean text.
        ''' </summary>
        Private Property AuftragsDatenBool(ByVal schluessel As String) As Boolean
            Get
                Dim val = Me.AuftragsDaten(schluessel)
                If val = String.Empty Then Return False Else Return CBool(val)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.AuftragsDaten(schluessel) = CStr(Value) 'Umwandeln in einen String, da Boolean immer im Dictionary stehen muss!
                Else
                    Me.AuftragsDaten(schluessel) = String.Empty
                End If
            End Set
        End Property

        Public Property IsWebHostingFeeOrder() As Boolean
            Get
                Return Me.AuftragsDatenBool("IsWebHostingFeeOrder")
            End Get
            Set(value As Boolean)
                Me.AuftragsDatenBool("IsWebHostingFeeOrder") = value
            End Set
        End Property

        Public Property IsExamination() As Boolean
            Get
                Return Me.AuftragsDatenBool("IsExamination")
            End Get
            Set(value As Boolean)
                Me.AuftragsDatenBool("IsExamination") = value
            End Set
        End Property

        Public Property ErhalteAnlNrBeiDatenImport As Boolean?
            Get
                If String.IsNullOrEmpty(Me.AuftragsDaten("ErhalteAnlNrBeiDatenImport")) Then Return Nothing
                Return CBool(Me.AuftragsDaten("ErhalteAnlNrBeiDatenImport"))
            End Get
            Set(ByVal value As Boolean?)
                Me.AuftragsDaten("ErhalteAnlNrBeiDatenImport") = value
            End Set
        End Property

        Public Property Berechnungshinweis() As String
            Get
                Return Me.AuftragsDaten("Berechnungshinweis")
            End Get
            Set(ByVal value As String)
                Me.AuftragsDaten("Berechnungshinweis") = value
            End Set
        End Property

        Public Property CanceledInstallId() As Guid
            Get
                ' A missing entry reads as Guid.Empty, and Guid.Parse throws on malformed text.
                ' The setter stores even Guid.Empty as text, which parses back to the same value.
                Dim guidAsString As String = Me.AuftragsDaten("CanceledInstallId")
                If String.IsNullOrEmpty(guidAsString) Then
                    Return Guid.Empty
                Else
                    Return Guid.Parse(guidAsString)
                End If
            End Get
            Set(ByVal value As Guid)
                Me.AuftragsDaten("CanceledInstallId") = value.ToString()
            End Set
        End Property

        ''' <summary>
        ''' The only way to change these two entries, because their setters are private. False, or
        ''' an empty address, removes the corresponding key.
        ''' </summary>
        Public Sub SetRueDetails(ByVal ruePerMail As Boolean, ByVal ruePerMailTo As String)
            Me.SendRuePerMail = ruePerMail
            Me.SendRuePerMailTo = ruePerMailTo
        End Sub

        Public Sub SetProgrammVersionForOrder()
            ' Stores the version reported by My.Application.Info under the key "ProgVers".
            Me.AuftragsDaten("ProgVers") = My.Application.Info.Version.ToString
        End Sub
        Public Sub SetImdImport()
            ' Records the current user name and the local time as text; ImdImport reads it back.
            Me.AuftragsDaten("ImdImport") = String.Format("Import von {0} am {1:dd.MM.yyyy HH:mm:ss}", Environment.UserName, DateTime.Now)
        End Sub

        ''' <summary>
        ''' Resets a new row for the given order type. AuftragsDatum and PridarixStatusDatum share
        ''' one timestamp, and CustomerStatus is written to KDAuftrStatusID through the status
        ''' dictionary. Unlike the longer overload, it leaves the address IDs, user fields and
        ''' PridarixStatusHinweis untouched.
        ''' </summary>
        Public Sub Initialize(ByVal orderType As AuftragsArt, ByVal pridarixAuftragsStatusId As String)
            Dim dateNow As DateTime = DateTime.Now
            Me.SetKommissionNull()
            Me.SetMatrixAuftragsNrNull()
            Me.SetPRIDARIXAuftragsNrNull()
            Me.SetHBNNull()
            Me.AuftragsDatum = dateNow
            Me.SetBestellDatumNull()
            Me.SetWunschTerminNull()
            Me.SetHinweisNull()
            Me.SetVersandArtIDNull()
            Me.SetErledigtNull()
            Me.SetKundenNrNull()
            Me.KundeBekannt = False
            Me.SetInstallNrNull()
            Me.SetAbweichendeKdNrNull()
            Me.SetBestellRolleNull()
            Me.AuftragsArt = orderType
            Me.PRIDARIXAuftrStatusID = pridarixAuftragsStatusId
            Me.CustomerStatus = TableValues.KundenAuftragsStatus.Neu
            Me.PridarixStatusDatum = dateNow
            ' Erledigt becomes False only for status "n"; for every other status it stays null.
            If Not IsNothing(pridarixAuftragsStatusId) AndAlso pridarixAuftragsStatusId = "n" Then Me.Erledigt = False
        End Sub

        ''' <summary>
        ''' Same reset as the short overload, plus clearing every address foreign key and
        ''' PridarixStatusHinweis. It also sets the customer number, the installation ID, and both
        ''' create and change user to the login name.
        ''' </summary>
        Public Sub Initialize(ByVal orderType As AuftragsArt, ByVal pridarixAuftragsStatusId As String, ByVal kdnr As String, ByVal installationsId As Guid, ByVal anmeldename As String)
            Dim dateNow As DateTime = DateTime.Now
            Me.SetMatrixAuftragsNrNull()
            Me.SetKommissionNull()
            Me.SetHBNNull()
            Me.AuftragsDatum = dateNow
            Me.SetBestellDatumNull()
            Me.SetWunschTerminNull()
            Me.SetHinweisNull()
            Me.SetVersandArtIDNull()
            Me.AuftragsArt = orderType
            Me.CustomerStatus = TableValues.KundenAuftragsStatus.Neu
            Me.PRIDARIXAuftrStatusID = pridarixAuftragsStatusId
            Me.SetPRIDARIXAuftragsNrNull()
            Me.PridarixStatusDatum = dateNow
            Me.SetPridarixStatusHinweisNull()
            Me.SetErledigtNull()
            Me.KundenNr = kdnr
            Me.SetAbweichendeKdNrNull()
            Me.KundeBekannt = False
            Me.SetBestellRolleNull()
            Me.SetBearbeiterAdressenIDNull()
            Me.SetAbsenderAdressenIDNull()
            Me.SetALAAdressenIDNull()
            Me.SetRechnungsAdressenIDNull()
            Me.SetFuerKundeAdressenIDNull()
            Me.InstallNr = installationsId
            Me.CreateUser = anmeldename
            Me.ChangeUser = anmeldename
            If pridarixAuftragsStatusId IsNot Nothing AndAlso pridarixAuftragsStatusId = "n" Then Me.Erledigt = False
        End Sub

        Public Function Copy(ByVal auftragsKopfTable As AuftragsKopfDataTable) As AuftragsKopfRow
            Dim retVal As AuftragsKopfRow = auftragsKopfTable.NewAuftragsKopfRow
            ' ItemArray copies every column value, including ID, which is replaced next so the
            ' copy does not share the source's key. The returned row is detached: the caller must
            ' add it to the table. Child rows such as AuftragsDaten are not copied.
            retVal.ItemArray = Me.ItemArray
            retVal.ID = Guid.NewGuid
            Return retVal
        End Function

        ''' <summary>
        ''' Only for Installation and SplitInstallation orders. It searches from 0 upward for the
        ''' first number whose text equals no AnlagenSystem with its leading zeros removed (an
        ''' AnlagenSystem made only of zeros counts as 0), then
        ''' returns it through the ByRef parameter. For other order types it returns False and
        ''' leaves installationNumber unchanged.
        ''' </summary>
        Public Function IsInstallationNumberAvailable(ByRef installationNumber As String) As Boolean
            ' Example: AnlagenSystem values "00", "1" and "03" occupy 0, 1 and 3, so the result is
            ' "2". Non-numeric values such as "A" never match any number.
            If Me.AuftragsArt = AuftragsArt.Installation OrElse AuftragsArt = AuftragsArt.SplitInstallation Then
                For i = 0 To Integer.MaxValue
                    If Not Me.GetAuftragsKopf_AnlagenKopfRows.Any(Function(ak) ak.AnlagenKopfRow.AnlagenSystem.TrimStart("0"c) = i.ToString OrElse (i = 0 AndAlso ak.AnlagenKopfRow.AnlagenSystem <> String.Empty AndAlso ak.AnlagenKopfRow.AnlagenSystem.TrimStart("0"c) = String.Empty)) Then
                        installationNumber = i.ToString
                        Return True
                    End If
                Next
                Return False
            Else
                Return False
            End If
        End Function

        Public Function CheckAbwLiefAdr() As Boolean
            ' No deviating delivery address counts as valid; otherwise the result comes from that
            ' address row's CheckAdress.
            If IsNothing(Me.AuftragsAdressenRowByFK_ALAAdresse) Then
                Return True
            Else

                Return Me.AuftragsAdressenRowByFK_ALAAdresse.CheckAdress
            End If
        End Function


    End Class

End Class
