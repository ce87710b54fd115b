' Imports one matrix XML export into an order dataset (DsAuftrag). DoImport loads the file into an
' untyped DataSet and copies its parts into Order in a fixed sequence: the header rows first, then
' a buffer of key/value order data, then closures, characteristics, functions, technical values, E
' groups and delivery positions, and finally the position numbering and characteristic cleanup.
' The header step has to run first because every later step reads AnlagenKopf(0) or
' AuftragsKopf(0). The closure lookup dictionaries are built after ReadSchließungen, and
' _lPosOrderList must be filled before ReadLieferPos. Some failures add a message to Fehler and
' stop the import; others throw.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer

Public Class CMatrixManager

    ''' <summary>
    ''' When True, ReadLieferPos does not validate Seite/Zeile. Key positions are then recognised by
    ''' article number or piece counts instead of by the "S" prefix.
    ''' </summary>
    Private _SkipCheckSeiteZeile As Boolean
    ''' <summary>
    ''' Path of the XML export. If the file does not exist, DoImport returns without touching Order
    ''' or Fehler.
    ''' </summary>
    Private ReadOnly _importFileName As String
    ''' <summary>
    ''' Target of every Read step. The constructor fills it from the order manager. Replacing it
    ''' through the setter only has an effect if done before DoImport.
    ''' </summary>
    Private _Order As DataAccessLayer.DsAuftrag
    ''' <summary>
    ''' Receives messages when ReadKoepfe or ReadLieferPos abort. Messages are also added just
    ''' before the exceptions that ReadLieferPos throws.
    ''' </summary>
    Private _Fehler As List(Of String)
    ''' <summary>
    ''' When True, ReadLieferPos copies the UpdateKennZeichenAE column of each source row onto the
    ''' created position.
    ''' </summary>
    Dim _PostCalculationXMLimport As Boolean
    ''' <summary>
    ''' ReadTechnischeWerte does nothing unless this is True. ReadTechnischeGrundwerte does not
    ''' depend on it.
    ''' </summary>
    Dim _ImportTechnicalValues As Boolean = False
    ''' <summary>
    ''' When False, source positions flagged IsKundenLd are skipped entirely.
    ''' </summary>
    Dim _ImportKdLieferDoku As Boolean = False

#Region "Spalten-Namen der Templates"

    ''' <summary>
    ''' Values of the Schluessel column in the imported AuftragsDaten rows. Each key selects which
    ''' Read method consumes that row's Wert.
    ''' </summary>
    Const AuftragsdatenPropPostleitzah = "temp_PLZ"
    ''' <summary>
    ''' Wert has the form "Merkmal=Auspraegung". ReadAnlagenMerkmale consumes it as a header
    ''' characteristic.
    ''' </summary>
    Const AuftragsdatenStringListeGSaetzeKopfMerk = "temp_GSatz"
    ''' <summary>
    ''' Wert has the form "SPos,Merkmal=Auspraegung". ReadSchließungenMerkmale consumes it for the
    ''' closure found under that SPos.
    ''' </summary>
    Const AuftragsdatenSPosValListeHSaetzeSchlMerk = "temp_HSatz"
    ''' <summary>
    ''' Wert has the form "SPos,Teilung". ReadTeilung consumes it.
    ''' </summary>
    Const AuftragsdatenSPosValListeTeilungSchl = "temp_TeilungZurSchl"
    ''' <summary>
    ''' Wert has the form "SPos,Kontrollschluessel". ReadKontrollschluessel consumes it.
    ''' </summary>
    Const AuftragsdatenPropKontrollschluessel = "temp_Kontrollschl"
    Const AuftragsdatenErstbesteller = "Erstbesteller"
    ''' <summary>
    ''' In ReadLieferPos, one row with this key whose value is not "de" (ignoring case) turns off
    ''' the S/Z prefix filter on Seite/Zeile.
    ''' </summary>
    Const AuftragsdatenHerkunft = "temp_Herkunft"
    Const AuftragsdatenPlusCliqInfo = "temp_PluscliqInfo"

    ''' <summary>
    ''' ReadKoepfe indexes these columns directly on the AnlagenKopf row, so the source table must
    ''' contain all of them.
    ''' </summary>
    Const ColNameAnlKopfTechStatus = "TechnStatus"
    Const ColNameAnlKopfAuftragssperre = "Auftragssperre"
    Const ColNameAnlKopfElektrNachruest = "ElektronischNachruestung"
    Const ColNameMechInWM = "MechInWM"
    Const ColNameAnlKopfLand = "Land"
    Const ColNameAnlKopfSprache = "Sprache"
    Const ColNameAnlKopfPlz = "Plz"

    ''' <summary>
    ''' Read on both Schliessungen and LieferPositionen rows. Closures whose value is "3" are left
    ''' out of the lookup dictionaries built in ReadAnlagenDatFromCMatrix.
    ''' </summary>
    Const colUpdateKennZeichenAE = "UpdateKennZeichenAE"

    ''' <summary>
    ''' ReadLieferPos still reads this column and stores its value as the "_TDBId" characteristic of
    ''' each position.
    ''' </summary>
    <Obsolete("keine Verwendung mehr ab Matrix 2.9.1.5. Darf erst gelöscht werden, wenn alle MatrixVersionen größer gleich 2.9.1.5 sind!")>
    Const ColTDBId = "TdbID"

#End Region

#Region "ctor, props"

    ''' <summary>
    ''' Seite/Zeile validation stays active with this overload.
    ''' </summary>
    Public Sub New(importFileName As String)
        Me.New(importFileName, False)
    End Sub

    ''' <summary>
    ''' Order is requested from the order manager here, so the target dataset exists before any
    ''' property is set or DoImport is called.
    ''' </summary>
    Public Sub New(importFileName As String, skipCheckSeiteZeile As Boolean)
        _importFileName = importFileName
        _SkipCheckSeiteZeile = skipCheckSeiteZeile
        _Fehler = New List(Of String)
        _Order = InformationManager.InfoManager.Current.OrderManager.GetNewOrder()
    End Sub

    Public ReadOnly Property SkipCheckSeiteZeile As Boolean
        Get
            Return _SkipCheckSeiteZeile
        End Get
    End Property

    Public Property ImportTechnicalValues As Boolean
        Get
            Return _ImportTechnicalValues
        End Get
        Set(value As Boolean)
            _ImportTechnicalValues = value
        End Set
    End Property

    Public Property ImportKdLieferDoku As Boolean
        Get
            Return _ImportKdLieferDoku
        End Get
        Set(value As Boolean)
            _ImportKdLieferDoku = value
        End Set
    End Property

    Public Property Order As DataAccessLayer.DsAuftrag
        Get
            Return _Order
        End Get
        Set(value As DataAccessLayer.DsAuftrag)
            _Order = value
        End Set
    End Property

    Public Property Fehler As List(Of String)
        Get
            Return _Fehler
        End Get
        Set(value As List(Of String))
            _Fehler = value
        End Set
    End Property

    Public Property PostCalculationXMLimport As Boolean
        Get
            Return _PostCalculationXMLimport
        End Get
        Set(value As Boolean)
            _PostCalculationXMLimport = value
        End Set
    End Property

#End Region

