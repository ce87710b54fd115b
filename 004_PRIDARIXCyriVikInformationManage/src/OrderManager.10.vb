' Aggregates order positions into mass-determination tallies of locks and keys, optionally broken
' down per installation and per article, and exports those tallies with the order and installation
' headers as an XML file. Two row builders take one position at a time, add its counts to running
' lock and key totals passed ByRef, and either update or create a MassDetermination row matched
' case-insensitively by its grouping string. FillDSforXmlExport gets a MassDetermination table
' from GetMassDetermination and copies headers and tallies into a dsMassenExport, which
' ExportMassDeterminationAsXml writes after checking the directory, order state and target file.
' Smaller helpers resolve IDs in lookup tables, move a position to another installation and find
' the SiKa string of an installation number.
Imports System.IO
Imports System.Xml
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.Common.Enums
Imports System.Drawing.Printing
Imports PRIDARIX.CyriVik.InformationManager.Utility.FileIO
Imports PRIDARIX.CyriVik.InformationManager.Utility
Imports PRIDARIX.CyriVik.InformationManager.Utility.Schliessplan
Imports PRIDARIX.CyriVik.InformationManager.Utility.Logos
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports PRIDARIX.CyriVik.DataAccessLayer.WorkDatabaseTableAdapters
Imports PRIDARIX.CyriVik.WSProxy
Imports PRIDARIX.CyriVik.InformationManager.Utility.MatrixLocking
Imports PRIDARIX.CyriVik.InformationManager.Utility.PdfPrint
Imports PRIDARIX.CyriVik.InformationManager.Utility.ConfirmationPrint
Imports System.Linq.Expressions

Partial Public Class OrderManager
    Inherits ManagerBase

#Region "Fields"

#Region "Static Fields"

#End Region

#End Region

#Region "Methods"

#Region "Other public methods"