#Region "Hauptmethoden "

    ''' <summary>
    ''' Each call appends rows to Order; nothing clears Order beforehand.
    ''' </summary>
    Public Sub DoImport()
        ReadAnlagenDatFromCMatrix()
    End Sub

    ''' <summary>
    ''' Runs the whole import in a fixed order. Later steps depend on rows created by earlier ones,
    ''' such as the header rows, the closures and the delivery positions.
    ''' </summary>
    Private Sub ReadAnlagenDatFromCMatrix()
        ' A missing file is not reported in Fehler.
        If Not IO.File.Exists(_importFileName) Then Exit Sub

        Dim dsCMatrix As New DataSet
        ' ReadXml infers the schema from the file, so the columns hold text. That is why every
        ' value below is read through GetValue and converted with Parse or CInt.
        dsCMatrix.ReadXml(_importFileName)

        ' A failed header read ends the import. Header rows that were already added stay in Order.
        If Not ReadKoepfe(Order, dsCMatrix, IO.File.GetCreationTime(_importFileName), Fehler) Then Exit Sub

        ' This table is never attached to Order. It only buffers the key/value rows so that the
        ' later Read steps can search them by Schluessel. Each buffered row gets a fresh ID.
        Dim cmAuftragsdaten As New DataAccessLayer.DsAuftrag.AuftragsDatenDataTable
        If dsCMatrix.Tables.Contains(Order.AuftragsDaten.TableName) Then
            For Each datRow As DataRow In dsCMatrix.Tables(Order.AuftragsDaten.TableName).Rows
                Dim auftragsDatenRow As DataAccessLayer.DsAuftrag.AuftragsDatenRow = cmAuftragsdaten.NewAuftragsDatenRow()
                auftragsDatenRow.ID = Guid.NewGuid()
                ' Guid.Parse throws if AuftragsID is empty or malformed.
                auftragsDatenRow.AuftragsID = Guid.Parse(GetValue(datRow, Order.AuftragsDaten.AuftragsIDColumn.ColumnName))
                auftragsDatenRow.Schluessel = GetValue(datRow, Order.AuftragsDaten.SchluesselColumn.ColumnName)
                auftragsDatenRow.Wert = GetValue(datRow, Order.AuftragsDaten.WertColumn.ColumnName)
                cmAuftragsdaten.AddAuftragsDatenRow(auftragsDatenRow)
            Next
        End If

        ' Both ReadTechnischeGrundwerte and ReadAdminMerkmale write to AnlagenKopf(0), which
        ' exists only because ReadKoepfe succeeded.
        ReadTechnischeGrundwerte(Order, dsCMatrix)
        ReadAdminMerkmale(Order, cmAuftragsdaten)
        ReadAnlagenMerkmale(Order, dsCMatrix, cmAuftragsdaten)
        ' Closures must be in Order before the dictionaries below are filled from it.
        ReadSchließungen(Order, dsCMatrix)

        ' The two lookups share the same closures: one is keyed by FullSPos, the other by ID. Only
        ' valid closures whose UpdateKennZeichenAE is not "3" are entered. A duplicate FullSPos or
        ' ID makes Dictionary.Add throw ArgumentException.
        Dim dictSchlenSPos As New Dictionary(Of String, DataAccessLayer.DsAuftrag.SchliessungenRow)
        Dim dictSchlenID As New Dictionary(Of Guid, DataAccessLayer.DsAuftrag.SchliessungenRow)
        For Each schliessung As DataAccessLayer.DsAuftrag.SchliessungenRow In Order.Schliessungen.Where(Function(s) s.IsValid AndAlso s.UpdateKennZeichenAE <> "3")
            dictSchlenSPos.Add(schliessung.FullSPos, schliessung)
            dictSchlenID.Add(schliessung.ID, schliessung)
        Next

        ' These steps resolve closures only through the two dictionaries. Data that points to an
        ' excluded or unknown closure is dropped without a message.
        ReadSchließungenMerkmale(Order, dsCMatrix, cmAuftragsdaten, dictSchlenSPos, dictSchlenID)
        ReadTeilung(cmAuftragsdaten, dictSchlenSPos)
        ReadKontrollschluessel(cmAuftragsdaten, dictSchlenSPos)
        ReadFunktionen(Order, dsCMatrix)
        ReadTechnischeWerte(Order, dsCMatrix, ImportTechnicalValues, dictSchlenID)
        ReadEGruppen_Schliessung(Order, dsCMatrix)
        ' Must run before ReadLieferPos, because GetLposOrder searches the list filled here.
        ReadLieferPositionenOrders(dsCMatrix)

        ' On False the import stops. Positions added before the failing row remain in Order.
        If Not ReadLieferPos(dsCMatrix, dictSchlenID, cmAuftragsdaten) Then Exit Sub

        ' Receives the IDs of positions that carry characteristic "V" with a value starting with
        ' "P". ReadLPosMerkmale fills it.
        Dim progSchl As New List(Of Guid)
        ReadLPosMerkmale(Order, dsCMatrix, progSchl)
        ' Numbers the collected positions from three times the position count plus one upward.
        ' Example: with 10 positions and two collected IDs, they get 31 and 32 before the
        ' renumbering on the next line.
        For i As Integer = 0 To progSchl.Count - 1
            Order.Positionen.FindByID(progSchl(i)).AuftragsPositionNr = Order.Positionen.Count * 3 + 1 + i
        Next
        Order.Positionen.SeriallyNumberAuftragsPositionenNr(0)

        ' Runs after ReadLPosMerkmale, because it reads EBP characteristics that are attached to
        ' positions.
        TauscheSVA_EBP(Order)

        ' Valid E closures flagged as special E keys get the internal E3 characteristic set.
        For Each eschliessung As DataAccessLayer.DsAuftrag.ESchliessungenRow In Order.ESchliessungen.Where(Function(es) es.IsValid AndAlso es.IsSpecialEKey)
            eschliessung.SetInternalE3Merkmal(True)
        Next

        ' ToList takes a snapshot so that SaveDelete does not change the sequence being
        ' enumerated. Only position-level "SA" characteristics are examined.
        For Each merkmal As DataAccessLayer.DsAuftrag.MerkmaleRow In Order.Merkmale.Where(Function(m) m.IsValid AndAlso Not m.IsAuftragsPositionenIDNull AndAlso m.Merkmal = "SA").ToList
            ' Only these five values are removed. Position-level "SA" characteristics with any
            ' other value stay.
            If {"GFS", "GHS", "GS", "HS", "P"}.Contains(merkmal.Auspraegung) Then
                merkmal.SaveDelete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Order data for customer delivery documents. ReadLieferPositionenOrders fills it and
    ''' GetLposOrder reads it. It is Nothing until the first import runs.
    ''' </summary>
    Dim _lPosOrderList As List(Of LPosOrder)

    ''' <summary>
    ''' Replaces the list on every call. An absent table leaves it empty. Auftragsdatum is converted
    ''' from text to Date implicitly, so an empty or unparseable date throws InvalidCastException.
    ''' </summary>
    Private Sub ReadLieferPositionenOrders(ByVal dsCMatrix As DataSet)

        _lPosOrderList = New List(Of LPosOrder)
        If dsCMatrix.Tables.Contains("LieferPositionenOrders") Then
            For Each lPosOrderRow As DataRow In dsCMatrix.Tables("LieferPositionenOrders").Rows
                _lPosOrderList.Add(New LPosOrder With {.OrderNr = GetValue(lPosOrderRow, "OrderNr"),
                                                       .AuftragsDatum = GetValue(lPosOrderRow, "Auftragsdatum"),
                                                       .Kommission = GetValue(lPosOrderRow, "Kommission"),
                                                       .KundenNr = GetValue(lPosOrderRow, "KundenNr")})
            Next
        End If
    End Sub

    ''' <summary>
    ''' A value type, so the Nothing returned by GetLposOrder arrives as a default instance:
    ''' OrderNr, Kommission and KundenNr are Nothing and AuftragsDatum is Date.MinValue.
    ''' </summary>
    Private Structure LPosOrder
        Public Property OrderNr As String
        Public Property AuftragsDatum As Date
        Public Property Kommission As String
        Public Property KundenNr As String
    End Structure

    ''' <summary>
    ''' Finds the order by number. With no match it returns a default instance. With exactly one
    ''' match, that match is returned whatever its date. With several matches, the first one with
    ''' exactly the given date wins, and if none has that date the default instance is returned.
    ''' Example: "123" listed on two dates → the date decides.
    ''' </summary>
    Private Function GetLposOrder(ByVal orderNr As Integer, ByVal orderdate As Date) As LPosOrder
        ' The integer is compared as text, so a stored "0123" does not match the number 123.
        Dim orders = _lPosOrderList.Where(Function(l) l.OrderNr = orderNr.ToString).ToList
        Select Case orders.Count
            Case 0
                Return Nothing
            Case 1
                Return orders(0)
        End Select
        Return orders.FirstOrDefault(Function(l) l.AuftragsDatum = orderdate)
    End Function

#Region "E-Gruppen/ESpos/ESchließung"

    ''' <summary>
    ''' Copies E groups and E closures while keeping their IDs, so ESchliessungenID and EGruppenID
    ''' references in other tables stay valid. Empty optional fields are left unset instead of being
    ''' parsed.
    ''' </summary>
    Private Shared Sub ReadEGruppen_Schliessung(ByVal auftrag As DataAccessLayer.DsAuftrag, ByVal dsCMatrix As DataSet)

        If dsCMatrix.Tables.Contains(auftrag.EGruppen.TableName) Then
            For Each row As DataRow In dsCMatrix.Tables(auftrag.EGruppen.TableName).Rows
                Dim egruppenRow As DataAccessLayer.DsAuftrag.EGruppenRow = auftrag.EGruppen.NewEGruppenRow()
                egruppenRow.ID = Guid.Parse(GetValue(row, auftrag.EGruppen.IDColumn.ColumnName))
                egruppenRow.SchliessungenID = Guid.Parse(GetValue(row, auftrag.EGruppen.SchliessungenIDColumn.ColumnName))
                egruppenRow.Bezeichnung = GetValue(row, auftrag.EGruppen.BezeichnungColumn.ColumnName)
                ' PositionNr arrives as text and is converted implicitly.
                egruppenRow.PositionNr = GetValue(row, auftrag.EGruppen.PositionNrColumn.ColumnName)
                auftrag.EGruppen.AddEGruppenRow(egruppenRow)
            Next
        End If
        If dsCMatrix.Tables.Contains(auftrag.ESchliessungen.TableName) Then
            For Each row As DataRow In dsCMatrix.Tables(auftrag.ESchliessungen.TableName).Rows
                Dim eschliessenRow As DataAccessLayer.DsAuftrag.ESchliessungenRow = auftrag.ESchliessungen.NewESchliessungenRow()
                eschliessenRow.ID = Guid.Parse(GetValue(row, auftrag.ESchliessungen.IDColumn.ColumnName))
                eschliessenRow.SchliessungenID = Guid.Parse(GetValue(row, auftrag.ESchliessungen.SchliessungenIDColumn.ColumnName))
                ' EGruppenID, ESPos, ESPosKennzeichen and ZylinderTyp are optional. An empty
                ' string leaves the typed column null.
                If GetValue(row, auftrag.ESchliessungen.EGruppenIDColumn.ColumnName) <> "" Then
                    eschliessenRow.EGruppenID = Guid.Parse(GetValue(row, auftrag.ESchliessungen.EGruppenIDColumn.ColumnName))
                End If
                If GetValue(row, auftrag.ESchliessungen.ESPosColumn.ColumnName) <> "" Then
                    eschliessenRow.ESPos = Integer.Parse(GetValue(row, auftrag.ESchliessungen.ESPosColumn.ColumnName))
                End If
                If GetValue(row, auftrag.ESchliessungen.ESPosKennzeichenColumn.ColumnName) <> "" Then
                    eschliessenRow.ESPosKennzeichen = GetValue(row, auftrag.ESchliessungen.ESPosKennzeichenColumn.ColumnName)
                End If
                If GetValue(row, auftrag.ESchliessungen.ZylinderTypColumn.ColumnName) <> "" Then
                    eschliessenRow.ZylinderTyp = Integer.Parse(GetValue(row, auftrag.ESchliessungen.ZylinderTypColumn.ColumnName))
                End If
                eschliessenRow.SchliessungsNr = GetValue(row, auftrag.ESchliessungen.SchliessungsNrColumn.ColumnName)
                ' SLA and ESchliessungsArt are required. Integer.Parse throws FormatException when
                ' either is empty.
                eschliessenRow.SLA = Integer.Parse(GetValue(row, auftrag.ESchliessungen.SLAColumn.ColumnName))
                eschliessenRow.ESchliessungsArt = Integer.Parse(GetValue(row, auftrag.ESchliessungen.ESchliessungsArtColumn.ColumnName))
                eschliessenRow.Bezeichnung = GetValue(row, auftrag.ESchliessungen.BezeichnungColumn.ColumnName)
                eschliessenRow.Sobez = GetValue(row, auftrag.ESchliessungen.SobezColumn.ColumnName)

                auftrag.ESchliessungen.AddESchliessungenRow(eschliessenRow)
            Next
        End If
    End Sub

#End Region

#Region "Teilung/Kontrollschlüssel"

    ''' <summary>
    ''' Merges division letters into closures found by SPos. Only characters not yet present are
    ''' appended, and the result is sorted. Example: TeilungTDB "AC" with value "12,B" becomes "ACB"
    ''' and then "ABC". A value that does not contain exactly one comma ends the whole method, so
    ''' the remaining entries are ignored.
    ''' </summary>
    Private Shared Sub ReadTeilung(ByVal auftragsDat As DataAccessLayer.DsAuftrag.AuftragsDatenDataTable, dictschlen As IDictionary(Of String, DataAccessLayer.DsAuftrag.SchliessungenRow))
        For Each wertTeilung As String In auftragsDat.
            Where(Function(d) d.IsValid AndAlso d.Schluessel = AuftragsdatenSPosValListeTeilungSchl).
            Select(Function(dat) dat.Wert)
            ' Exit Sub, not Continue For: one malformed entry stops processing of all later
            ' entries.
            If wertTeilung.Split(",").Count <> 2 Then Exit Sub
            Dim spos1 As String = wertTeilung.Split(",")(0)
            Dim teilung As String = wertTeilung.Split(",")(1)
            If dictschlen.ContainsKey(spos1) AndAlso Not dictschlen(spos1).TeilungTDB.Contains(teilung) Then
                Dim neueTeilung As String = dictschlen(spos1).TeilungTDB + teilung
                ' Sorts the characters by their Char order. Example: "ACB" → "ABC".
                dictschlen(spos1).TeilungTDB = String.Join("", From b In neueTeilung.ToList Order By b)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sets the control key of the closure found by SPos. When several entries name the same SPos,
    ''' the last one wins. Unknown SPos values are ignored.
    ''' </summary>
    Private Shared Sub ReadKontrollschluessel(ByVal auftragsDat As DataAccessLayer.DsAuftrag.AuftragsDatenDataTable, dictschlen As IDictionary(Of String, DataAccessLayer.DsAuftrag.SchliessungenRow))
        For Each wertkontrschl As String In auftragsDat.
            Where(Function(d) d.IsValid AndAlso d.Schluessel = AuftragsdatenPropKontrollschluessel).
            Select(Function(dat) dat.Wert)
            ' As in ReadTeilung, a value without exactly one comma ends the method for all later
            ' entries.
            If wertkontrschl.Split(",").Count <> 2 Then Exit Sub
            Dim spos1 As String = wertkontrschl.Split(",")(0)
            Dim kontrschl As String = wertkontrschl.Split(",")(1)
            If dictschlen.ContainsKey(spos1) Then
                dictschlen(spos1).Kontrollschluessel = kontrschl
            End If
        Next

    End Sub

#End Region