#Region "Mass determination"

    ''' <summary>
    ''' Adds one position to the tallies under a single entry keyed by its article string. The
    ''' caller's sumLock and sumKey are totals that persist across calls, so call this once per
    ''' position. Positions with an empty article string and zero lock and key counts are ignored.
    ''' </summary>
    Private Shared Sub AddMassDeterminationRow(dsMass As dsInternalData, details As DetailLevel, row As DsAuftrag.PositionenRow, ByRef sumLock As Int32, ByRef sumKey As Int32)


        'if Row carries no locks or keys no content should be added' 
        If row.ArtikelString.Length > 0 OrElse row.AnzahlZ > 0 OrElse row.AnzahlS > 0 Then

            Dim str As String = row.ArtikelString
            Dim posNr As Integer = row.AuftragsPositionNr

            Dim artnr = row.ArtikelNr

            Dim anzS = row.AnzahlS
            Dim anzZ = row.AnzahlZ

            ' Programming keys and PositionenArt 2 positions count everything as keys: AnzahlZ 3
            ' and AnzahlS 2 give anzS 5 and anzZ 0.
            If row.IsProgrammierSchluessel Or row.PositionenArt = 2 Then
                anzS = row.AnzahlZ + row.AnzahlS
                anzZ = 0
            End If
            ' An e-key position without an article number gets a localized placeholder as both
            ' article number and grouping string, so all such positions collect in one entry.
            If artnr = String.Empty AndAlso row.PositionenArt = 2 Then
                artnr = Resources.MassDetermination_MissingEKeyArtNr
                str = artnr
            End If

            ' Programming keys, programming devices and hosting licences are left out of the
            ' caller's totals but still get their own MassDetermination entry below.
            If Not row.IsProgrammierSchluessel And Not row.IsProgrammierGeraet And Not row.IsRemoteProgrammierGeraet And Not row.IsWebHostingLizenz And Not row.IsLocalHostingLizenz Then
                'only count locking Article
                sumLock += anzZ
                sumKey += anzS
            End If
            Dim drMass As dsInternalData.MassDeterminationRow
            ' DicArtikelStrings records the upper-cased strings that already have an entry, and
            ' the lookup on the next line relies on it matching the table. Strings that differ
            ' only in case, such as "ab" and "AB", therefore share one entry.
            If (DicArtikelStrings.Contains(str.ToUpper)) Then
                drMass = (From rowMass As dsInternalData.MassDeterminationRow In dsMass.MassDetermination Where rowMass.ArticleString.ToUpper = str.ToUpper).FirstOrDefault

                'only add numbers if pos is SiZy
                drMass.NumberOfLocks += anzZ
                drMass.NumberOfKeys += anzS
                drMass.PositionsCount += 1

                ' PositionNRs grows into a comma-separated list such as "10, 20, 30", with one
                ' number for each position merged into the entry.
                drMass.PositionNRs &= ", " & posNr.ToString
            Else
                DicArtikelStrings.Add(str.ToUpper)
                ' A new entry starts with this position's counts, a position count of 1 and its
                ' number as the list. Key and e-key positions then get SortType 4.
                drMass = dsMass.MassDetermination.AddMassDeterminationRow(str, anzZ, anzS, 0, 1, posNr.ToString, artnr, 1)
                If row.IsSchluessel Or row.PositionenArt = 2 Then
                    drMass.SortType = 4
                End If

            End If
            ' details is a set of DetailLevel flags. 0 means only the summary entry is kept, and
            ' the Installation and Article flags each add their own breakdown.
            If details <> 0 Then

                ' A position may have no installation. Its rows are then keyed by the plain string
                ' and flagged True as not installation-based.
                Dim anlage As DsAuftrag.AnlagenKopfRow = row.AnlagenKopfRow

                Dim anlagenart As String = String.Empty
                Dim profilAusfuehrung As String = String.Empty
                Dim anlagenSystem As String = String.Empty

                If Not anlage Is Nothing Then
                    anlagenart = anlage.AnlagenArt
                    profilAusfuehrung = anlage.ProfilAusfuehrung
                    anlagenSystem = anlage.AnlagenSystem
                End If

                If (details And DetailLevel.Installation) = DetailLevel.Installation Then
                    Dim row2 As dsInternalData.InstallationRow
                    If anlage Is Nothing Then
                        ' The two-argument If returns the found row and only runs
                        ' AddInstallationRow when none exists, so repeated calls reuse one row per
                        ' key. With an installation, the key is the QuattroStringMember text that
                        ' joins installation type, profile, system and string.
                        row2 = If(dsMass.Installation.FindByIdNotInstallationBased(str, True), dsMass.Installation.AddInstallationRow(str, True, Nothing, Nothing, Nothing, drMass))
                    Else
                        Dim zylStr As New QuattroStringMember(anlagenart, profilAusfuehrung, anlagenSystem, str)
                        Dim zylNumber As String = zylStr.ToString
                        row2 = If(dsMass.Installation.FindByIdNotInstallationBased(zylNumber, False), dsMass.Installation.AddInstallationRow(zylNumber, False, zylStr.Member1, zylStr.Member2, zylStr.Member3, drMass))
                    End If

                    ' Each position number is kept once per installation row, and
                    ' ReferencePosition stays on the first position that reached the row.
                    row2.Positions.AddUniqeElement(row.AuftragsPositionNr)

                    If row2.ReferencePosition Is Nothing Then
                        row2.ReferencePosition = row
                    End If
                End If

                If (details And DetailLevel.Article) = DetailLevel.Article Then

                    Dim row2 As dsInternalData.ArticleRow
                    If anlage Is Nothing Then
                        ' Article rows are keyed by article number, not article string, so
                        ' different article strings with the same number add up in one row.
                        row2 = If(dsMass.Article.FindByIDNotInstallationBased(artnr, True), dsMass.Article.AddArticleRow(artnr, True, artnr, Nothing, Nothing, Nothing, 0, 0))
                    Else
                        Dim artStr As New QuattroStringMember(anlagenart, profilAusfuehrung, anlagenSystem, artnr)
                        Dim artKey As String = artStr.ToString
                        row2 = If(dsMass.Article.FindByIDNotInstallationBased(artKey, False), dsMass.Article.AddArticleRow(artKey, False, artnr, artStr.Member1, artStr.Member2, artStr.Member3, 0, 0))
                    End If

                    ' Only keys and the position count are added at article level. Lock counts go
                    ' only to the MassDetermination entry.
                    row2.NumberOfKeys += anzS
                    row2.PositionsCount += 1
                End If

            End If
        End If

    End Sub


    ''' <summary>
    ''' Like AddMassDeterminationRow, but a non-key position is split into several entries: its
    ''' article number plus one entry per valid feature written as "name=value", skipping features
    ''' whose name starts with "_". Key positions use only their article string. Unlike the first
    ''' variant, the raw AnzahlZ and AnzahlS are used and no article kind is left out of the totals.
    ''' </summary>
    Private Shared Sub AddMassDeterminationRowType2(dsMass As dsInternalData, details As DetailLevel, row As DsAuftrag.PositionenRow, ByRef sumLock As Int32, ByRef sumKey As Int32)

        'if Row carries no locks or keys no content should be added' 
        If row.ArtikelString.Length > 0 OrElse row.AnzahlZ > 0 OrElse row.AnzahlS > 0 Then
            Dim str As String = row.ArtikelString
            Dim posNr As Integer = row.AuftragsPositionNr

            Dim artnr = row.ArtikelNr
            Dim merkmale As New Dictionary(Of String, Short)
            ' The sort type becomes Schlüssel for key positions and for PositionenArt 2 positions.
            ' Otherwise it stays Zylinder.
            Dim posSortType = SortType.Zylinder
            If row.IsSchluessel Then
                posSortType = SortType.Schlüssel
            End If
            If row.IsSchluessel Or row.PositionenArt = 2 Then
                posSortType = SortType.Schlüssel
            End If
            If artnr = String.Empty AndAlso row.PositionenArt = 2 Then
                artnr = Resources.MassDetermination_MissingEKeyArtNr
                str = artnr
            End If

            ' The dictionary keeps insertion order and unique keys. The ContainsKey check stops a
            ' feature pair listed twice on one position from counting twice.
            If row.IsSchluessel Then
                merkmale.Add(str, CShort(posSortType))
            Else
                merkmale.Add(artnr, CShort(posSortType))
                For Each m In row.GetMerkmaleValidRows.Where(Function(m1) Not m1.Merkmal.StartsWith("_"))
                    If Not merkmale.ContainsKey(m.Merkmal & "=" & m.Auspraegung) Then
                        merkmale.Add(m.Merkmal & "=" & m.Auspraegung, 2)
                    End If

                Next
            End If

            ' The totals take the raw counts, so a key position with AnzahlZ 0 and AnzahlS 4 adds
            ' 4 to sumKey.
            sumLock += row.AnzahlZ
            sumKey += row.AnzahlS

            For Each kvp In merkmale
                Dim key As String = kvp.Key
                Dim value As Short = kvp.Value


                ' A case-insensitive linear search of the table for each key. This variant does
                ' not use the DicArtikelStrings set.
                Dim drMass = (From rowMass As dsInternalData.MassDeterminationRow In dsMass.MassDetermination Where rowMass.ArticleString.ToUpper = key.ToUpper).FirstOrDefault

                If Not drMass Is Nothing Then
                    'only add numbers if pos is SiZy
                    drMass.NumberOfLocks += row.AnzahlZ
                    ' Feature entries carry the value 2. When an existing feature entry is
                    ' updated, only locks and the position count grow, not keys.
                    If value <> 2 Then
                        drMass.NumberOfKeys += row.AnzahlS
                    End If
                    drMass.PositionsCount += 1

                    drMass.PositionNRs &= ", " & posNr.ToString
                Else
                    ' A new entry takes the key as its string, this position's counts and number,
                    ' the article number, and the key's sort value.
                    drMass = dsMass.MassDetermination.AddMassDeterminationRow(key, row.AnzahlZ, row.AnzahlS, 0, 1, posNr.ToString, artnr, value)


                End If
                ' This runs once per key. The article entry is only updated for the article key,
                ' so each position adds its AnzahlS and one position count to it once.
                If details <> 0 Then

                    Dim anlage As DsAuftrag.AnlagenKopfRow = row.AnlagenKopfRow

                    Dim anlagenart As String = String.Empty
                    Dim profilAusfuehrung As String = String.Empty
                    Dim anlagenSystem As String = String.Empty

                    If Not anlage Is Nothing Then
                        anlagenart = anlage.AnlagenArt
                        profilAusfuehrung = anlage.ProfilAusfuehrung
                        anlagenSystem = anlage.AnlagenSystem
                    End If

                    If (details And DetailLevel.Installation) = DetailLevel.Installation Then
                        Dim row2 As dsInternalData.InstallationRow
                        If anlage Is Nothing Then
                            ' Installation rows are keyed per entry key here, so each feature gets
                            ' its own installation row linked to its own MassDetermination row.
                            row2 = If(dsMass.Installation.FindByIdNotInstallationBased(key, True), dsMass.Installation.AddInstallationRow(key, True, Nothing, Nothing, Nothing, drMass))
                        Else
                            Dim zylStr As New QuattroStringMember(anlagenart, profilAusfuehrung, anlagenSystem, key)
                            Dim zylNumber As String = zylStr.ToString
                            row2 = If(dsMass.Installation.FindByIdNotInstallationBased(zylNumber, False), dsMass.Installation.AddInstallationRow(zylNumber, False, zylStr.Member1, zylStr.Member2, zylStr.Member3, drMass))
                        End If

                        row2.Positions.AddUniqeElement(row.AuftragsPositionNr)

                        If row2.ReferencePosition Is Nothing Then
                            row2.ReferencePosition = row
                        End If
                    End If

                    If (details And DetailLevel.Article) = DetailLevel.Article AndAlso (row.IsSchluessel OrElse key = artnr) Then

                        Dim row2 As dsInternalData.ArticleRow
                        If anlage Is Nothing Then
                            row2 = If(dsMass.Article.FindByIDNotInstallationBased(artnr, True), dsMass.Article.AddArticleRow(artnr, True, artnr, Nothing, Nothing, Nothing, 0, 0))
                        Else
                            Dim artStr As New QuattroStringMember(anlagenart, profilAusfuehrung, anlagenSystem, artnr)
                            Dim artKey As String = artStr.ToString
                            row2 = If(dsMass.Article.FindByIDNotInstallationBased(artKey, False), dsMass.Article.AddArticleRow(artKey, False, artnr, artStr.Member1, artStr.Member2, artStr.Member3, 0, 0))
                        End If

                        row2.NumberOfKeys += row.AnzahlS
                        row2.PositionsCount += 1
                    End If

                End If

            Next

        End If

    End Sub

#Region "XmlExport"


    ''' <summary>
    ''' Returns Nothing when positionView is Nothing. Otherwise it builds one export installation
    ''' row per order installation, one order header from the first AuftragsKopf row and one
    ''' Massenermittlung row per mass entry.
    ''' </summary>
    Public Shared Function FillDSforXmlExport(ByVal order As DsAuftrag, dsArtikel As DsArtikel, ByVal positionView As Data.DataView) As dsMassenExport

        If IsNothing(positionView) Then Return Nothing


        Dim massDeterminationFullAuto As dsInternalData.MassDeterminationDataTable = GetMassDetermination(order, positionView, dsArtikel, 1)

        ' Needs at least one AuftragsKopf row, since index 0 is read without a check.
        Dim auftragsKopf As DsAuftrag.AuftragsKopfRow = order.AuftragsKopf(0)

        Dim dsExport As New dsMassenExport
        Dim anlagenKopf As DsAuftrag.AnlagenKopfRow
        Dim expAnlagenKopf As dsMassenExport.AnlagenKopfRow
        Dim expAuftragsKopf As dsMassenExport.AuftragskopfRow
        Dim merkmal As DsAuftrag.MerkmaleRow


        For i As Integer = 0 To order.AnlagenKopf.Rows.Count - 1
            expAnlagenKopf = dsExport.AnlagenKopf.NewAnlagenKopfRow

            anlagenKopf = order.AnlagenKopf(i)

            With expAnlagenKopf
                ' Nullable columns are copied only when set. Dates are turned into text with
                ' ToString, so the current culture decides their format.
                .ID = anlagenKopf.ID.ToString
                .AnlagenArt = anlagenKopf.AnlagenArt
                .ProfilAusfuehrung = anlagenKopf.ProfilAusfuehrung

                .AnlagenSystem = anlagenKopf.AnlagenSystem
                If Not anlagenKopf.IsSobezKennzahlSNull Then .SobezKennzahlS = anlagenKopf.SobezKennzahlS
                If Not anlagenKopf.IsSobezKennzahlZNull Then .SobezKennzahlZ = anlagenKopf.SobezKennzahlZ
                If Not anlagenKopf.IsAnlagenNrNull Then .AnlagenNr = anlagenKopf.AnlagenNr
                If Not anlagenKopf.IsAnlagenDatumNull Then .AnlagenDatum = anlagenKopf.AnlagenDatum.ToString

                ' Only features whose AnlagenKopfId matches this installation are appended to
                ' SonderAusfuehrungen, each one as name, "=", value.
                For Each merkmal In order.Merkmale.Where(Function(m) Not m.IsAnlagenKopfIdNull AndAlso m.AnlagenKopfId = anlagenKopf.ID)
                    .SonderAusfuehrungen &= merkmal.Merkmal
                    .SonderAusfuehrungen &= "="
                    .SonderAusfuehrungen &= merkmal.Auspraegung
                Next
            End With

            dsExport.AnlagenKopf.AddAnlagenKopfRow(expAnlagenKopf)
        Next
        expAuftragsKopf = dsExport.Auftragskopf.NewAuftragskopfRow
        With expAuftragsKopf

            .AuftrID = auftragsKopf.ID.ToString
            .SolriRexKundennummer = auftragsKopf.KundenNr
            If Not auftragsKopf.IsKommissionNull Then .Kommission = auftragsKopf.Kommission
            If Not auftragsKopf.IsHBNNull Then .HBN = auftragsKopf.HBN
            If Not auftragsKopf.IsBestellDatumNull Then .Bestelldatum = auftragsKopf.BestellDatum.ToString
            ' AuftragsDatum and MatrixAuftragsNr are copied without null checks, unlike the
            ' optional header fields above.
            .Auftragdatum = auftragsKopf.AuftragsDatum.ToString
            If Not auftragsKopf.IsWunschTerminNull Then
                .Liefertermin = auftragsKopf.WunschTermin.ToString
            End If

            .MatrixAuftragsnummer = auftragsKopf.MatrixAuftragsNr.ToString

            .Hersteller = order.Kopf.Hersteller(False).ToString("d")

        End With
        dsExport.Auftragskopf.AddAuftragskopfRow(expAuftragsKopf)



        Dim rowMass As dsInternalData.MassDeterminationRow
        Dim compRow As dsMassenExport.MassenermittlungRow
        ' Each MassDetermination row becomes one export row under the same order ID, with lock and
        ' key counts written as text.
        For i = 0 To massDeterminationFullAuto.Rows.Count - 1
            rowMass = massDeterminationFullAuto.Item(i)
            compRow = dsExport.Massenermittlung.NewMassenermittlungRow
            compRow.AuftrID = auftragsKopf.ID.ToString
            compRow.Artikel = rowMass.ArticleString
            compRow.Anzahl = rowMass.NumberOfLocks.ToString
            compRow.AnzahlSchluessel = rowMass.NumberOfKeys.ToString
            dsExport.Massenermittlung.AddMassenermittlungRow(compRow)
        Next

        Return dsExport
    End Function

    ''' <summary>
    ''' Returns String.Empty on success, or a localized message from the first failed check. The
    ''' checks run in this order: the directory exists, at most one installation header (zero
    ''' passes), status is not "n", the order type is neither Zugangskontrolle nor Lieferanfrage,
    ''' and the target file does not yet exist.
    ''' </summary>
    Public Function ExportMassDeterminationAsXml(ByVal order As DsAuftrag, dsArtikel As DsArtikel, ByVal positionView As Data.DataView, ByVal pfad As String) As String

        If Not IO.Directory.Exists(pfad) Then
            Return Resources.XMLExportFailed_DirectoryNotFound
        End If

        If order.AnlagenKopf.Rows.Count > 1 Then
            Return Resources.XMLExportFailed_MultiSystemHeader
        End If

        Dim auftragsKopf As DsAuftrag.AuftragsKopfRow = order.AuftragsKopf(0)
        If auftragsKopf.PRIDARIXAuftrStatusID = "n" Then
            Return Resources.XMLExportFailed_OnlyTransmittedOrders
        End If

        If auftragsKopf.AuftragsArt = Common.Enums.AuftragsArt.Zugangskontrolle OrElse auftragsKopf.AuftragsArt = Common.Enums.AuftragsArt.Lieferanfrage Then
            Return Resources.XMLExportFailed_NoLockingPlansOrRequests
        End If

        Dim dsExport As dsMassenExport = FillDSforXmlExport(order, dsArtikel, positionView)
        Dim expAuftragsKopf As dsMassenExport.AuftragskopfRow = dsExport.Auftragskopf(0)
        ' The file is named after the exported order ID, for example ID 42 gives "42.xml" in the
        ' chosen directory.
        pfad = IO.Path.Combine(pfad, expAuftragsKopf.AuftrID & ".xml")
        ' An existing file is never overwritten. The caller gets the message instead.
        If File.Exists(pfad) Then
            Return Resources.XMLExportFailed_FileAlreadyExists
        End If
        dsExport.WriteXml(pfad)
        Return String.Empty
    End Function