#Region "ReadKoepfe"

    ''' <summary>
    ''' Copies only the first row of the source AuftragsKopf and AnlagenKopf tables. Returns False
    ''' with a message in fehler when either table is missing. Parse failures throw instead of
    ''' returning False.
    ''' </summary>
    Private Shared Function ReadKoepfe(ByVal auftrag As DataAccessLayer.DsAuftrag,
                                       ByVal dsCMatrix As DataSet,
                                       filedate As DateTime, ByRef fehler As List(Of String)) As Boolean

        ' Added before the source table is checked, so even a failed read leaves an empty order
        ' header in Order.
        Dim auftRow As DataAccessLayer.DsAuftrag.AuftragsKopfRow =
            auftrag.AuftragsKopf.AddNewAuftragsKopfRow(Common.Enums.AuftragsArt.Orders, "pro")
        Dim anlagenRow As DataAccessLayer.DsAuftrag.AnlagenKopfRow

        If Not dsCMatrix.Tables.Contains(auftrag.AuftragsKopf.TableName) Then
            fehler.Add("Kein AuftragsKopf")
            Return False
        End If

        ' An AuftragsKopf table without rows makes Rows(0) throw.
        Dim matrixAuftragsRow As DataRow = dsCMatrix.Tables(auftrag.AuftragsKopf.TableName).Rows(0)

        ' Format "d" stores the enum's numeric value as text.
        auftRow.AuftragsArtID = Common.Enums.AuftragsArt.Orders.ToString("d")
        auftRow.ID = Guid.Parse(matrixAuftragsRow(auftrag.AuftragsKopf.IDColumn.ColumnName).ToString)

        ' Normally the header fields come from the file. For a read-only order only the order date
        ' is set, taken from the file's creation time. Date.Parse uses the current culture.
        If auftRow.IsReadOnlySpl = False Then
            auftRow.Kommission = matrixAuftragsRow(auftrag.AuftragsKopf.KommissionColumn.ColumnName).ToString
            auftRow.HBN = matrixAuftragsRow(auftrag.AuftragsKopf.HBNColumn.ColumnName).ToString
            auftRow.Hinweis = matrixAuftragsRow(auftrag.AuftragsKopf.HinweisColumn.ColumnName).ToString
            auftRow.KundenNr = matrixAuftragsRow(auftrag.AuftragsKopf.KundenNrColumn.ColumnName).ToString
            auftRow.AuftragsDatum = Date.Parse(matrixAuftragsRow(auftrag.AuftragsKopf.AuftragsDatumColumn.ColumnName).ToString)
        Else
            auftRow.AuftragsDatum = filedate
        End If

        ' Also added before the check, like the order header.
        anlagenRow = auftrag.AnlagenKopf.AddNewAnlagenKopfRow
        If (Not dsCMatrix.Tables.Contains(auftrag.AnlagenKopf.TableName)) Then
            fehler.Add("Kein AnlagenKopf")
            Return False
        End If

        Dim matrixAnlagenRow As DataRow = dsCMatrix.Tables(auftrag.AnlagenKopf.TableName).Rows(0)

        With anlagenRow
            .ID = Guid.Parse(matrixAnlagenRow(auftrag.AnlagenKopf.IDColumn.ColumnName).ToString)
            .AnlagenNr = matrixAnlagenRow(auftrag.AnlagenKopf.AnlagenNrColumn.ColumnName).ToString
            .AnlagenArt = matrixAnlagenRow(auftrag.AnlagenKopf.AnlagenArtColumn.ColumnName).ToString

            ' Only the value "1" means no card. Any other value, including an empty one, sets
            ' AnlageMitKarte to True.
            If matrixAnlagenRow(auftrag.AnlagenKopf.SikaAusfuehrungColumn.ColumnName).ToString <> "1" Then
                .AnlageMitKarte = True
            Else
                .AnlageMitKarte = False
            End If

            .AnlagenSystem = matrixAnlagenRow(auftrag.AnlagenKopf.AnlagenSystemColumn.ColumnName).ToString

            .ProfilAusfuehrung = matrixAnlagenRow(auftrag.AnlagenKopf.ProfilAusfuehrungColumn.ColumnName).ToString
            .SobezKennzahlS = matrixAnlagenRow(auftrag.AnlagenKopf.SobezKennzahlSColumn.ColumnName).ToString
            .SobezKennzahlZ = matrixAnlagenRow(auftrag.AnlagenKopf.SobezKennzahlZColumn.ColumnName).ToString
            ' For read-only orders KWDDatum takes the order date, which in this branch is the file
            ' date. AnlagenDatum is assigned from the raw cell.
            If auftRow.IsReadOnlySpl Then
                .KWDDatum = auftRow.AuftragsDatum
                .AnlagenDatum = matrixAnlagenRow(auftrag.AnlagenKopf.AnlagenDatumColumn.ColumnName)
            End If

            ' An empty status maps to none. Any other text must match an enum name exactly, or
            ' Enum.Parse throws.
            Dim technStatus As String = matrixAnlagenRow(ColNameAnlKopfTechStatus).ToString()
            If technStatus = String.Empty Then
                .TechStatus = DataAccessLayer.TableValues.AnlagenKopf.TechStatus.none
            Else
                .TechStatus = [Enum].Parse(GetType(DataAccessLayer.TableValues.AnlagenKopf.TechStatus), technStatus)
            End If

            .Auftragssperre = matrixAnlagenRow(ColNameAnlKopfAuftragssperre).ToString()

            .Plz = matrixAnlagenRow(ColNameAnlKopfPlz).ToString()
            .Sprache = matrixAnlagenRow(ColNameAnlKopfSprache).ToString()
            .Land = matrixAnlagenRow(ColNameAnlKopfLand).ToString()
            ' True only for the text "+CLIQ-ja", ignoring case.
            .Elektronik = matrixAnlagenRow(ColNameAnlKopfElektrNachruest).ToString.Equals("+CLIQ-ja", StringComparison.OrdinalIgnoreCase)

            ' There is no fallback for an empty cell here: Enum.Parse throws ArgumentException on
            ' empty or unknown text.
            .MechInWebManager =
                [Enum].Parse(GetType(DataAccessLayer.TableValues.AnlagenKopf.MechInWebManager),
                             matrixAnlagenRow(ColNameMechInWM).ToString())
        End With
        Return True
    End Function

#End Region

#Region "ReadFunktionen"

    ''' <summary>
    ''' Copies the function matrix. Each entry gets a new ID but keeps the X and Y closure IDs. In
    ''' the type code every "O" becomes "Z" and every "U" becomes "E". Example: "OU" → "ZE".
    ''' </summary>
    Private Shared Sub ReadFunktionen(ByVal auftrag As DataAccessLayer.DsAuftrag,
                                      ByVal dsCMatrix As DataSet)

        Dim funktRow As DataAccessLayer.DsAuftrag.FunktionenRow

        If dsCMatrix.Tables.Contains(auftrag.Funktionen.TableName) Then

            For Each funktion As DataRow In dsCMatrix.Tables(auftrag.Funktionen.TableName).Rows

                funktRow = auftrag.Funktionen.NewFunktionenRow()

                funktRow.ID = Guid.NewGuid()
                ' Guid.Parse throws if either closure ID is missing.
                funktRow.XSchlID = Guid.Parse(funktion(auftrag.Funktionen.XSchlIDColumn.ColumnName).ToString)
                funktRow.YSchlID = Guid.Parse(funktion(auftrag.Funktionen.YSchlIDColumn.ColumnName).ToString)

                funktRow.SchliessungsArtID =
                    GetValue(funktion, auftrag.Funktionen.SchliessungsArtIDColumn.ColumnName).Replace("O", "Z").Replace(
                        "U", "E")
                auftrag.Funktionen.AddFunktionenRow(funktRow)
            Next
        End If
    End Sub

#End Region

#Region "ReadSchliessungen"

    ''' <summary>
    ''' Copies closures with their IDs and attaches every one of them to the first AnlagenKopf row.
    ''' Empty optional values are left null so that later code can test IsSposKennzeichenNull.
    ''' </summary>
    Private Shared Sub ReadSchließungen(ByVal auftrag As DataAccessLayer.DsAuftrag,
                                        ByVal dsCMatrix As DataSet)

        Dim schließungsRow As DataAccessLayer.DsAuftrag.SchliessungenRow

        If dsCMatrix.Tables.Contains(auftrag.Schliessungen.TableName) Then

            For Each schließung As DataRow In dsCMatrix.Tables(auftrag.Schliessungen.TableName).Rows

                schließungsRow = auftrag.Schliessungen.NewSchliessungenRow()

                schließungsRow.ID = Guid.Parse(schließung(auftrag.Schliessungen.IDColumn.ColumnName).ToString)
                schließungsRow.AnlagenKopfID = auftrag.AnlagenKopf(0).ID
                ' SPos is assigned from the raw cell.
                schließungsRow.SPos = schließung(auftrag.Schliessungen.SPosColumn.ColumnName)

                Dim sposKennzeichen As String =
                        GetValue(schließung, auftrag.Schliessungen.SposKennzeichenColumn.ColumnName)

                ' An empty marker stays null. ReadLieferPos and ReadTechnischeWerte test this
                ' marker for "A".
                If (sposKennzeichen <> "") Then schließungsRow.SposKennzeichen = sposKennzeichen

                schließungsRow.SchliessungsNr =
                    GetValue(schließung, auftrag.Schliessungen.SchliessungsNrColumn.ColumnName)

                schließungsRow.Bezeichnung = GetValue(schließung, auftrag.Schliessungen.BezeichnungColumn.ColumnName)
                schließungsRow.SchliessungsArtID =
                    GetValue(schließung, auftrag.Schliessungen.SchliessungsArtIDColumn.ColumnName)

                ' Single-letter codes are mapped: "O" → "Z", and "F" or "U" → "E". Example: "F" →
                ' "E". Three-letter "BAU" becomes "HS". Codes of any other length are kept
                ' unchanged.
                If (schließungsRow.SchliessungsArtID.Length = 1) Then
                    schließungsRow.SchliessungsArtID =
                        schließungsRow.SchliessungsArtID.Replace("O", "Z").Replace("F", "E").Replace("U", "E")
                ElseIf (schließungsRow.SchliessungsArtID.Length = 3) Then
                    'Hier dürfte eigentlich kein BAU als sposkz vorkommen
                    schließungsRow.SchliessungsArtID = schließungsRow.SchliessungsArtID.Replace("BAU", "HS")
                End If

                schließungsRow.AuftragskennzeichenID =
                    GetValue(schließung, auftrag.Schliessungen.AuftragskennzeichenIDColumn.ColumnName)

                schließungsRow.Sobez = GetValue(schließung, auftrag.Schliessungen.SobezColumn.ColumnName)

                ' The row is added to the table first, and the remaining fields are then written
                ' to the added row.
                auftrag.Schliessungen.AddSchliessungenRow(schließungsRow)

                schließungsRow.UpdateKennZeichenAE = GetValue(schließung, colUpdateKennZeichenAE)

                Dim sobezKennzahlS As String = GetValue(schließung, "SobezKennzahlS")
                Dim sobezKennzahlZ As String = GetValue(schließung, "SobezKennzahlZ")
                ' Both "" and "00" count as no special designation, and the column is left unset.
                If (sobezKennzahlS <> "" AndAlso sobezKennzahlS <> "00") Then schließungsRow.SobezKennzeichenTDBSchl = sobezKennzahlS
                If (sobezKennzahlZ <> "" AndAlso sobezKennzahlZ <> "00") Then schließungsRow.SobezKennzeichenTDBZyl = sobezKennzahlZ

                schließungsRow.StatusTDB = GetValue(schließung, "Status")
            Next
        End If
    End Sub

#End Region

#Region "read Merkmale"

    ''' <summary>
    ''' Takes the first buffered row for each key and ignores later duplicates. Unlike ReadTeilung,
    ''' it does not check IsValid.
    ''' </summary>
    Private Shared Sub ReadAdminMerkmale(ByVal dsAuftrag As DataAccessLayer.DsAuftrag, ByVal cmAuftragsdaten As DataAccessLayer.DsAuftrag.AuftragsDatenDataTable)
        Dim anlagenRow = dsAuftrag.AnlagenKopf.Item(0)

        If cmAuftragsdaten.Any(Function(a) a.Schluessel = AuftragsdatenPropPostleitzah) Then
            anlagenRow.PlzKomplettFelics = cmAuftragsdaten.First(Function(a) a.Schluessel = AuftragsdatenPropPostleitzah).Wert
        End If

        If cmAuftragsdaten.Any(Function(a) a.Schluessel = AuftragsdatenPlusCliqInfo) Then
            ' Enum.Parse throws on a value that is not a PlusCliqInfo name.
            anlagenRow.PlusCliqInfo =
                CType([Enum].Parse(GetType(DataAccessLayer.TableValues.PlusCliqInfo),
                                   cmAuftragsdaten.First(Function(a) a.Schluessel = AuftragsdatenPlusCliqInfo).Wert),
                      DataAccessLayer.TableValues.PlusCliqInfo)
        End If

        If cmAuftragsdaten.Any(Function(ad) ad.Schluessel = AuftragsdatenErstbesteller) Then
            anlagenRow.Erstbesteller =
            cmAuftragsdaten.First(Function(ad) ad.Schluessel = AuftragsdatenErstbesteller).Wert.Trim()
        End If
    End Sub

    ''' <summary>
    ''' Header characteristics come from two sources. The key/value buffer is read first, then
    ''' source Merkmale rows that have an AnlagenKopfId. The first value for a name wins. Example: a
    ''' buffered "X=1" and a table row X=2 leave X=1. Empty values are skipped.
    ''' </summary>
    Private Shared Sub ReadAnlagenMerkmale(ByVal auftrag As DataAccessLayer.DsAuftrag,
                                           ByVal dsCMatrix As DataSet, cmAuftragsdaten As DataAccessLayer.DsAuftrag.AuftragsDatenDataTable)

        Dim anlagenRow = auftrag.AnlagenKopf.Item(0)
        Dim listeMerkmale As List(Of String) = New List(Of String)

        For Each gSatzEnthaltUndMerkmal In cmAuftragsdaten.Where(Function(ad) ad.Schluessel = AuftragsdatenStringListeGSaetzeKopfMerk)
            ' Requires exactly one "=" and a non-empty value. "A=B=C" or "A=" are skipped.
            If gSatzEnthaltUndMerkmal.Wert.Split("=").Count = 2 AndAlso Not listeMerkmale.Contains(gSatzEnthaltUndMerkmal.Wert.Split("=")(0)) AndAlso gSatzEnthaltUndMerkmal.Wert.Split("=")(1) <> "" Then
                anlagenRow.SetAnlagenkopfdatenUnique(gSatzEnthaltUndMerkmal.Wert.Split("=")(0), gSatzEnthaltUndMerkmal.Wert.Split("=")(1))
                listeMerkmale.Add(gSatzEnthaltUndMerkmal.Wert.Split("=")(0))
            End If
        Next

        If dsCMatrix.Tables.Contains(auftrag.Merkmale.TableName) Then

            For Each merkmal As DataRow In dsCMatrix.Tables(auftrag.Merkmale.TableName).Rows.Cast(Of DataRow)().Where(Function(m) GetValue(m, "AnlagenKopfId") <> "")
                Dim merkmalString As String = merkmal("Merkmal").ToString()
                ' PR, SBS, SBZ and LabyKZ are never copied, and neither is any name containing
                ' "AUTOBE" in any letter case.
                If Not {"PR", "SBS", "SBZ", "LabyKZ"}.Contains(merkmalString) AndAlso Not listeMerkmale.Contains(merkmalString) AndAlso Not merkmalString.ToUpper.Contains("AUTOBE") Then
                    If (merkmal("Auspraegung").ToString() <> "") Then
                        anlagenRow.SetAnlagenkopfdatenUnique(merkmalString, merkmal("Auspraegung").ToString)
                        listeMerkmale.Add(merkmalString)
                    End If
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Closure characteristics with the same precedence rule: buffered "SPos,Merkmal=Wert" entries
    ''' first, then source Merkmale rows with a SchliessungenID. Duplicates are tracked as
    ''' "Merkmal,FullSPos". This matches the buffered SPos, because dictSchlenSPos is keyed by
    ''' FullSPos.
    ''' </summary>
    Private Shared Sub ReadSchließungenMerkmale(ByVal auftrag As DataAccessLayer.DsAuftrag,
                                                ByVal dsCMatrix As DataSet, cmAuftragsdaten As DataAccessLayer.DsAuftrag.AuftragsDatenDataTable, dictSchlenSPos As Dictionary(Of String, DataAccessLayer.DsAuftrag.SchliessungenRow), dictSchlenID As Dictionary(Of Guid, DataAccessLayer.DsAuftrag.SchliessungenRow))
        Dim listeMerkmale As List(Of String) = New List(Of String)
        For Each spos1MitMerkmaal As String In cmAuftragsdaten.Where(Function(a) a.Schluessel = AuftragsdatenSPosValListeHSaetzeSchlMerk).Select(Function(a) a.Wert)
            ' A malformed buffered entry exits the whole method, so the Merkmale table below is
            ' not read either.
            If spos1MitMerkmaal.Split(",").Count <> 2 Then Exit Sub
            Dim spos1 As String = spos1MitMerkmaal.Split(",")(0)
            Dim merkmal As String = spos1MitMerkmaal.Split(",")(1)

            If dictSchlenSPos.ContainsKey(spos1) AndAlso merkmal.Split("=").Count = 2 AndAlso Not listeMerkmale.Contains(merkmal.Split("=")(0) & "," & spos1) AndAlso merkmal.Split("=")(1) <> "" Then
                dictSchlenSPos(spos1).AddMerkmal(merkmal.Split("=")(0), merkmal.Split("=")(1))
                listeMerkmale.Add(merkmal.Split("=")(0) & "," & spos1)
            End If
        Next
        If dsCMatrix.Tables.Contains(auftrag.Merkmale.TableName) Then

            For Each merkmal As DataRow In dsCMatrix.Tables(auftrag.Merkmale.TableName).Rows.Cast(Of DataRow)().Where(Function(m) GetValue(m, "SchliessungenID") <> "")
                Dim merkmalString As String = merkmal("Merkmal").ToString()

                ' SBS and SBZ are never copied to closures.
                If Not (New List(Of String) From {"SBS", "SBZ"}).Contains(merkmalString) Then

                    ' A non-empty but malformed SchliessungenID makes Guid.Parse throw. An unknown
                    ' ID is skipped.
                    If dictSchlenID.ContainsKey(Guid.Parse(merkmal("SchliessungenID").ToString())) Then
                        Dim schliessung = dictSchlenID(Guid.Parse(merkmal("SchliessungenID").ToString()))
                        If Not listeMerkmale.Contains(merkmalString & "," & schliessung.FullSPos) AndAlso GetValue(merkmal, "Auspraegung") <> "" Then
                            schliessung.AddMerkmal(merkmalString, GetValue(merkmal, "Auspraegung"))
                            listeMerkmale.Add(merkmalString & "," & schliessung.FullSPos)
                        End If
                    End If

                End If

            Next
        End If
    End Sub

#End Region

#Region "Read tech. Werte"
    ''' <summary>
    ''' Returns the IDs of system positions with the given variation type, sorted by PositionsNr.
    ''' Example: rows (ID 7, PositionsNr 2) and (ID 4, PositionsNr 1) of type "E" → [4, 7]. Two rows
    ''' of one type with the same PositionsNr make ToDictionary throw.
    ''' </summary>
    Private Shared Function SysposenByVariationsTyp(dsCmatrix As DataSet, typ As String) As List(Of Integer)
        If dsCmatrix.Tables.Contains("SystemPositionen") = False Then Return New List(Of Integer)
        Dim rowsbyID As Dictionary(Of Integer, Integer) = dsCmatrix.Tables("SystemPositionen").Rows.Cast(Of DataRow)().Where(Function(r) r("VariationsTyp").ToString() = typ).ToDictionary(Function(row) CInt(row("PositionsNr").ToString()), Function(row) CInt(row("ID").ToString()))
        Return rowsbyID.Keys.ToList().OrderBy(Function(i) i).Select(Function(i) rowsbyID(i)).ToList()
    End Function

    ''' <summary>
    ''' Builds the header's basic profile values from rows with PositionsNr 0. Each value goes into
    ''' the slot that matches its system position's index in the sorted ID list of its type.
    ''' Example: E IDs [4, 7] and a row for ID 7 fill kerbens(1). Slots without a row stay Nothing.
    ''' </summary>
    Private Shared Sub ReadTechnischeGrundwerte(ByVal auftrag As DataAccessLayer.DsAuftrag,
ByVal dsCMatrix As DataSet)
        If dsCMatrix.Tables.Contains("AnlagenKopfTechnischeWerte") = False Then Exit Sub
        Dim sysposen_e = SysposenByVariationsTyp(dsCMatrix, "E")
        Dim sysposen_p1 = SysposenByVariationsTyp(dsCMatrix, "P1")
        Dim sysposen_p2 = SysposenByVariationsTyp(dsCMatrix, "P2")
        Dim sysposen_g = SysposenByVariationsTyp(dsCMatrix, "G")
        ' Dim x(n - 1) yields n elements. With n = 0 it yields an empty array, and profils(0)
        ' below then throws IndexOutOfRangeException.
        Dim kerbens(sysposen_e.Count - 1) As String
        Dim profils(sysposen_p1.Count - 1) As String
        Dim sats(sysposen_p2.Count - 1) As String
        Dim wellens(sysposen_g.Count - 1) As String

        ' Only PositionsNr 0 rows hold the basic values. CInt converts the text cell.
        For Each row As DataRow In dsCMatrix.Tables("AnlagenKopfTechnischeWerte").Rows.Cast(Of DataRow)().Where(Function(r) CInt(r("PositionsNr")) = 0)
            Dim sysposid As Integer = CInt(row("SystemPositionenID"))
            If sysposen_p1.Contains(sysposid) Then
                profils(sysposen_p1.IndexOf(sysposid)) = row("Wert").ToString()
            ElseIf sysposen_e.Contains(sysposid) Then
                kerbens(sysposen_e.IndexOf(sysposid)) = row("Wert").ToString()
            ElseIf sysposen_p2.Contains(sysposid) Then
                sats(sysposen_p2.IndexOf(sysposid)) = row("Wert").ToString()
            ElseIf sysposen_g.Contains(sysposid) Then
                wellens(sysposen_g.IndexOf(sysposid)) = row("Wert").ToString()
            End If
        Next
        auftrag.AnlagenKopf(0).Grundprofil = profils(0)
        auftrag.AnlagenKopf(0).Grundkerben = kerbens
        auftrag.AnlagenKopf(0).GrundWelle = wellens
        auftrag.AnlagenKopf(0).GrundSAT = sats
        ' For R10 the notch and wave arrays are swapped.
        If auftrag.AnlagenKopf(0).AnlagenSystem = "R10" Then
            auftrag.AnlagenKopf(0).Grundkerben = wellens
            auftrag.AnlagenKopf(0).GrundWelle = kerbens
        End If
        ' For D11 the notches and waves are merged into Grundkerben, notches first, and GrundWelle
        ' is cleared. Example: 3 notches and 2 waves → 5 entries.
        If (auftrag.AnlagenKopf(0).AnlagenSystem = "D11") Then
            Dim kerbenWelle As String() = New String(kerbens.Length + wellens.Length - 1) {}
            Array.Copy(kerbens, kerbenWelle, kerbens.Length)
            Array.Copy(wellens, 0, kerbenWelle, kerbens.Length, wellens.Length)
            auftrag.AnlagenKopf(0).Grundkerben = kerbenWelle
            auftrag.AnlagenKopf(0).GrundWelle = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Adds up to two technical value rows per source row: a KEY_ row when the system position
    ''' applies to keys, and a CYL_ row when it applies to cylinders. Rows with an unknown system
    ''' position or closure are skipped.
    ''' </summary>
    Private Shared Sub ReadTechnischeWerte(ByVal auftrag As DataAccessLayer.DsAuftrag,
                                           ByVal dsCMatrix As DataSet, mitTechWerten As Boolean, dictSchlenID As Dictionary(Of Guid, DataAccessLayer.DsAuftrag.SchliessungenRow))
        If Not mitTechWerten Then Exit Sub
        If dsCMatrix.Tables.Contains("TechnischeWerte") = False Then Exit Sub

        Dim SysPosDaten As New SysPosen(dsCMatrix, auftrag.AnlagenKopf(0).ProfilAusfuehrung)

        For Each row As DataRow In dsCMatrix.Tables("TechnischeWerte").Rows
            If Not row.IsValid Then Continue For
            Dim schliessung As Guid = Guid.Parse(row("SchliessungenID").ToString())
            Dim sysPosID As Integer = CInt(row("SystemPositionenID"))

            If Not SysPosDaten.PosExist(sysPosID) Then Continue For
            If Not dictSchlenID.ContainsKey(schliessung) Then Continue For

            If SysPosDaten.PosIsSchl(sysPosID) Then
                ' Example: technik 5 gives "KEY_5". An unmapped position keeps -1 and gives
                ' "KEY_-1".
                Dim technSchl As String = String.Format("KEY_{0}", SysPosDaten.PosTechnik(sysPosID).ToString())
                Dim featureSchl As String = SysPosDaten.PosFeature(sysPosID)
                auftrag.TechnischenWerte.AddTechnischenWerteRow(Guid.NewGuid(), dictSchlenID(schliessung), technSchl, featureSchl,
                                                                GetValue(row, "Wert"))
            End If

            ' Closures marked "A" never receive cylinder values.
            If SysPosDaten.PosIsZyl(sysPosID) AndAlso dictSchlenID(schliessung).SposKennzeichen <> "A" Then
                Dim technZyl As String = String.Format("CYL_{0}", SysPosDaten.PosTechnik(sysPosID).ToString())
                Dim featureZyl As String = SysPosDaten.PosFeature(sysPosID)
                auftrag.TechnischenWerte.AddTechnischenWerteRow(Guid.NewGuid(), dictSchlenID(schliessung), technZyl, featureZyl,
                                                                GetValue(row, "Wert"))
            End If

        Next

    End Sub

    ''' <summary>
    ''' Precomputes, per SystemPositionen ID, a technique number, a feature text and two flags
    ''' saying whether the value applies to keys and whether it applies to cylinders. The inputs are
    ''' the position type, variation type, name and the profile variant passed in. Unknown IDs read
    ''' as -1, "" or False.
    ''' </summary>
    Private Class SysPosen
        Private ReadOnly _dictArt As Dictionary(Of Integer, String)
        Private ReadOnly _dictTyp As Dictionary(Of Integer, String)
        Private ReadOnly _dictName As Dictionary(Of Integer, String)

        Private ReadOnly _dicttechnik As Dictionary(Of Integer, Integer)
        Private ReadOnly _dictFeature As Dictionary(Of Integer, String)
        Private ReadOnly _dictisSchL As Dictionary(Of Integer, Boolean)
        Private ReadOnly _dictisZyl As Dictionary(Of Integer, Boolean)


        ''' <summary>
        ''' Every lookup is keyed by the IDs in _dictArt. A duplicate ID in SystemPositionen makes
        ''' Dictionary.Add throw.
        ''' </summary>
        Public Sub New(dsCMatrix As DataSet, profilausf As String)
            _dictArt = SystemPosArt(dsCMatrix)
            _dictTyp = SystemPosTyp(dsCMatrix)
            _dictName = SystemPosName(dsCMatrix)

            _dicttechnik = New Dictionary(Of Integer, Integer)
            _dictFeature = New Dictionary(Of Integer, String)
            _dictisSchL = New Dictionary(Of Integer, Boolean)
            _dictisZyl = New Dictionary(Of Integer, Boolean)

            For Each sysposid In _dictArt.Keys
                ' These defaults remain when GetTechnik assigns nothing, for example for a P3
                ' position that is not BP or for an unknown type. The flags default to False.
                Dim technik As Integer = -1
                Dim feature As String = ""
                Dim schlwert, zylWert As Boolean
                GetTechnik(sysposid, profilausf, technik, feature, schlwert, zylWert)

                _dicttechnik.Add(sysposid, technik)
                _dictFeature.Add(sysposid, feature)
                _dictisSchL.Add(sysposid, schlwert)
                _dictisZyl.Add(sysposid, zylWert)
            Next
        End Sub

        Private ReadOnly Property PosArt(sysPosID As Integer) As String
            Get
                If Not _dictArt.ContainsKey(sysPosID) Then Return ""
                Return _dictArt(sysPosID)
            End Get
        End Property

        Private ReadOnly Property PosTyp(sysPosID As Integer) As String
            Get
                If Not _dictTyp.ContainsKey(sysPosID) Then Return ""
                Return _dictTyp(sysPosID)
            End Get
        End Property

        Private ReadOnly Property PosName(sysPosID As Integer) As String
            Get
                If Not _dictName.ContainsKey(sysPosID) Then Return ""
                Return _dictName(sysPosID)
            End Get
        End Property

        Public ReadOnly Property PosTechnik(sysPosID As Integer) As Integer
            Get
                If Not _dicttechnik.ContainsKey(sysPosID) Then Return -1
                Return _dicttechnik(sysPosID)
            End Get
        End Property

        Public ReadOnly Property PosFeature(sysPosID As Integer) As String
            Get
                If Not _dictFeature.ContainsKey(sysPosID) Then Return ""
                Return _dictFeature(sysPosID)
            End Get
        End Property

        Public ReadOnly Property PosIsSchl(sysPosID As Integer) As Boolean
            Get
                If Not _dictisSchL.ContainsKey(sysPosID) Then Return False
                Return _dictisSchL(sysPosID)
            End Get
        End Property

        Public ReadOnly Property PosIsZyl(sysPosID As Integer) As Boolean
            Get
                If Not _dictisZyl.ContainsKey(sysPosID) Then Return False
                Return _dictisZyl(sysPosID)
            End Get
        End Property

        ''' <summary>
        ''' Existence is judged by the type lookup alone. All the other lookups share the same keys.
        ''' </summary>
        Public ReadOnly Property PosExist(sysPos As Integer) As Boolean
            Get
                Return _dictArt.ContainsKey(sysPos)
            End Get
        End Property

        Private Shared Function SystemPosArt(ByVal dsCmatrix As DataSet) As Dictionary(Of Integer, String)
            Dim dict As New Dictionary(Of Integer, String)
            If (Not dsCmatrix.Tables.Contains("SystemPositionen")) Then Return dict

            For Each sysposrow As DataRow In dsCmatrix.Tables("SystemPositionen").Rows
                dict.Add(CInt(sysposrow("ID").ToString()), sysposrow("PositionsArt").ToString())
            Next
            Return dict
        End Function

        Private Shared Function SystemPosName(ByVal dsCmatrix As DataSet) As Dictionary(Of Integer, String)
            Dim dict As New Dictionary(Of Integer, String)
            If (Not dsCmatrix.Tables.Contains("SystemPositionen")) Then Return dict

            For Each sysposrow As DataRow In dsCmatrix.Tables("SystemPositionen").Rows
                dict.Add(CInt(sysposrow("ID").ToString()), sysposrow("Name").ToString())
            Next
            Return dict
        End Function

        Private Shared Function SystemPosTyp(ByVal dsCmatrix As DataSet) As Dictionary(Of Integer, String)
            Dim dict As New Dictionary(Of Integer, String)
            If (Not dsCmatrix.Tables.Contains("SystemPositionen")) Then Return dict

            For Each sysposrow As DataRow In dsCmatrix.Tables("SystemPositionen").Rows
                dict.Add(CInt(sysposrow("ID").ToString()), sysposrow("VariationsTyp").ToString())
            Next
            Return dict
        End Function

        ''' <summary>
        ''' Maps one system position to its technique. Type P applies to keys and cylinders: P1 → 5;
        ''' P2 → 9 for Laby or SP, else 10; P3 → 11 for BP only. Type S applies to keys: W → 7; K →
        ''' 2 with profile 21; T → 6; other K → 4. Type Z applies to cylinders: F → 7; Z → 2 with
        ''' 21, 6 with 18 or AO, else 4. The feature is the name without its first letter.
        ''' </summary>
        Private Sub GetTechnik(sysposID As Integer, pa As String, ByRef technik As Integer, ByRef feature As String, ByRef schlwert As Boolean, ByRef zylWert As Boolean)
            Dim posart = Me.PosArt(sysposID)
            Dim postyp = Me.PosTyp(sysposID)
            Dim posname = Me.PosName(sysposID)

            Select Case posart
                Case "P"
                    schlwert = True
                    zylWert = True
                    Select Case postyp
                        Case "P1"
                            technik = 5
                            feature = "Name"
                        Case "P2"
                            If (posname = "Laby" OrElse posname = "SP") Then
                                technik = 9
                                feature = "Name"
                            Else
                                technik = 10
                                feature = "Name"
                            End If
                        Case "P3"
                            If posname = "BP" Then
                                technik = 11
                                feature = "Name"
                            End If
                    End Select

                Case "S"
                    schlwert = True
                    zylWert = False
                    ' The order of tests matters: "K" with profile 21 is checked before "T" and
                    ' before the general "K" case.
                    If posname.StartsWith("W") Then
                        technik = 7
                        feature = posname.Substring(1)
                    ElseIf (posname.StartsWith("K") AndAlso pa = "21") Then
                        technik = 2
                        feature = posname.Substring(1)
                    ElseIf (posname.StartsWith("T")) Then
                        technik = 6
                        feature = posname.Substring(1)
                    ElseIf (posname.StartsWith("K")) Then
                        technik = 4
                        feature = posname.Substring(1)
                    Else
                        feature = posname
                    End If

                Case "Z"
                    zylWert = True
                    schlwert = False
                    If posname.StartsWith("F") Then
                        technik = 7
                        feature = posname.Substring(1)
                    ElseIf (posname.StartsWith("Z") AndAlso pa = "21") Then
                        technik = 2
                        feature = posname.Substring(1)
                    ElseIf (posname.StartsWith("Z") AndAlso pa = "18") Then
                        technik = 6
                        feature = posname.Substring(1)

                    ElseIf (posname.StartsWith("Z") AndAlso pa = "AO") Then
                        technik = 6
                        feature = posname.Substring(1)
                    ElseIf (posname.StartsWith("Z")) Then
                        technik = 4
                        feature = posname.Substring(1)
                    Else
                        feature = posname
                    End If
            End Select
        End Sub
    End Class