#End Region
#End Region

    ''' <summary>
    ''' Returns the ID column of the row whose primary key equals id in the chosen lookup table.
    ''' Returns Nothing for an empty id or when no row matches, and throws NotSupportedException for
    ''' any other table value.
    ''' </summary>
    Public Function FindId(id As String, table As OrderTables) As String

        If String.IsNullOrEmpty(id) Then Return Nothing

        Dim ds = DataSetWithPridarixTables
        Dim dt As DataTable
        Select Case table
            Case OrderTables.AuftragsArt
                dt = ds.AuftragsArt
            Case OrderTables.AuftragsKennzeichen
                dt = ds.Auftragskennzeichen
            Case OrderTables.AuftragsStatus
                dt = ds.AuftragsStatus
            Case OrderTables.SchliessungsArt
                dt = ds.SchliessungsArt
            Case OrderTables.VersandArt
                dt = ds.VersandArt
            Case Else
                Throw New NotSupportedException("This table is not supported: " & table.ToString())
        End Select

        ' Rows.Find searches the table's primary key, so every table listed above needs one.
        Dim dr = dt.Rows.Find(id)
        If dr Is Nothing Then Return Nothing

        ' TryCast yields Nothing rather than throwing when the ID column does not hold a string.
        Dim value As String = TryCast(dr("ID"), String)
        If IsDebugEnabled Then Log.DebugFormat("Value '{0}' found in the table {1}. Return value: '{2}'.", id, dt.TableName, value)
        Return value
    End Function

#End Region

#Region "Installations"

    ''' <summary>
    ''' Three cases. A different new installation: the closure is cleared, the new ID is set and
    ''' ArtikelBU is derived from its profile, or 0 without one. No new installation but one
    ''' assigned: the ID is cleared, then the closure, and ArtikelBU becomes 0. Otherwise nothing
    ''' changes.
    ''' </summary>
    Public Sub ChangeInstallationForPosition(posRow As DsAuftrag.PositionenRow, newInstallation As DsAuftrag.AnlagenKopfRow, orderType As Common.Enums.AuftragsArt, hersteller As Hersteller)

        ValidationHelper.CheckObjectIsNotNull(posRow, "posRow")
        If Not newInstallation Is Nothing Then
            If posRow.IsAnlagenKopfIdNull OrElse posRow.AnlagenKopfId <> newInstallation.ID Then


                ' The closure belongs to the old installation, so it is cleared before the
                ' position is attached to the new one.
                ChangeSchliessungForPosition(posRow, Nothing, Nothing)
                posRow.AnlagenKopfId = newInstallation.ID
                If Not newInstallation.IsProfilAusfuehrungNull Then
                    posRow.ArtikelBU = GetArticleBuByOrderTypeAndProfile(orderType, newInstallation.ProfilAusfuehrung, hersteller)
                Else
                    posRow.ArtikelBU = 0
                End If
            End If
        ElseIf Not posRow.IsAnlagenKopfIdNull Then
            posRow.SetAnlagenKopfIdNull()
            ChangeSchliessungForPosition(posRow, Nothing, Nothing)
            posRow.ArtikelBU = 0
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Parses each SiKa string of the order header and returns the first whose AnlagenNummer equals
    ''' installationNo. Returns String.Empty for an empty number, a missing order or header, or no
    ''' match.
    ''' </summary>
    Public Shared Function GetSiKaForInstallation(installationNo As String, order As DsAuftrag) As String
        If String.IsNullOrEmpty(installationNo) Then Return String.Empty

        If order Is Nothing OrElse order.Kopf Is Nothing Then Return String.Empty

        For Each row In order.Kopf.GetSikaStringsRows()

            Dim sika As New Sika(row.SiKaString)


            If sika.AnlagenNummer = installationNo Then
                Return sika.SikaString
            End If
        Next

        Return String.Empty
    End Function

#End Region

End Class