#End Region

#Region "LieferPos"

    ''' <summary>
    ''' One parsed LieferPositionen row. ID, AnzahlS, AnzahlZ and AuftragsPositionNr are required
    ''' and throw on empty or invalid text. Optional IDs, numbers, dates and the flag fall back to
    ''' Guid.Empty, 0, Date.MinValue and False.
    ''' </summary>
    Private Class ImportPosRow
        Public Sub New(lpos As DataRow)
            ' This table instance is created only to read the typed column names.
            Dim colname As New DataAccessLayer.DsAuftrag.PositionenDataTable
            ID = Guid.Parse(GetValue(lpos, colname.IDColumn.ColumnName))
            ArtikelNr = GetValue(lpos, colname.ArtikelNrColumn.ColumnName)
            Bezeichnung1 = GetValue(lpos, colname.Bezeichnung1Column.ColumnName)
            Bezeichnung2 = GetValue(lpos, colname.Bezeichnung2Column.ColumnName)
            AnzahlS = CInt(GetValue(lpos, colname.AnzahlSColumn.ColumnName))
            AnzahlZ = CInt(GetValue(lpos, colname.AnzahlZColumn.ColumnName))
            SeiteZeile = GetValue(lpos, colname.SeiteZeileColumn.ColumnName)
            SobezKennzahlSID = GetValue(lpos, colname.SobezKennzahlSIDColumn.ColumnName)
            SobezKennzahlZID = GetValue(lpos, colname.SobezKennzahlZIDColumn.ColumnName)
            SobezS = GetValue(lpos, colname.SobezSColumn.ColumnName)
            SobezZ = GetValue(lpos, colname.SobezZColumn.ColumnName)
            LieferStatus = GetValue(lpos, colname.PositionenArtColumn.ColumnName)
            Dim testMpid = Guid.Empty
            ' A failed parse leaves Guid.Empty, which ReadLieferPos treats as no value.
            Guid.TryParse(GetValue(lpos, "MatrixID"), testMpid)
            MatrixPosId = testMpid

            Dim testSch = Guid.Empty
            Guid.TryParse(GetValue(lpos, colname.SchliessungenIDColumn.ColumnName), testSch)
            SchliessungenID = testSch

            Dim testesch = Guid.Empty
            Guid.TryParse(GetValue(lpos, colname.ESchliessungenIDColumn.ColumnName), testesch)
            ESchliessungenID = testesch

            AuftragsPositionNr = CInt(GetValue(lpos, colname.AuftragsPositionNrColumn.ColumnName))
            AuftragskennzeichenID = GetValue(lpos, colname.AuftragskennzeichenIDColumn.ColumnName)
            Dim neuerAuftrag = GetValue(lpos, colname.PRIDARIXAuftragsNrColumn.ColumnName)
            Dim nr = 0
            ' A missing or non-numeric order number becomes 0.
            Integer.TryParse(neuerAuftrag, nr)
            PRIDARIXAuftragsNr = nr
            Dim datum = GetValue(lpos, colname.PRIDARIXAuftragsDatumColumn.ColumnName)
            Dim d = Date.MinValue
            ' An unparseable date becomes Date.MinValue.
            Date.TryParse(datum, d)
            PRIDARIXAuftragsDatum = d

            Dim sKdLd = GetValue(lpos, "IsKundenLd")
            Dim w As Boolean = False
            ' Boolean.TryParse accepts only "True" or "False" in any letter case. Text such as "1"
            ' gives False.
            Boolean.TryParse(sKdLd, w)
            IsKundenLieferdoku = w

        End Sub
        Public Property MatrixPosId As Guid
        Public Property LieferStatus As String
        Public Property SchliessungenID As Guid
        Public Property PRIDARIXAuftragsDatum As Date
        Public Property PRIDARIXAuftragsNr As Integer
        Public Property SeiteZeile As String
        Public Property AnzahlZ As Integer
        Public Property AnzahlS As Integer
        Public Property SobezKennzahlSID As String
        Public Property SobezKennzahlZID As String
        Public Property SobezS As String
        Public Property SobezZ As String
        Public Property ESchliessungenID As Guid
        Public Property AuftragsPositionNr As Integer
        Public Property AuftragskennzeichenID As String
        Public Property Bezeichnung2 As String
        Public Property Bezeichnung1 As String
        Public Property ArtikelNr As String
        Public Property ID As Guid
        Public Property IsKundenLieferdoku As Boolean
        Public Property UpdateKennZeichenAE As Int16

    End Class

    ''' <summary>
    ''' Converts delivery positions into Order.Positionen. It classifies each position, validates
    ''' Seite/Zeile, shifts numbers into separate ranges and links the position to its closure, E
    ''' closure and customer order. Returns False for an empty Seite/Zeile and throws for an invalid
    ''' or duplicate one. An absent table counts as success.
    ''' </summary>
    Private Function ReadLieferPos(ByVal dsCMatrix As DataSet,
                                   dictSchlenID As Dictionary(Of Guid, DataAccessLayer.DsAuftrag.SchliessungenRow), auftragsdaten As DataAccessLayer.DsAuftrag.AuftragsDatenDataTable) As Boolean

        If Not dsCMatrix.Tables.Contains("LieferPositionen") Then Return True

        Dim tab = dsCMatrix.Tables("LieferPositionen")
        ' Counts every row, including skipped ones, and serves as the range offset. Key positions
        ' are shifted by this count and customer delivery documents by twice it. Example: with 20
        ' rows, key position 3 → 23 and customer document 5 → 45.
        Dim seiteZeilecount = tab.Rows.Count 'positionsnr erhöht sich sonst nur in den Ergebnissen um 1 in der vom compare
        ' Holds full Seite/Zeile strings, prefix included, so "Z1/2" and "S1/2" do not clash.
        Dim seiteZeileSet As New List(Of String)

        Dim posRow As DataAccessLayer.DsAuftrag.PositionenRow
        Dim auftrag = Order
        Dim positionen = auftrag.Positionen

        For Each lposrow As DataRow In tab.Rows
            Dim posART As DataAccessLayer.PositionenArt

            ' Source rows of position types 1, 4, 7 and 8 are not imported.
            If Not {"1", "4", "7", "8"}.Contains(GetValue(lposrow, Order.Positionen.PositionenArtColumn.ColumnName)) Then
                Dim lpos As New ImportPosRow(lposrow)
                If lpos.IsKundenLieferdoku = True AndAlso ImportKdLieferDoku = False Then Continue For
                Dim schliessungRow As DataAccessLayer.DsAuftrag.SchliessungenRow = Nothing
                Dim zylName As Boolean = False

                ' An unknown or excluded closure ID leaves schliessungRow Nothing, and the
                ' position is then not linked to a closure.
                If lpos.SchliessungenID <> Guid.Empty Then
                    If dictSchlenID.ContainsKey(lpos.SchliessungenID) Then
                        schliessungRow = dictSchlenID(lpos.SchliessungenID)
                        ' True only for a resolved closure whose marker is "A".
                        zylName = Not schliessungRow.IsSposKennzeichenNull AndAlso schliessungRow.SposKennzeichen = "A"
                    End If
                End If

                ' Positions of "A" closures with delivery status 99 are dropped.
                If zylName AndAlso lpos.LieferStatus = "99" Then
                    Continue For
                End If

                ' Validation applies only to ordinary positions, and only while
                ' SkipCheckSeiteZeile is False.
                If (Not lpos.IsKundenLieferdoku) AndAlso Not SkipCheckSeiteZeile Then
                    If (lpos.SeiteZeile = String.Empty) Then
                        ' Returns without throwing. Positions added for earlier rows stay in
                        ' Order.
                        Fehler.Add(auftrag.AnlagenKopf(0).AnlagenNr & ": Lieferpos ohne Seite/Zeile")
                        Return False
                    End If

                    ' Unless a non-"de" Herkunft entry exists, a position whose Seite/Zeile does
                    ' not start with "Z" or "S" (case-sensitive) is skipped without a message.
                    ' Example: "X1/2" is skipped; with Herkunft set to another value it is kept.
                    If Not auftragsdaten.Any(Function(a) a.Schluessel = AuftragsdatenHerkunft AndAlso Not a.Wert.Equals("de", StringComparison.OrdinalIgnoreCase)) AndAlso Not lpos.SeiteZeile.StartsWith("Z") AndAlso Not lpos.SeiteZeile.StartsWith("S") Then
                        Continue For
                    End If

                    ' The first character is removed before checking. Example: "Z0/0" → "0/0" and
                    ' "S/" → "/" are both rejected.
                    Dim seiteZeileTmp = lpos.SeiteZeile.Substring(1)
                    'Matrix behandedt es als seite 0 und zeile 0
                    If ((seiteZeileTmp = "0/0") OrElse seiteZeileTmp = "/") Then
                        Fehler.Add(auftrag.AnlagenKopf(0).AnlagenNr & ": Falsche Seite/Zeile in LPos: " + lpos.SeiteZeile)
                        Throw New Exception(auftrag.AnlagenKopf(0).AnlagenNr & ": Falsche Seite/Zeile in LPos: " + lpos.SeiteZeile)
                    End If

                    'direkt EFehler bei doppelter SeiteZeile
                    If seiteZeileSet.Contains(lpos.SeiteZeile) Then
                        Fehler.Add(auftrag.AnlagenKopf(0).AnlagenNr & ": Doppelte Seite/Zeile in LPos: " + lpos.SeiteZeile)
                        Throw New Exception(auftrag.AnlagenKopf(0).AnlagenNr & ": Doppelte Seite/Zeile in LPos: " + lpos.SeiteZeile)
                    End If

                    seiteZeileSet.Add(lpos.SeiteZeile)
                End If

                ' With the check skipped, or for customer documents, a position counts as key-type
                ' when its article is a key article or it has keys but no cylinders. Otherwise an
                ' "S" prefix decides, ignoring case. Example: "s3/4" → True.
                Dim isKeySchliessblech = If(SkipCheckSeiteZeile OrElse lpos.IsKundenLieferdoku, DataAccessLayer.DsAuftrag.PositionenRow.IsSchluesselArtikel(lpos.ArtikelNr) OrElse (lpos.AnzahlZ = 0 AndAlso lpos.AnzahlS > 0), lpos.SeiteZeile.StartsWith("S", StringComparison.OrdinalIgnoreCase))

                ' Classification precedence: E closure plus key-type → ESchliessung; otherwise an
                ' "A" closure → Schliessblech; otherwise Normal.
                If lpos.ESchliessungenID <> Guid.Empty AndAlso isKeySchliessblech Then
                    posART = DataAccessLayer.PositionenArt.ESchliessung
                    If lpos.Bezeichnung1 <> String.Empty Then
                        ' The E closure must already be in Order, which ReadEGruppen_Schliessung
                        ' ensures when the ID is present in the file.
                        auftrag.ESchliessungen.FindByID(lpos.ESchliessungenID).Bezeichnung = lpos.Bezeichnung1
                    End If
                ElseIf zylName Then
                    posART = DataAccessLayer.PositionenArt.Schliessblech
                    ' SLA accumulates the key counts of every strike-plate position of that
                    ' closure.
                    schliessungRow.SLA += lpos.AnzahlS
                Else
                    posART = DataAccessLayer.PositionenArt.Normal

                    If lpos.IsKundenLieferdoku Then
                        ' A customer document without a number gets the next number after the
                        ' highest valid normal position, or 1 when there is none. It is then
                        ' shifted by twice the row count.
                        If lpos.AuftragsPositionNr = 0 Then
                            Dim lposNormal = auftrag.Positionen.AsEnumerable().Where(
                                                     Function(p) p.IsValid AndAlso
                                                                 p.PositionenArt = posART)
                            If lposNormal.Any Then
                                lpos.AuftragsPositionNr = lposNormal.Max(Function(p) p.AuftragsPositionNr) + 1
                            Else
                                lpos.AuftragsPositionNr += 1
                            End If
                        End If

                        lpos.AuftragsPositionNr += (2 * seiteZeilecount)
                    ElseIf isKeySchliessblech Then
                        lpos.AuftragsPositionNr += seiteZeilecount
                    End If

                End If

                ' For "B" positions, status 10 maps to "K" and status 99 maps to "P". Any other
                ' status keeps "B".
                If lpos.AuftragskennzeichenID = "B" Then

                    Select Case lpos.LieferStatus
                        Case "10"
                            lpos.AuftragskennzeichenID = "K"
                        Case "99"
                            lpos.AuftragskennzeichenID = "P"
                    End Select

                End If

                posRow = positionen.AddNewPositionenRow(Order.AuftragsKopf(0).ID, lpos.AuftragskennzeichenID, posART)

                posRow.ID = lpos.ID
                posRow.AnlagenKopfId = Order.AnlagenKopf(0).ID
                ' Article numbers containing "XTEXT" in any letter case are not copied.
                If Not lpos.ArtikelNr.ToUpper.Contains("XTEXT") Then
                    posRow.ArtikelNr = lpos.ArtikelNr
                End If

                posRow.Bezeichnung1 = lpos.Bezeichnung1
                posRow.Bezeichnung2 = lpos.Bezeichnung2

                posRow.AnzahlS = lpos.AnzahlS
                posRow.AnzahlZ = lpos.AnzahlZ

                ' A Seite/Zeile longer than the column allows is dropped rather than truncated.
                If Not String.IsNullOrEmpty(lpos.SeiteZeile) AndAlso lpos.SeiteZeile.Length <= Order.Positionen.SeiteZeileColumn.MaxLength Then
                    posRow.SeiteZeile = lpos.SeiteZeile
                End If

                posRow.SobezKennzahlSID = lpos.SobezKennzahlSID
                posRow.SobezKennzahlZID = lpos.SobezKennzahlZID

                posRow.SobezS = lpos.SobezS
                posRow.SobezZ = lpos.SobezZ

                posRow.AuftragskennzeichenID = lpos.AuftragskennzeichenID

                posRow.AuftragsPositionNr = lpos.AuftragsPositionNr

                If lpos.ESchliessungenID <> Guid.Empty Then
                    posRow.ESchliessungenID = lpos.ESchliessungenID
                End If

                ' Only positions with a resolved closure get the closure link and ArtikelBU 1.
                If schliessungRow IsNot Nothing Then
                    posRow.SchliessungenID = schliessungRow.ID
                    posRow.ArtikelBU = 1
                End If

                If Order.AuftragsKopf(0).IsReadOnlySpl Then
                    posRow.PRIDARIXAuftragsNr = lpos.PRIDARIXAuftragsNr
                    ' Round-tripping through ToShortDateString removes the time part. This depends
                    ' on the current culture for both formatting and parsing.
                    posRow.PRIDARIXAuftragsDatum = Date.Parse(lpos.PRIDARIXAuftragsDatum.ToShortDateString)
                End If

                If PostCalculationXMLimport Then
                    posRow.UpdateKennZeichenAE = GetValue(lposrow, colUpdateKennZeichenAE)
                End If

                If lpos.MatrixPosId <> Guid.Empty Then
                    posRow.OriginalId = lpos.MatrixPosId
                End If

                If lpos.IsKundenLieferdoku Then
                    posRow.IsKundenLieferDoku = lpos.IsKundenLieferdoku
                    ' When no order matches, the default instance supplies Nothing for both
                    ' fields.
                    Dim lposOrder = GetLposOrder(lpos.PRIDARIXAuftragsNr, lpos.PRIDARIXAuftragsDatum)
                    posRow.KundenLieferDokuKdnr = lposOrder.KundenNr
                    posRow.KundenLieferDokuAuftragsNr = lposOrder.OrderNr
                End If
                posRow.LieferstatusTDB = lpos.LieferStatus
                posRow.AddMerkmal("_TDBId", GetValue(lposrow, ColTDBId))
            End If
        Next

        ' Normal positions are renumbered only when the table reports that renumbering is needed.
        If Order.Positionen.RenumberIsNeeded(DataAccessLayer.PositionenArt.Normal) Then
            Order.Positionen.SeriallyNumberAuftragsPositionenNr(0)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Copies position characteristics for positions that were actually imported; rows for skipped
    ''' positions are ignored. Rows with an empty value are built but never added. Each position
    ''' with a "V" value starting with "P" is recorded once in progSchl.
    ''' </summary>
    Private Shared Sub ReadLPosMerkmale(ByVal auftrag As DataAccessLayer.DsAuftrag,
                                        ByVal dsCMatrix As DataSet,
                                        ByRef progSchl As List(Of Guid))

        Dim merkRow As DataAccessLayer.DsAuftrag.MerkmaleRow
        Dim lPosID As Guid

        If dsCMatrix.Tables.Contains("LieferPositionenMerkmale") Then

            For Each merkMatrix As DataRow In dsCMatrix.Tables("LieferPositionenMerkmale").Rows
                ' Guid.Parse throws on an empty or malformed position ID.
                lPosID = Guid.Parse(GetValue(merkMatrix, "LieferPositionenID"))
                Dim refLpos = auftrag.Positionen.FindByID(lPosID)
                If refLpos Is Nothing Then
                    Continue For
                End If


                merkRow = auftrag.Merkmale.NewMerkmaleRow
                merkRow.MerkmalID = Guid.NewGuid()
                merkRow.AuftragsKopfID = auftrag.AuftragsKopf(0).ID
                merkRow.AuftragsPositionenID = Guid.Parse(GetValue(merkMatrix, "LieferPositionenID"))

                merkRow.Merkmal = GetValue(merkMatrix, "Merkmal")

                merkRow.Auspraegung = GetValue(merkMatrix, "Auspraegung")


                ' A row built but not added here is simply discarded.
                If merkRow.Auspraegung <> "" Then
                    auftrag.Merkmale.AddMerkmaleRow(merkRow)

                    If (merkRow.Merkmal = "V") AndAlso merkRow.Auspraegung.StartsWith("P") AndAlso Not progSchl.Contains(merkRow.AuftragsPositionenID) Then
                        progSchl.Add(merkRow.AuftragsPositionenID)
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Schießblechvariante kommt vom feupdat
    ''' </summary>
    Private Shared Sub TauscheSVA_EBP(auftrag As DataAccessLayer.DsAuftrag)

        ' For SVA systems, the EBP value replaces AnlagenArt and IsSVA is set. The value comes
        ' from the header, or else from the first position-level EBP characteristic. Position EBP
        ' characteristics are then deleted. When no EBP exists anywhere, AnlagenArt becomes "".
        If (auftrag.AnlagenKopf(0).AnlagenArt = "SVA") Then

            If (auftrag.AnlagenKopf(0).EBP = "") Then
                If (auftrag.Merkmale.Any(Function(m) m.IsValid AndAlso Not m.IsAuftragsPositionenIDNull AndAlso m.Merkmal = "EBP")) Then
                    auftrag.AnlagenKopf(0).EBP = auftrag.Merkmale.First(Function(m) m.IsValid AndAlso Not m.IsAuftragsPositionenIDNull AndAlso m.Merkmal = "EBP").Auspraegung
                End If
            End If

            auftrag.AnlagenKopf(0).AnlagenArt = auftrag.AnlagenKopf(0).EBP
            auftrag.AnlagenKopf(0).EBP = ""
            auftrag.AnlagenKopf(0).IsSVA = True

            'EBP aus den Merkmalen entfernen
            Dim oldebp = auftrag.Merkmale.Where(Function(m) m.IsValid AndAlso Not m.IsAuftragsPositionenIDNull AndAlso m.Merkmal = "EBP").ToArray
            ' Deletes from an array snapshot, from the back, so the enumeration is not affected by
            ' the deletions.
            For i = oldebp.Length - 1 To 0 Step -1
                oldebp(i).Delete()
            Next

        End If

    End Sub
#End Region

#End Region

#Region "Hilfsmethoden"

    ''' <summary>
    ''' Every read of a source cell in this class goes through this helper. Callers treat an empty
    ''' result as a missing value.
    ''' </summary>
    Private Shared Function GetValue(ByVal row As DataRow, ByVal colName As String) As String
        Return BasicHelper.GetValue(row, colName)
    End Function

#End Region

End Class
