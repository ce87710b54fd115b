' Writes one order dataset as a fixed-width text file of named sections. The file holds a header
' and a table of contents, then ADMIN, SYSNOTES, CYLINDERS, KEYMECH, GROUP, KEYELEC, the link
' sections XMECH, XGROUP and XELEC, COPIES and CKEYS, in version 2 also CYLGROUPS and XCYLGROUPS,
' and finally EXTRADATA. WriteMLKfile assigns dsOrder, which caches the head rows, the order type
' and the technology, and then builds every section body into a string field before the first
' write. Build order matters: CYLINDERS, KEYMECH, GROUP and KEYELEC number cylinders, keys and
' groups into shared dictionaries and counters that the link sections, XCYLGROUPS and ADMIN read
' back. The table of contents comes last, because its offsets are sums of the finished section
' lengths.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag

<Obsolete("Funktion in Vertriebsmatrix verschoben")>
Public Class FactoryExport

    ''' <summary>
    ''' Names the side the value sits on in GetFixedLenghtString. Right right-aligns the value and
    ''' puts the fill characters on the left. Left keeps the value at the start and fills on the
    ''' right.
    ''' </summary>
    Private Enum FillOrientation
        Left
        Right
    End Enum
    ''' <summary>
    ''' Target folder for the default file name that WriteMLKfile builds when the caller passes an
    ''' empty file name.
    ''' </summary>
    Private Const Exportpath As String = "\\fileserver.example\Projekte\Schnittstellen\Matrix\toFactory\"

    ''' <summary>
    ''' Format version of the current export. 1 writes twelve sections. Any value above 1 adds
    ''' CYLGROUPS, XCYLGROUPS and the extra ADMIN and cylinder fields. Only the values 1 and 2 are
    ''' handled by the header and by the offset calculation in the table of contents.
    ''' </summary>
    Private _version As Integer = 1

    ''' <summary>
    ''' First AuftragsKopf row of the current order, cached by the dsOrder setter. ADMIN and the
    ''' default file name read its Kommission from here.
    ''' </summary>
    Private _auftragsKopfZeile As AuftragsKopfRow = Nothing
    '' Leere Anlage tritt auf, wenn der Auftrag nicht komplett ist (z. B. vergleichslisten)
    '' Hier wird eine Exception geworden.
    '' Zurückgeben wird auf "Nothing" gesetzt, so dass die anderen Funktionen klarkommen müssen.
    Private _anlagenKopfZeile As AnlagenKopfRow = Nothing
    ''' <summary>
    ''' Address rows resolved through dataset relations in the dsOrder setter. Each is Nothing when
    ''' the related row is missing or when the relation lookup throws.
    ''' </summary>
    Private _objektAdresse As AuftragsAdressenRow = Nothing
    Private _bearbeiterAdresse As AuftragsAdressenRow = Nothing
    ''' <summary>
    ''' Order type copied from the head row. GROUP, KEYELEC and XELEC use it to treat Ergaenzung and
    ''' Wiederbestellung orders differently from all others.
    ''' </summary>
    Private _auftragsArt As Common.Enums.AuftragsArt

    ''' <summary>
    ''' Backing store for dsOrder. The section builders return an empty string while it is Nothing.
    ''' </summary>
    Private _dsOrder As DsAuftrag

    Public Property dsOrder() As DsAuftrag
        Get
            Return _dsOrder
        End Get
        Set(ByVal value As DsAuftrag)
            ' The cached values are cleared first, so an exception in one of the later lookups
            ' cannot leave values from a previous order behind. Assigning Nothing to the enum
            ' field sets it to its zero value.
            _dsOrder = Nothing
            _auftragsKopfZeile = Nothing
            _objektAdresse = Nothing
            _bearbeiterAdresse = Nothing
            _auftragsArt = Nothing
            _dsOrder = value
            ' The head row is read without a check. An order without an AuftragsKopf row therefore
            ' fails here, before any section is built.
            _auftragsKopfZeile = CType(value.AuftragsKopf.Rows(0), AuftragsKopfRow)
            ' With no AnlagenKopf rows, both plant fields stay Nothing. ADMIN then writes 15
            ' blanks for the plant number instead of failing.
            If value.AnlagenKopf.Rows.Count > 0 Then
                _anlagenKopfZeile = CType(value.AnlagenKopf.Rows(0), AnlagenKopfRow)
                ' The relation lookup is wrapped because it can throw. A failure only leaves the
                ' object address as Nothing.
                Try
                    _objektAdresse = value.AnlagenKopf(0).AuftragsAdressenRow
                Catch ex As Exception
                    _objektAdresse = Nothing
                End Try
            Else
                _anlagenKopfZeile = Nothing
                _objektAdresse = Nothing
            End If
            ' Same pattern for the editor address: any exception from the relation lookup is
            ' caught and the field stays Nothing.
            Try
                _bearbeiterAdresse = value.AuftragsKopf(0).AuftragsAdressenRowByFK_BearbeiterAdresse
            Catch ex As Exception
                _bearbeiterAdresse = Nothing
            End Try
            ' The technology comes from the first AnlagenKopf row. If that row or its AnlagenTyp
            ' cannot be read, the exception is swallowed and _technologie keeps the value it
            ' already held; on a new instance this is the enum's default value.
            Try
                _technologie = value.AnlagenKopf(0).AnlagenTyp
            Catch ex As Exception
                'technologie Standard
            End Try

            _auftragsArt = _auftragsKopfZeile.AuftragsArt

        End Set
    End Property


    ''' <summary>
    ''' Returns False without touching the disk when order or fileName is Nothing. Returns True
    ''' after the file has been written and closed. Exceptions from dsOrder or from any section
    ''' builder reach the caller. An empty string, unlike Nothing, is accepted and replaced by a
    ''' default name.
    ''' </summary>
    Public Function WriteMLKfile(ByVal order As DsAuftrag, ByVal fileName As String, version As Integer) As Boolean
        If IsNothing(order) Then
            Return False
        End If

        If IsNothing(fileName) Then
            Return False
        End If

        ' The version must be stored before the builders run, because the header, the table of
        ' contents, ADMIN, CYLINDERS and XELEC all branch on it.
        _version = version
        dsOrder = order
        ' The builders only add to these maps and counters and never reset them. Clearing them
        ' here is what makes the key, group and cylinder numbers of each export start again at
        ' their first value.
        dicMecKey.Clear()
        dicMecCyl.Clear()
        dicKeyGroups.Clear()
        dicGroupsNo.Clear()
        dicElecKey.Clear()
        dicXMech.Clear()
        MechQty = 0
        CylQty = 0
        ElecQty = 0
        GroupQty = 0
        DoorQty = 0
        CKeyQty = 0
        CylGroupQty = 0

        If fileName.Length = 0 Then
            ' The default name is Exportpath, then the Kommission, an underscore, the head ID and
            ' ".ikn". For example, Kommission "K17" and ID 42 give "K17_42.ikn" in that folder.
            fileName = String.Format("{0}{1}_{2}.ikn", Exportpath, _auftragsKopfZeile.Kommission, _auftragsKopfZeile.ID.ToString)
        End If
        ' False truncates an existing file. Windows-1250 is a single-byte code page, so each
        ' encodable character takes one byte, and the character offsets in the table of contents
        ' equal byte positions. The CRLF NewLine makes every WriteLine add exactly two characters,
        ' which getTOC_section counts as +2 per section.
        Dim sW As New System.IO.StreamWriter(fileName, False, System.Text.Encoding.GetEncoding("windows-1250")) With {.NewLine = vbCrLf}

        Try
            ' The builders run in dependency order, not file order. getCylinders fills dicMecCyl,
            ' getMecKey fills dicMecKey and dicGroupsNo, getGroup reads both and fills
            ' dicKeyGroups, and getElecKey fills dicElecKey. The XCYLGROUPS, XMECH, XGROUP and
            ' XELEC builders only read these maps. Moving a builder ahead of the one that fills
            ' its map makes its lookups miss or throw KeyNotFoundException.
            _SYSNOTES = getSysnotes_Section()
            _CYLINDERS = getCylinders_Section()
            _KEYMECH = getMecKey_Section()
            _GROUP = getGroup_Section()
            _CYLGROUPS = getCylGroup_Section()
            _KEYELEC = getElecKey_Section()
            _XCYLGROUPS = getXCylGroup_Section()
            ' ADMIN is built after the cylinder, key, group and e-key builders, because it prints
            ' their counters MechQty, CylQty, ElecQty and GroupQty.
            _ADMIN = getAdmin_Section()
            _XMECH = getXMech_Section()
            _XGROUP = getXGroup_Section()
            _XELEC = getXElec_Section()
            _COPIES = getCopies_Section()
            _CKEYS = getCKeys_Section()
            _EXTRADATA = getExtraData_Section()
            ' The header and the table of contents are built inside the write calls, after every
            ' section string exists, because the table needs each section's final length.
            sW.WriteLine(getHeader_Section)
            sW.WriteLine(getTOC_section)
            ' This write sequence must stay identical to the chain of offsets in getTOC_section.
            ' Swapping two WriteLine calls without changing that chain makes the table point at
            ' the wrong sections.
            sW.WriteLine(_ADMIN)
            sW.WriteLine(_SYSNOTES)
            sW.WriteLine(_CYLINDERS)
            sW.WriteLine(_KEYMECH)
            sW.WriteLine(_GROUP)
            sW.WriteLine(_KEYELEC)
            sW.WriteLine(_XMECH)
            sW.WriteLine(_XGROUP)
            sW.WriteLine(_XELEC)
            sW.WriteLine(_COPIES)
            sW.WriteLine(_CKEYS)
            ' For version 1, the two cylinder-group sections are built but not written.
            ' getTOC_section leaves them out as well, so the file holds the twelve sections its
            ' header announces.
            If version > 1 Then
                sW.WriteLine(_CYLGROUPS)
                sW.WriteLine(_XCYLGROUPS)
            End If

            sW.WriteLine(_EXTRADATA)
        Catch ex As Exception
            ' The exception is rethrown unchanged after Finally has closed the writer. Every
            ' section is built before the first WriteLine, so a builder failure leaves behind only
            ' the file that the StreamWriter constructor created.
            Throw
        Finally
            sW.Close()

        End Try

        Return True
    End Function
    ''' <summary>
    ''' Finished section texts. They are kept in fields so that getTOC_section can read their
    ''' lengths after all bodies exist. The next export overwrites them.
    ''' </summary>
    Private _ADMIN As String = String.Empty
    Private _SYSNOTES As String = String.Empty
    Private _CYLINDERS As String = String.Empty
    Private _KEYMECH As String = String.Empty
    Private _GROUP As String = String.Empty
    Private _KEYELEC As String = String.Empty
    Private _XMECH As String = String.Empty
    Private _XGROUP As String = String.Empty
    Private _XELEC As String = String.Empty
    Private _COPIES As String = String.Empty
    Private _CKEYS As String = String.Empty
    Private _EXTRADATA As String = String.Empty
    Private _CYLGROUPS As String = String.Empty
    Private _XCYLGROUPS As String = String.Empty

    ''' <summary>
    ''' The six header lines are cut or padded to fixed widths, so the header length does not depend
    ''' on the clock or the culture. 23+13+25+15+10+11 = 97 characters plus six CRLFs gives 109, and
    ''' the CRLF from WriteLine makes 111. That 111 is part of the 677 in getTOC_section. Any
    ''' version other than 1 or 2 yields an empty header.
    ''' </summary>
    Private Function getHeader_Section() As String
        Dim section As String = String.Empty
        Select Case _version
            Case 1
                section &= GetFixedLenghtString("PRIDARIX_MATRIX FILE FORMAT", " "c, 23, FillOrientation.Left) & vbCrLf
                section &= GetFixedLenghtString("VERSION 01.20", " "c, 13, FillOrientation.Left) & vbCrLf
                section &= GetFixedLenghtString("FROM MasterPiece ", " "c, 25, FillOrientation.Left) & vbCrLf
                ' "DATE " plus the ten-character date from GetUsAdate fills the 15 columns
                ' exactly. The TIME line uses ToShortTimeString, whose length depends on the
                ' culture, so the width of 10 pads or cuts it.
                section &= GetFixedLenghtString(String.Format("DATE {0}", GetUsAdate(Now)), " "c, 15, FillOrientation.Left) & vbCrLf
                section &= GetFixedLenghtString(String.Format("TIME {0}", Now.ToShortTimeString), " "c, 10, FillOrientation.Left) & vbCrLf
                ' The announced count matches the sections written for the version: 12 for version
                ' 1, and 14 once CYLGROUPS and XCYLGROUPS are written.
                section &= GetFixedLenghtString("SECTIONS 12", " "c, 11, FillOrientation.Left) & vbCrLf
            Case 2
                section &= GetFixedLenghtString("PRIDARIX_MATRIX FILE FORMAT", " "c, 23, FillOrientation.Left) & vbCrLf
                section &= GetFixedLenghtString("VERSION 02.00", " "c, 13, FillOrientation.Left) & vbCrLf
                section &= GetFixedLenghtString("FROM Matrix ", " "c, 25, FillOrientation.Left) & vbCrLf
                section &= GetFixedLenghtString(String.Format("DATE {0}", GetUsAdate(Now)), " "c, 15, FillOrientation.Left) & vbCrLf
                section &= GetFixedLenghtString(String.Format("TIME {0}", Now.ToShortTimeString), " "c, 10, FillOrientation.Left) & vbCrLf
                section &= GetFixedLenghtString("SECTIONS 14", " "c, 11, FillOrientation.Left) & vbCrLf

        End Select

        Return section
    End Function

    ''' <summary>
    ''' Builds one row per section: name 15, offset 10, length 10 and a constant zero column 10,
    ''' which makes 45 characters plus CRLF, or 47 per row. Offsets are character positions from the
    ''' start of the file. Each section starts at the previous section's offset plus its length plus
    ''' 2 for the CRLF that WriteLine appends.
    ''' </summary>
    Private Function getTOC_section() As String

        Dim tocString As String = String.Empty

        ' 677 is the length of the header plus the table for version 1: 111 header characters, 12
        ' rows × 47 = 564, and 2 for the CRLF that WriteLine adds after the table. Version 2 adds
        ' two rows, 2 × 47 = 94, giving 771. Changing any width in the header or in a table row
        ' requires changing this constant too.
        Dim offsetADMIN As Integer = 677
        If _version > 1 Then
            offsetADMIN = 677 + 94
        End If
        ' Example: an ADMIN section of 1500 characters starting at 677 places SYSNOTES at 677 +
        ' 1500 + 2 = 2179.
        Dim offsetSYSNOTES As Integer = offsetADMIN + _ADMIN.Length + 2
        Dim offsetCYLINDERS As Integer = offsetSYSNOTES + _SYSNOTES.Length + 2
        Dim offsetKEYMECH As Integer = offsetCYLINDERS + _CYLINDERS.Length + 2
        Dim offsetGROUP As Integer = offsetKEYMECH + _KEYMECH.Length + 2
        Dim offsetKEYELEC As Integer = offsetGROUP + _GROUP.Length + 2
        Dim offsetXMECH As Integer = offsetKEYELEC + _KEYELEC.Length + 2
        Dim offsetXGROUP As Integer = offsetXMECH + _XMECH.Length + 2
        Dim offsetXELEC As Integer = offsetXGROUP + _XGROUP.Length + 2
        Dim offsetCOPIES As Integer = offsetXELEC + _XELEC.Length + 2
        Dim offsetCKEYS As Integer = offsetCOPIES + _COPIES.Length + 2
        Dim offsetCylGroups, offsetXCylGroups, offsetEXTRADATA As Integer

        ' In version 2, the cylinder-group sections sit between CKEYS and EXTRADATA, matching the
        ' write order. In version 1, EXTRADATA directly follows CKEYS.
        Select Case _version
            Case 1
                offsetEXTRADATA = offsetCKEYS + _CKEYS.Length + 2
            Case 2
                offsetCylGroups = offsetCKEYS + _CKEYS.Length + 2
                offsetXCylGroups = offsetCylGroups + _CYLGROUPS.Length + 2
                offsetEXTRADATA = offsetXCylGroups + _XCYLGROUPS.Length + 2

        End Select

        tocString &= GetFixedLenghtString("ADMIN", " "c, 15, FillOrientation.Left)
        ' Offsets and lengths are right-aligned and zero-filled to ten digits, so 677 becomes
        ' "0000000677".
        tocString &= GetFixedLenghtString(offsetADMIN.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_ADMIN.Length.ToString, "0"c, 10, FillOrientation.Right)
        ' The fourth column is the constant "000", zero-filled to "0000000000" on every row.
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("SYSNOTES", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetSYSNOTES.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_SYSNOTES.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("CYLINDERS", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetCYLINDERS.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_CYLINDERS.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("KEYMECH", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetKEYMECH.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_KEYMECH.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("GROUP", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetGROUP.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_GROUP.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("KEYELEC", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetKEYELEC.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_KEYELEC.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("XMECH", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetXMECH.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_XMECH.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("XGROUP", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetXGROUP.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_XGROUP.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("XELEC", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetXELEC.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_XELEC.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("COPIES", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetCOPIES.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_COPIES.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        tocString &= GetFixedLenghtString("CKEYS", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetCKEYS.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_CKEYS.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        If _version > 1 Then

            tocString &= GetFixedLenghtString("CYLGROUPS", " "c, 15, FillOrientation.Left)
            tocString &= GetFixedLenghtString(offsetCylGroups.ToString, "0"c, 10, FillOrientation.Right)
            tocString &= GetFixedLenghtString(_CYLGROUPS.Length.ToString, "0"c, 10, FillOrientation.Right)
            tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

            tocString &= GetFixedLenghtString("XCYLGROUPS", " "c, 15, FillOrientation.Left)
            tocString &= GetFixedLenghtString(offsetXCylGroups.ToString, "0"c, 10, FillOrientation.Right)
            tocString &= GetFixedLenghtString(_XCYLGROUPS.Length.ToString, "0"c, 10, FillOrientation.Right)
            tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf
        End If


        tocString &= GetFixedLenghtString("EXTRADATA", " "c, 15, FillOrientation.Left)
        tocString &= GetFixedLenghtString(offsetEXTRADATA.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString(_EXTRADATA.Length.ToString, "0"c, 10, FillOrientation.Right)
        tocString &= GetFixedLenghtString("000", "0"c, 10, FillOrientation.Right) & vbCrLf

        Return tocString

    End Function
    ''' <summary>
    ''' Each value sits on its own line, with no field names, so a field's meaning comes only from
    ''' its position in this sequence. Most lines are blank padding. Data comes from the plant
    ''' number, the Kommission, three dates, the technology letter, the counters and, in version 2,
    ''' the order type, the master-key flag and the head ID. Adding or removing a line shifts every
    ''' later field.
    ''' </summary>
    Private Function getAdmin_Section() As String
        Dim sSection As String = String.Empty

        If IsNothing(_dsOrder) Then
            Return sSection
        End If

        ' The section name is "ADMIN" followed by ten spaces. This is the same 15-character form
        ' that GetFixedLenghtString produces for the other section names.
        sSection &= "ADMIN          "
        sSection &= vbCrLf
        '' Kommission
        sSection &= GetFixedLenghtString(If(IsNothing(_anlagenKopfZeile), Nothing, _anlagenKopfZeile.AnlagenNr), " "c, 15, FillOrientation.Left)
        sSection &= vbCrLf
        '' Kundentyp
        sSection &= GetFixedLenghtString(Nothing, " "c, 10, FillOrientation.Right)
        sSection &= vbCrLf
        '' Kundenkey
        sSection &= GetFixedLenghtString(Nothing, " "c, 10, FillOrientation.Right)
        sSection &= vbCrLf
        '' Gruppe
        sSection &= GetFixedLenghtString(Nothing, " "c, 12, FillOrientation.Right)
        sSection &= vbCrLf
        '' Gebude
        sSection &= GetFixedLenghtString(Nothing, " "c, 50, FillOrientation.Right)
        sSection &= vbCrLf
        '' Wohnungsnummer
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Kunde
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' IntExtern
        sSection &= GetFixedLenghtString(Nothing, " "c, 10, FillOrientation.Left)
        sSection &= vbCrLf
        '' MStatus
        sSection &= GetFixedLenghtString(Nothing, " "c, 18, FillOrientation.Left)
        sSection &= vbCrLf
        '' Auftragsnummer
        sSection &= GetFixedLenghtString(_auftragsKopfZeile.Kommission, " "c, 40, FillOrientation.Left)
        sSection &= vbCrLf
        '' Auftragsname
        sSection &= GetFixedLenghtString(Nothing, " "c, 50, FillOrientation.Right)
        sSection &= vbCrLf
        '' Ansprechpartnerentscheider
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Right)
        sSection &= vbCrLf
        '' Ansprechpartnerexakutive
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Ansprechpartnertechnisch
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        ' sDatum is reused for all three dates. When BestellDatum is null, the order date still in
        ' sDatum is written again. A null WunschTermin likewise repeats whichever date was written
        ' just before it.
        Dim sDatum As String
        '' Datum Auftrag
        sDatum = GetUsAdate(_dsOrder.AuftragsKopf(0).AuftragsDatum)
        sSection &= GetFixedLenghtString(sDatum, " "c, 10, FillOrientation.Right)
        sSection &= vbCrLf
        '' Bestelldatum
        If Not _dsOrder.AuftragsKopf(0).IsBestellDatumNull Then
            sDatum = GetUsAdate(_dsOrder.AuftragsKopf(0).BestellDatum)
        End If
        sSection &= GetFixedLenghtString(sDatum, " "c, 10, FillOrientation.Right)
        sSection &= vbCrLf
        '' Wunschtermin
        If Not _dsOrder.AuftragsKopf(0).IsWunschTerminNull Then
            sDatum = GetUsAdate(_dsOrder.AuftragsKopf(0).WunschTermin)
        End If
        sSection &= GetFixedLenghtString(sDatum, " "c, 10, FillOrientation.Right)
        sSection &= vbCrLf
        '' RechnungTelefon
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Rechnungaccount
        sSection &= GetFixedLenghtString(Nothing, " "c, 20, FillOrientation.Left)
        sSection &= vbCrLf
        '' Rechnungextension
        sSection &= GetFixedLenghtString(Nothing, " "c, 5, FillOrientation.Left)
        sSection &= vbCrLf
        '' Zugangscode
        sSection &= GetFixedLenghtString(Nothing, " "c, 10, FillOrientation.Left)
        sSection &= vbCrLf
        '' Telefon
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Fax
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Adresse 1
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Adresse 2
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Adresse 3
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Adresse 4
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Adresse 5
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Adresse 6
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Zweigstelle
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Bediener
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt1
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt2
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt3
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt4
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt5
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt6
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt7
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt8
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt9
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Projekt10
        sSection &= GetFixedLenghtString(Nothing, " "c, 13, FillOrientation.Left)
        sSection &= vbCrLf
        '' Text1
        sSection &= GetFixedLenghtString(Nothing, " "c, 50, FillOrientation.Left)
        sSection &= vbCrLf
        '' Text2
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Text3
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Text4
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Expired
        sSection &= GetFixedLenghtString(Nothing, " "c, 12, FillOrientation.Left)
        sSection &= vbCrLf
        '' Befehl
        sSection &= GetFixedLenghtString(Nothing, " "c, 50, FillOrientation.Left)
        sSection &= vbCrLf
        '' vorgesehenvon
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' ExtraText1
        sSection &= GetFixedLenghtString(Nothing, " "c, 28, FillOrientation.Left)
        sSection &= vbCrLf
        '' Technik
        Select Case _technologie
            Case Common.AnlagenTyp.Elektronik
                sSection &= "E"
            Case Common.AnlagenTyp.Verriegelungsanlage
                sSection &= "V"
            Case Common.AnlagenTyp.PreVeriegelung
                sSection &= "P"
            Case Else
                sSection &= "C"
        End Select
        sSection &= vbCrLf
        '' Bestnummer
        sSection &= "F"
        sSection &= vbCrLf
        '' FutureExpansion1
        sSection &= "F"
        sSection &= vbCrLf
        '' FutureExpansion2
        sSection &= "3"
        ' The counter lines that follow appear twice, first increased by one and then as they are.
        ' With MechQty 3, the first block shows "000004" and the second "000003", each zero-filled
        ' to six digits.
        sSection &= vbCrLf

        '' Anzahl Mechanische Schlüssel
        sSection &= GetFixedLenghtString(CStr(MechQty + 1), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Anzahl Mechanische Zylinder
        sSection &= GetFixedLenghtString(CStr(CylQty + 1), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Anzahl Elektronischer Schlüssel
        sSection &= GetFixedLenghtString(CStr(ElecQty + 1), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Anzahl Gruppenschlüssel
        sSection &= GetFixedLenghtString(CStr(GroupQty + 1), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Anzahl Türen
        sSection &= GetFixedLenghtString(CStr(DoorQty + 1), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf

        '' Anzahl Mechanische Schlüssel
        sSection &= GetFixedLenghtString(CStr(MechQty), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Anzahl Mechanische Zylinder
        sSection &= GetFixedLenghtString(CStr(CylQty), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Anzahl Elektronischer Schlüssel
        sSection &= GetFixedLenghtString(CStr(ElecQty), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Anzahl Gruppenschlüssel
        sSection &= GetFixedLenghtString(CStr(GroupQty), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Anzahl Türen
        sSection &= GetFixedLenghtString(CStr(DoorQty), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Anzahl Nachmacheschlüsel
        sSection &= GetFixedLenghtString(CStr(CKeyQty), "0"c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Template
        sSection &= GetFixedLenghtString("F", " "c, 1, FillOrientation.Right)
        sSection &= vbCrLf
        '' Parent
        sSection &= GetFixedLenghtString(Nothing, " "c, 10, FillOrientation.Left)
        sSection &= vbCrLf
        '' Parent Parent
        sSection &= GetFixedLenghtString("000000", " "c, 6, FillOrientation.Right)
        sSection &= vbCrLf
        '' Child
        sSection &= GetFixedLenghtString(Nothing, " "c, 10, FillOrientation.Left)
        sSection &= vbCrLf
        '' Child Parent
        sSection &= GetFixedLenghtString("000000", " "c, 6, FillOrientation.Right)
        sSection &= vbCrLf

        ' Version 2 appends three more lines: the order type, the master-key-system flag, and the
        ' head row ID left-aligned in 36 characters.
        If _version > 1 Then

            '' Order Type
            If dsOrder.Kopf.AuftragsArt = Common.Enums.AuftragsArt.Erstbestellung Then
                ' Erstbestellung gives "1"; Wiederbestellung and Ergaenzung give "2". Any other
                ' order type writes nothing here, leaving just the line break, so the following
                ' lines keep their positions.
                sSection &= GetFixedLenghtString("1", "0"c, 1, FillOrientation.Right)
            ElseIf {Common.Enums.AuftragsArt.Wiederbestellung, Common.Enums.AuftragsArt.Ergaenzung}.Contains(dsOrder.Kopf.AuftragsArt) Then
                sSection &= GetFixedLenghtString("2", "0"c, 1, FillOrientation.Right)
            End If

            sSection &= vbCrLf
            '' Master Key System
            If dsOrder.HasCylinderGroups Then
                '' it has CylinderGroups - then cylinder haven't to be ordered again !
                sSection &= GetFixedLenghtString("T", " "c, 1, FillOrientation.Right)
            Else
                ' "F" is written when HasCylinderGroups is false and "T" otherwise.
                sSection &= GetFixedLenghtString("F", " "c, 1, FillOrientation.Right)
            End If
            sSection &= vbCrLf

            sSection &= GetFixedLenghtString(dsOrder.Kopf.ID.ToString, " "c, 36, FillOrientation.Left)
            sSection &= vbCrLf
        End If
        ' This extra CRLF leaves an empty line at the end of ADMIN. It is part of _ADMIN.Length
        ' and therefore of every later offset.
        sSection &= vbCrLf

        Return sSection
    End Function
    ''' <summary>
    ''' SYSNOTES contains only its padded name and an empty line.
    ''' </summary>
    Private Function getSysnotes_Section() As String
        Dim sSection As String = String.Empty

        If IsNothing(_dsOrder) Then
            Return sSection
        End If

        '' Header
        sSection &= GetFixedLenghtString("SYSNOTES", " "c, 15, FillOrientation.Left) & vbCrLf & vbCrLf

        Return sSection
    End Function

    ''' <summary>
    ''' Writes one fixed-width record per valid Zylinder position that ExportInCylinderSection
    ''' accepts for the current technology, in AuftragsPositionNr order. Each written position's
    ''' AuftragsPositionNr goes into dicMecCyl. That value is the cylinder number that XMECH, XGROUP
    ''' and XELEC records use. Positions skipped here get no number, so the link sections leave out
    ''' every pair involving them.
    ''' </summary>
    Private Function getCylinders_Section() As String
        Dim sSection As String = String.Empty

        If IsNothing(_dsOrder) Then
            Return sSection
        End If


        ' Sorting makes the cylinder lines follow the position numbers, whatever the row order in
        ' the table.
        For Each drPos In _dsOrder.Positionen.Where(Function(p) p.IsValid AndAlso p.PositionenArt = DataAccessLayer.PositionenArt.Zylinder).OrderBy(Function(pt) pt.AuftragsPositionNr)
            If drPos.ExportInCylinderSection(_technologie) Then

                '' PositionNo
                sSection &= GetFixedLenghtString(drPos.AuftragsPositionNr, "0"c, 6, FillOrientation.Right)
                '' PosCust
                sSection &= GetFixedLenghtString(drPos.AuftragsPositionNr, "0"c, 6, FillOrientation.Right)
                '' LamellenFolgeNr
                sSection &= GetFixedLenghtString(Nothing, " "c, 16, FillOrientation.Right)
                '' KeyNo
                sSection &= GetFixedLenghtString(Nothing, "0"c, 15, FillOrientation.Right)
                '' KeyType
                sSection &= GetFixedLenghtString(Nothing, " "c, 1, FillOrientation.Right)
                '' Anzahl
                sSection &= GetFixedLenghtString(drPos.AnzahlZ.ToString, "0"c, 6, FillOrientation.Right)
                '' Ubergeordneter Schlüssel
                sSection &= GetFixedLenghtString(Nothing, "0"c, 6, FillOrientation.Right)

                '' OF
                sSection &= GetFixedLenghtString(GetOF(drPos), " "c, 4, FillOrientation.Right)
                '' Common Key Group
                sSection &= GetFixedLenghtString(Nothing, "0"c, 3, FillOrientation.Right)

                '' SchließungsNr
                sSection &= GetFixedLenghtString(Nothing, " "c, 8, FillOrientation.Right)

                ' Reference column of 16 characters. In electronic plants it holds the e-lock's
                ' Sobez when present; otherwise the mechanical Schliessung's number; otherwise
                ' blanks.
                If _technologie = Common.AnlagenTyp.Elektronik AndAlso Not IsNothing(drPos.ESchliessungenRow) AndAlso Not drPos.ESchliessungenRow.IsSobezNull Then
                    sSection &= GetFixedLenghtString(drPos.ESchliessungenRow.Sobez.ToString, " "c, 16, FillOrientation.Left)
                ElseIf Not IsNothing(drPos.SchliessungenRow) AndAlso Not drPos.SchliessungenRow.IsSchliessungsNrNull Then
                    '' Reference KeySet
                    sSection &= GetFixedLenghtString(drPos.SchliessungenRow.SchliessungsNr, " "c, 16, FillOrientation.Left)
                Else
                    sSection &= GetFixedLenghtString("", " "c, 16, FillOrientation.Left)
                End If

                ' The next 12 characters hold ESPos for PreVeriegelung with an e-lock row, SobezZ
                ' for Elektronik with an e-lock row, and blanks in every other case.
                If _technologie = Common.AnlagenTyp.PreVeriegelung AndAlso Not IsNothing(drPos.ESchliessungenRow) AndAlso Not drPos.ESchliessungenRow.IsESPosNull Then
                    sSection &= GetFixedLenghtString(drPos.ESchliessungenRow.ESPos.ToString, " "c, 12, FillOrientation.Left)
                ElseIf _technologie = Common.AnlagenTyp.Elektronik And Not IsNothing(drPos.ESchliessungenRow) Then
                    sSection &= GetFixedLenghtString(drPos.SobezZ.ToString, " "c, 12, FillOrientation.Left)
                Else

                    '' MatrixRef
                    sSection &= GetFixedLenghtString(Nothing, " "c, 12, FillOrientation.Left)
                End If

                '' Camequiv1
                sSection &= GetFixedLenghtString(StringExtensionsclass.ReplaceTabsAndReturns(drPos.Bezeichnung1), " "c, 18, FillOrientation.Left)
                ' A single space separates the two description columns. The widths 18 + 1 + 17
                ' keep the record length fixed whatever the descriptions contain.
                sSection &= GetFixedLenghtString(" ", " "c, 1, FillOrientation.Left)
                '' Camequiv2
                sSection &= GetFixedLenghtString(StringExtensionsclass.ReplaceTabsAndReturns(drPos.Bezeichnung2), " "c, 17, FillOrientation.Left)
                '' Camequiv3
                sSection &= GetFixedLenghtString(Nothing, " "c, 12, FillOrientation.Right)
                '' MaxLA
                sSection &= GetFixedLenghtString(GetLA(drPos), " "c, 6, FillOrientation.Left)
                '' MaxLB
                sSection &= GetFixedLenghtString(GetLB(drPos), " "c, 6, FillOrientation.Left)
                '' MaxLC
                sSection &= GetFixedLenghtString(Nothing, " "c, 6, FillOrientation.Right)

                '' KeyGroupsacc
                sSection &= GetFixedLenghtString(Nothing, " "c, 3, FillOrientation.Left)
                '' Keyacc
                sSection &= GetFixedLenghtString(Nothing, " "c, 3, FillOrientation.Left)


                '' Datum
                sSection &= GetFixedLenghtString(GetUsAdate(Now.Date), " "c, 10, FillOrientation.Left)
                '' Changed
                sSection &= GetFixedLenghtString("F", " "c, 1, FillOrientation.Left)
                '' TimeInserted
                sSection &= GetFixedLenghtString(Nothing, "0"c, 10, FillOrientation.Left)
                '' TimeChanged
                sSection &= GetFixedLenghtString(Nothing, "0"c, 10, FillOrientation.Left)

                '' KeyBlank
                sSection &= GetFixedLenghtString(GetCylType(drPos), " "c, 2, FillOrientation.Left)

                '' seal
                sSection &= GetFixedLenghtString(" ", " "c, 30, FillOrientation.Left)

                '' future expansion
                sSection &= GetFixedLenghtString(Nothing, " "c, 760, FillOrientation.Left)

                '' OrderNo
                sSection &= GetFixedLenghtString(Nothing, "0"c, 6, FillOrientation.Left)
                '' KeyblankStock
                sSection &= GetFixedLenghtString(Nothing, " "c, 10, FillOrientation.Left)
                '' KeyblankOrderNo
                sSection &= GetFixedLenghtString(" ", " "c, 20, FillOrientation.Left)
                '' KeyboxNumbers
                sSection &= GetFixedLenghtString(Nothing, " "c, 7, FillOrientation.Left)
                '' Cleaned
                sSection &= GetFixedLenghtString(Nothing, "F"c, 1, FillOrientation.Left)
                '' CleanedDate
                sSection &= GetFixedLenghtString(Nothing, " "c, 8, FillOrientation.Left)
                '' Number
                sSection &= GetFixedLenghtString(Nothing, "0"c, 6, FillOrientation.Left)
                '' ItemNo
                sSection &= GetFixedLenghtString(Nothing, "0"c, 6, FillOrientation.Left)
                '' LastOrderdate
                sSection &= GetFixedLenghtString(Nothing, " "c, 10, FillOrientation.Left)

                '' Keynormal
                sSection &= GetFixedLenghtString(Nothing, " "c, 20, FillOrientation.Left)

                '' Orderdate
                sSection &= GetFixedLenghtString(Nothing, " "c, 10, FillOrientation.Left)


                '' Item
                sSection &= GetFixedLenghtString(GetArtikelString(drPos), " "c, 50, FillOrientation.Left)

                '' NoteNo
                sSection &= GetFixedLenghtString("0", "0"c, 6, FillOrientation.Left)

                '' Note
                sSection &= GetFixedLenghtString(Nothing, " "c, 100, FillOrientation.Left)

                '' PriceEgp
                sSection &= GetFixedLenghtString("000000.00", "0"c, 9, FillOrientation.Right)
                '' CostsEkp
                sSection &= GetFixedLenghtString("000000.00", "0"c, 9, FillOrientation.Right)

                '' Responsible
                sSection &= GetFixedLenghtString(Nothing, " "c, 56, FillOrientation.Left)
                '' Stocked
                sSection &= GetFixedLenghtString(Nothing, "F"c, 1, FillOrientation.Left)
                '' CutFormula
                sSection &= GetFixedLenghtString(Nothing, " "c, 50, FillOrientation.Left)

                ' Version 2 adds the position's cylinder group index, zero-filled to six digits,
                ' or "000000" when the position belongs to no group.
                If _version > 1 Then
                    If drPos.IsInCylinderGroup Then
                        sSection &= GetFixedLenghtString(drPos.CylinderGroup.Index, "0"c, 6, FillOrientation.Right)
                    Else
                        sSection &= GetFixedLenghtString(Nothing, "0"c, 6, FillOrientation.Right)
                    End If
                End If

                '' End of Row
                sSection &= vbCrLf


                '' saving PosNr of this Cylinder to mapping from Cylinder to Cylinder 
                If Not dicMecCyl.ContainsKey(drPos.ID) Then
                    ' The key is the position ID and the value its AuftragsPositionNr. The
                    ' ContainsKey test keeps the first number if the same ID is written twice.
                    dicMecCyl.Add(drPos.ID, drPos.AuftragsPositionNr)
                End If

                ' CylQty counts written records, which is the number that goes into the count line
                ' and into ADMIN.
                CylQty += 1
            End If

        Next

        ' The count is prepended after the loop because it is known only then. The final order is
        ' the name line, the 15-digit count line, then the records. For example, CylQty 12 gives
        ' "CYLINDERS" plus six spaces, then "000000000000012".
        sSection = GetFixedLenghtString(CylQty.ToString, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("CYLINDERS", " "c, 15, FillOrientation.Left) & vbCrLf & sSection
        Return sSection
    End Function

    ''' <summary>
    ''' Technology of the first AnlagenKopf row, set by the dsOrder setter. It selects record
    ''' variants in ADMIN, CYLINDERS, KEYMECH, KEYELEC and XMECH, and in the position overload of
    ''' GetCylType.
    ''' </summary>
    Private _technologie As Common.AnlagenTyp
    ''' <summary>
    ''' These maps and the counters are filled while the sections are built. WriteMLKfile clears
    ''' them before each export, so nothing carries over to later calls on the same instance.
    ''' </summary>
    Private dicMecKey As New Dictionary(Of Guid, Integer)
    ''' <summary>
    ''' Cylinder position ID → AuftragsPositionNr, for each record written in CYLINDERS.
    ''' </summary>
    Private dicMecCyl As New Dictionary(Of Guid, Integer)
    ''' <summary>
    ''' Group ID → group Index, for every valid non-cylinder group that GROUP visits, including
    ''' groups whose record the reorder filter left out. XGROUP and XCYLGROUPS resolve X groups
    ''' through this map.
    ''' </summary>
    Private dicKeyGroups As New Dictionary(Of Guid, Integer)
    ''' <summary>
    ''' Group ID → running number 1, 2, … among the groups of one mechanical key, ordered by
    ''' PositionNr. KEYMECH fills it; GROUP and KEYELEC read it.
    ''' </summary>
    Private dicGroupsNo As New Dictionary(Of Guid, Integer)
    ''' <summary>
    ''' E-key ID → the ElecCust number assigned in KEYELEC. XELEC and XCYLGROUPS read it.
    ''' </summary>
    Private dicElecKey As New Dictionary(Of Guid, Integer)
    ''' <summary>
    ''' XMECH pair text → sequence number. It is used to write each key/cylinder pair only once.
    ''' </summary>
    Private dicXMech As New Dictionary(Of String, String)

    ''' <summary>
    ''' Numbers mechanical keys 1, 2, 3, … in write order and stores each number in dicMecKey.
    ''' GROUP, KEYELEC, XMECH and XCYLGROUPS resolve their key numbers through that map. A key is
    ''' written only if it has an EGruppen row, a positive mechanical count, or the group-key flag.
    ''' The last two are computed only for Verriegelungsanlage, so in other technologies a key
    ''' without groups gets no record and no number.
    ''' </summary>
    Private Function getMecKey_Section() As String
        Dim sSection As String = String.Empty

        If IsNothing(_dsOrder) Then
            Return sSection
        End If

        '' array to order Key

        Dim arrList As New ArrayList
        ' Rows marked 'A' come first, sorted by SPos, followed by all others, including a NULL
        ' marker, sorted by SPos. For example, 'A' keys at SPos 5 and 9 and another key at SPos 1
        ' receive the numbers 1, 2 and 3 in the order 5, 9, 1.
        arrList.AddRange(_dsOrder.Schliessungen.Select("SposKennzeichen = 'A'", "SPos"))
        arrList.AddRange(_dsOrder.Schliessungen.Select("SposKennzeichen <> 'A' or SposKennzeichen is NULL", "SPos"))

        For Each drMecKey As SchliessungenRow In arrList

            '' Anzahl der Gruppen
            Dim numOfGroups As Integer = drMecKey.GetEGruppenRowsForColumns.Length


            '' Anzahl der E-Schlüssel
            Dim anzES As Integer = 0
            Dim anzMech As Integer = 0
            Dim hasGroupKey As Boolean = False

            For Each drEGroups As EGruppenRow In drMecKey.GetEGruppenRowsForColumns
                anzES += drEGroups.GetESchliessungenRows.Length
            Next

            ' Only in Verriegelungsanlage: anzMech sums AnzahlS over the key's positions that have
            ' no e-lock row and whose IstGS and AnzahlS are both above zero.
            If _technologie = Common.AnlagenTyp.Verriegelungsanlage Then
                '' Anzahl mechanischer Schlüssel
                For Each drPosition In drMecKey.GetPositionenRows
                    If IsNothing(drPosition.ESchliessungenRow) AndAlso drPosition.IstGS > 0 AndAlso drPosition.AnzahlS > 0 Then
                        anzMech += drPosition.AnzahlS
                    End If

                Next

                ' Gruppenschlüsssel
                If drMecKey.IsGruppenschluessel Then
                    hasGroupKey = True
                End If
            End If


            ' The dicMecKey test writes each key at most once per export, even when it appears in
            ' both selections.
            If Not dicMecKey.ContainsKey(drMecKey.ID) And (numOfGroups > 0 Or anzMech > 0 Or hasGroupKey) Then

                ' array to order Key
                Dim arrListE As New ArrayList
                ' The key's groups are numbered from 1 in PositionNr order. The numbering restarts
                ' for each key, so two keys can both own a group number 1. The selection is per
                ' SchliessungenID, so a group row is numbered only by the key it belongs to.
                arrListE.AddRange(_dsOrder.EGruppen.Select(String.Format("SchliessungenID ='{0}'", drMecKey.ID.ToString), "PositionNr"))
                Dim cntGrp As Integer = 1
                For Each drEGroup As EGruppenRow In arrListE
                    dicGroupsNo.Add(drEGroup.ID, cntGrp)
                    cntGrp += 1
                Next

                '' KeyNo
                sSection &= GetFixedLenghtString(CStr(MechQty + 1), "0"c, 6, FillOrientation.Right)
                '' KeyCust
                sSection &= GetFixedLenghtString(CStr(MechQty + 1), "0"c, 6, FillOrientation.Right)
                '' Changed
                sSection &= GetFixedLenghtString("0", "0"c, 15, FillOrientation.Right)
                '' KeyType
                sSection &= GetFixedLenghtString(" ", " "c, 1, FillOrientation.Left)
                '' KeyTyp - if elec "E"
                sSection &= GetFixedLenghtString(" ", " "c, 1, FillOrientation.Left)
                '' Keyno1
                If Not drMecKey.IsSchliessungsNrNull Then
                    sSection &= GetFixedLenghtString(drMecKey.SchliessungsNr, " "c, 22, FillOrientation.Left)
                Else
                    sSection &= GetFixedLenghtString(" ", " "c, 22, FillOrientation.Left)
                End If
                '' Keyno2
                sSection &= GetFixedLenghtString(" ", " "c, 22, FillOrientation.Left)

                '' Bezeichnung
                sSection &= GetFixedLenghtString(drMecKey.Bezeichnung, " "c, 20, FillOrientation.Left)
                '' AnzahlQ
                sSection &= GetFixedLenghtString(anzMech.ToString, "0"c, 6, FillOrientation.Right)
                '' AnzahlC
                sSection &= GetFixedLenghtString(numOfGroups.ToString, "0"c, 6, FillOrientation.Right)
                '' Anzahl
                sSection &= GetFixedLenghtString(anzES.ToString, "0"c, 6, FillOrientation.Right)
                '' AnzahlC
                sSection &= GetFixedLenghtString("0", "0"c, 6, FillOrientation.Right)

                '' ChainClosed
                sSection &= GetFixedLenghtString("F", " "c, 1, FillOrientation.Left)
                '' Group
                sSection &= GetFixedLenghtString("0", "0"c, 3, FillOrientation.Right)

                '' Key Ref
                '' KeyRef1
                sSection &= GetFixedLenghtString(" ", " "c, 8, FillOrientation.Left)
                '' Key Same
                sSection &= GetFixedLenghtString(CStr(numOfGroups + 1), "0"c, 6, FillOrientation.Right)
                '' EZIndex
                sSection &= GetFixedLenghtString(" ", " "c, 10, FillOrientation.Right)
                '' NoGroup
                sSection &= GetFixedLenghtString("0", "0"c, 6, FillOrientation.Right)

                '' Alternative Key @ubergeordneter Schlüssel
                sSection &= GetFixedLenghtString(" ", " "c, 20, FillOrientation.Left)
                '' Alternative Key Ref
                sSection &= GetFixedLenghtString(" ", " "c, 10, FillOrientation.Left)

                '' Item
                sSection &= GetFixedLenghtString(" ", " "c, 30, FillOrientation.Left)

                '' NoteNo
                sSection &= GetFixedLenghtString("0", "0"c, 6, FillOrientation.Right)
                '' Note
                sSection &= GetFixedLenghtString(" ", " "c, 100, FillOrientation.Left)

                '' PriceEgp
                sSection &= GetFixedLenghtString("000000.00", "0"c, 9, FillOrientation.Right)
                '' CostsEkp
                sSection &= GetFixedLenghtString("000000.00", "0"c, 9, FillOrientation.Right)

                '' Responsible
                sSection &= GetFixedLenghtString(" ", " "c, 56, FillOrientation.Left)

                '' LocCode
                sSection &= GetFixedLenghtString("0", "0"c, 6, FillOrientation.Left)

                '' Stocked
                sSection &= GetFixedLenghtString("F", " "c, 1, FillOrientation.Left)
                '' CutFormula
                sSection &= GetFixedLenghtString(" ", " "c, 400, FillOrientation.Left)
                sSection &= GetFixedLenghtString(" ", " "c, 50, FillOrientation.Left)
                sSection &= vbCrLf

                ' The counter rises after the record, so the record printed MechQty + 1, and
                ' dicMecKey stores that same number.
                MechQty += 1


                dicMecKey.Add(drMecKey.ID, MechQty)

            End If

        Next

        ' The name and count lines are prepended as in CYLINDERS, because MechQty is final only
        ' after the loop.
        sSection = GetFixedLenghtString(MechQty.ToString, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("KEYMECH", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection
    End Function

    ''' <summary>
    ''' Writes a record per valid non-cylinder group. For Ergaenzung and Wiederbestellung orders, a
    ''' group with a non-empty FactoryIndex is left out; for other orders every such group is
    ''' written. The group and key numbers come from dicGroupsNo and dicMecKey, both filled in
    ''' KEYMECH. If the group's key received no KEYMECH record, the dictionary lookup throws
    ''' KeyNotFoundException and the export stops.
    ''' </summary>
    Private Function getGroup_Section() As String
        Dim sSection As String = String.Empty

        If IsNothing(_dsOrder) Then
            Return sSection
        End If

        For Each drGroup In _dsOrder.EGruppen.Where(Function(eg) eg.IsValid AndAlso Not eg.IsCylinderGroup)
            ' The key count is the number of e-keys plus one, so a group with 4 e-keys writes
            ' "000005" in NumOfKeys.
            Dim anzEinz As Integer = drGroup.GetESchliessungenRows.Length + 1

            '' im KeyGroups-Array hinzufügen, um die Gruppennummer der E-Schlüssel-Bezogenen Zeilen zu haben.
            If Not dicKeyGroups.ContainsKey(drGroup.ID) Then
                ' The map is filled before the reorder filter. XGROUP and XCYLGROUPS can therefore
                ' resolve every valid non-cylinder group, even one whose record was not written.
                dicKeyGroups.Add(drGroup.ID, drGroup.Index)
            End If

            If Not {Common.Enums.AuftragsArt.Ergaenzung, Common.Enums.AuftragsArt.Wiederbestellung}.Contains(_auftragsArt) OrElse String.IsNullOrEmpty(drGroup.FactoryIndex) Then
                '' GroupNo
                sSection &= GetFixedLenghtString(dicGroupsNo(drGroup.ID), "0"c, 6, FillOrientation.Right)
                '' GroupCust
                sSection &= GetFixedLenghtString(drGroup.Index.ToString, "0"c, 6, FillOrientation.Right)
                '' Changed
                sSection &= GetFixedLenghtString("0", "0"c, 15, FillOrientation.Right)
                '' GroupChanged
                sSection &= GetFixedLenghtString(" ", " "c, 1, FillOrientation.Right)

                '' Keynormal
                Dim currentMecKeyNo As Integer = dicMecKey(drGroup.SchliessungenRow.ID)
                sSection &= GetFixedLenghtString(currentMecKeyNo.ToString, "0"c, 6, FillOrientation.Right)

                '' Anzahlesg
                Dim anzES As Integer = drGroup.GetESchliessungenRows.Length
                sSection &= GetFixedLenghtString(anzES.ToString, "0"c, 6, FillOrientation.Right)
                '' Bezeichnung
                sSection &= GetFixedLenghtString(drGroup.Bezeichnung, " "c, 20, FillOrientation.Left)
                '' ItChanged
                sSection &= GetFixedLenghtString("F", " "c, 1, FillOrientation.Right)
                '' GroupNoCust
                sSection &= GetFixedLenghtString("", "0"c, 6, FillOrientation.Right)
                '' NoGroup
                sSection &= GetFixedLenghtString("", "0"c, 6, FillOrientation.Right)
                '' GroupNo2
                sSection &= GetFixedLenghtString(dicGroupsNo(drGroup.ID), "0"c, 6, FillOrientation.Right)
                '' NumOfKeys
                sSection &= GetFixedLenghtString(anzEinz, "0"c, 6, FillOrientation.Right)
                '' It2changed
                sSection &= GetFixedLenghtString("N", " "c, 1, FillOrientation.Right)

                sSection &= vbCrLf


                GroupQty = GroupQty + 1
            End If

        Next
        sSection = GetFixedLenghtString(GroupQty.ToString, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("GROUP", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection
    End Function

    ''' <summary>
    ''' Writes one record per valid e-key of each valid non-cylinder group, group by group. For
    ''' reorders, only e-keys with at least one position are written. Each written e-key's ElecCust
    ''' number is stored in dicElecKey for XELEC and XCYLGROUPS, and dicMecKey supplies the number
    ''' of its mechanical key.
    ''' </summary>
    Private Function getElecKey_Section() As String
        Dim sSection As String = String.Empty

        If IsNothing(_dsOrder) Then
            Return sSection
        End If

        ' ElecCust numbering starts after the count of valid type-2 e-keys that have no positions.
        ' With two such e-keys, BasisPos starts at 2 and the first written e-key gets "000003".
        Dim BasisPos As Integer = _dsOrder.ESchliessungen.Where(Function(es) es.IsValid AndAlso es.ESchliessungsArt = 2 AndAlso es.GetPositionenRows.Count = 0).Count
        For Each drGroup In _dsOrder.EGruppen.Where(Function(eg) eg.IsValid And Not eg.IsCylinderGroup)
            For Each drEKey In drGroup.GetESchliessungenRows.Where(Function(es) es.IsValid)
                If Not {Common.Enums.AuftragsArt.Ergaenzung, Common.Enums.AuftragsArt.Wiederbestellung}.Contains(_auftragsArt) OrElse drEKey.GetPositionenRows.Count <> 0 Then

                    BasisPos += 1

                    '' ElecNo
                    sSection &= GetFixedLenghtString(drEKey.ESPos.ToString, "0"c, 6, FillOrientation.Right)

                    '' ElecCust
                    sSection &= GetFixedLenghtString(CStr(BasisPos), "0"c, 6, FillOrientation.Right)

                    '' Changed
                    sSection &= GetFixedLenghtString("0", "0"c, 15, FillOrientation.Right)

                    '' ElecChanged
                    sSection &= GetFixedLenghtString(" ", " "c, 1, FillOrientation.Right)


                    '' Keyno
                    sSection &= GetFixedLenghtString(dicMecKey(drEKey.SchliessungenRow.ID).ToString, "0"c, 6, FillOrientation.Right)

                    '' Group0
                    sSection &= GetFixedLenghtString(drEKey.EGruppenRow.Index.ToString, "0"c, 6, FillOrientation.Right)

                    '' Keycode
                    Dim keyCode As String
                    ' An empty or null Sobez produces "<group index>.<ESPos>". For example, group
                    ' index 4 and ESPos 7 give "4.7", left-aligned in 22 characters.
                    If drEKey.IsSobezNull OrElse drEKey.Sobez = "" Then
                        keyCode = String.Format("{0}.{1}", drEKey.EGruppenRow.Index.ToString, drEKey.ESPos)
                    Else
                        keyCode = drEKey.Sobez
                    End If
                    sSection &= GetFixedLenghtString(keyCode, " "c, 22, FillOrientation.Left)
                    '' Keyno2
                    If _technologie = Common.AnlagenTyp.Elektronik Then
                        sSection &= GetFixedLenghtString("", " "c, 22, FillOrientation.Left)
                    Else
                        If _technologie = Common.AnlagenTyp.Verriegelungsanlage Then
                            sSection &= GetFixedLenghtString("", " "c, 22, FillOrientation.Left)
                        Else
                            ' For technologies other than Elektronik and Verriegelungsanlage, the
                            ' second key number always uses the "<index>.<ESPos>" form, even when
                            ' Sobez filled the first.
                            Dim keyNo2 As String = String.Format("{0}.{1}", drEKey.EGruppenRow.Index.ToString, drEKey.ESPos)
                            sSection &= GetFixedLenghtString(keyNo2, " "c, 22, FillOrientation.Left)
                        End If
                    End If

                    '' Bezeichnung
                    Dim bez As String = String.Empty
                    ' A null Bezeichnung becomes 20 blanks instead of failing on the typed
                    ' accessor.
                    If Not drEKey.IsBezeichnungNull Then bez = drEKey.Bezeichnung
                    sSection &= GetFixedLenghtString(bez, " "c, 20, FillOrientation.Left)
                    '' ChainClosed
                    sSection &= GetFixedLenghtString("", "F"c, 1, FillOrientation.Right)
                    '' keynumcode
                    sSection &= GetFixedLenghtString(drEKey.ESPos.ToString, "0"c, 6, FillOrientation.Right)
                    '' GroupNum
                    sSection &= GetFixedLenghtString(dicGroupsNo(drEKey.EGruppenRow.ID), "0"c, 6, FillOrientation.Right)
                    '' KeyRef1
                    sSection &= GetFixedLenghtString("", " "c, 10, FillOrientation.Left)
                    '' NoGroup
                    sSection &= GetFixedLenghtString("0", "0"c, 6, FillOrientation.Right)
                    '' Alternative Key @ubergeordneter Schlüssel
                    sSection &= GetFixedLenghtString("", " "c, 20, FillOrientation.Left)
                    '' Alternative Key Ref
                    sSection &= GetFixedLenghtString("", " "c, 10, FillOrientation.Left)

                    '' Camequiv1
                    sSection &= GetFixedLenghtString(GetArtikelString(drEKey.GetPositionenRows.FirstOrDefault()), " "c, 30, FillOrientation.Left)
                    '' MaxLA
                    sSection &= GetFixedLenghtString("", "0"c, 6, FillOrientation.Left)
                    '' KeycodeCust
                    sSection &= GetFixedLenghtString("", " "c, 100, FillOrientation.Left)
                    '' Responsible
                    sSection &= GetFixedLenghtString("000000.00", "0"c, 9, FillOrientation.Right)
                    '' MinLA
                    sSection &= GetFixedLenghtString("000000.00", "0"c, 9, FillOrientation.Right)

                    '' LocCode
                    sSection &= GetFixedLenghtString("", " "c, 56, FillOrientation.Left)
                    '' Stocked
                    sSection &= GetFixedLenghtString("", "0"c, 6, FillOrientation.Left)
                    '' Changed
                    sSection &= GetFixedLenghtString("F", " "c, 1, FillOrientation.Left)
                    '' Cut
                    sSection &= GetFixedLenghtString(" ", " "c, 60, FillOrientation.Left)
                    '' CutCorr
                    sSection &= GetFixedLenghtString(" ", " "c, 60, FillOrientation.Left)
                    '' KeyblankAdditional
                    sSection &= GetFixedLenghtString("N", " "c, 1, FillOrientation.Left)
                    '' Cylindergroup
                    sSection &= GetFixedLenghtString("F", " "c, 1, FillOrientation.Left)
                    '' LastOrderdate
                    sSection &= GetFixedLenghtString(" ", " "c, 50, FillOrientation.Left)

                    ' Mapping
                    If Not dicElecKey.ContainsKey(drEKey.ID) Then dicElecKey.Add(drEKey.ID, BasisPos)

                    '' End of Row
                    sSection &= vbCrLf

                    ' ElecQty counts written records. The dicElecKey entry above keeps the first
                    ' BasisPos if the same e-key ID came up again.
                    ElecQty = ElecQty + 1

                End If
            Next
        Next
        ' The name and count lines are prepended once ElecQty is final.
        sSection = GetFixedLenghtString(ElecQty.ToString, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("KEYELEC", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection
    End Function

    ''' <summary>
    ''' Writes link records "KKKKKK(CCCCCC)" that pair a KEYMECH number with a CYLINDERS number.
    ''' dicXMech makes sure each pair appears only once. Pairs come from valid Funktionen, linking
    ''' the X key to the cylinders of the Y key. Outside Verriegelungsanlage, pairs also come
    ''' directly from cylinders. For example, key 2 and cylinder 15 give "000002(000015)".
    ''' </summary>
    Private Function getXMech_Section() As String
        Dim sSection As String = String.Empty
        Dim cntXMECH As Integer

        If IsNothing(_dsOrder) Then
            Return sSection
        End If
        cntXMECH = 0
        For Each drFkt In _dsOrder.Funktionen.Where(Function(f) f.IsValid)
            For Each drZyl In drFkt.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId.GetPositionenRows.Where(Function(p) p.IsValid)
                ' A pair is written only if both the key and the cylinder received numbers in
                ' their own sections.
                If dicMecKey.ContainsKey(drFkt.XSchlID) And dicMecCyl.ContainsKey(drZyl.ID) Then
                    Dim MecKeyNo As String = GetFixedLenghtString(dicMecKey(drFkt.XSchlID).ToString, "0"c, 6, FillOrientation.Right)
                    Dim MecCylNo As String = GetFixedLenghtString(dicMecCyl(drZyl.ID).ToString, "0"c, 6, FillOrientation.Right)

                    Dim idCombination As String = String.Format("{0}({1})", MecKeyNo, MecCylNo)
                    If Not dicXMech.ContainsKey(idCombination) Then
                        dicXMech.Add(idCombination, cntXMECH.ToString)
                        '' XMech Record muss angelegt werden
                        sSection &= idCombination & vbCrLf
                        cntXMECH += 1
                    End If

                End If
            Next
        Next

        If _technologie <> Common.AnlagenTyp.Verriegelungsanlage Then
            If _technologie = Common.AnlagenTyp.Elektronik Then
                ' In Elektronik, every exported cylinder with an e-lock ID is paired with key
                ' number 000001, the number KEYMECH gives to the first key it writes.
                Dim MecKeyNo As String = GetFixedLenghtString("1", "0"c, 6, FillOrientation.Right)
                For Each drZyl In dsOrder.Positionen.Where(Function(p) p.IsValid)
                    If dicMecCyl.ContainsKey(drZyl.ID) AndAlso Not drZyl.IsESchliessungenIDNull Then
                        Dim MecCylNo As String = GetFixedLenghtString(dicMecCyl(drZyl.ID).ToString, "0"c, 6, FillOrientation.Right)
                        Dim idCombination As String = String.Format("{0}({1})", MecKeyNo, MecCylNo)
                        If Not dicXMech.ContainsKey(idCombination) Then
                            dicXMech.Add(idCombination, cntXMECH.ToString)
                            '' XMech Record muss angelegt werden
                            sSection &= idCombination & vbCrLf
                            cntXMECH += 1
                        End If


                    End If
                Next

            Else

                ' For technologies other than Elektronik and Verriegelungsanlage, each exported
                ' cylinder is paired with the number of its own mechanical key.
                For Each drZyl In dsOrder.Positionen.Where(Function(p) p.IsValid)
                    ' Only positions in dicMecCyl whose own key appears in dicMecKey produce a
                    ' record here.
                    If dicMecCyl.ContainsKey(drZyl.ID) AndAlso Not IsNothing(drZyl.SchliessungenRow) AndAlso dicMecKey.ContainsKey(drZyl.SchliessungenRow.ID) Then
                        Dim MecKeyNo As String = GetFixedLenghtString(dicMecKey(drZyl.SchliessungenRow.ID).ToString, "0"c, 6, FillOrientation.Right)
                        Dim MecCylNo As String = GetFixedLenghtString(dicMecCyl(drZyl.ID).ToString, "0"c, 6, FillOrientation.Right)

                        Dim idCombination As String = String.Format("{0}({1})", MecKeyNo, MecCylNo)
                        If Not dicXMech.ContainsKey(idCombination) Then
                            dicXMech.Add(idCombination, cntXMECH.ToString)
                            '' XMech Record muss angelegt werden
                            sSection &= idCombination & vbCrLf
                            cntXMECH += 1
                        End If

                    End If
                Next
            End If
        End If
        ' The count line gives the number of distinct pairs written, so it matches the records
        ' above.
        sSection = GetFixedLenghtString(cntXMECH.ToString, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("XMECH", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection
    End Function

    ''' <summary>
    ''' Writes one record per combination of a valid non-cylinder group's EFunktion and an exported
    ''' cylinder of that function's Y e-key; cylinder-group pseudo positions are skipped. The format
    ''' is "GGGGGG(CCCCCCSSS)": G is the X group's Index from dicKeyGroups, C is the cylinder
    ''' number, and S comes from getFktStatus. Unlike XMECH, repeated combinations are not
    ''' collapsed. An X group that is not a valid non-cylinder group makes the lookup throw.
    ''' </summary>
    Private Function getXGroup_Section() As String
        Dim sSection As String = String.Empty
        Dim cntXGROUP As Integer

        If IsNothing(_dsOrder) Then
            Return sSection
        End If
        cntXGROUP = 0
        For Each drGrp In _dsOrder.EGruppen.Where(Function(eg) eg.IsValid AndAlso Not eg.IsCylinderGroup)
            For Each drEF In drGrp.GetEFunktionenRows
                For Each drZyl In drEF.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.GetPositionenRows.Where(Function(p) p.IsValid AndAlso Not p.IsCylinderGroupPseudoposition)
                    If dicMecCyl.ContainsKey(drZyl.ID) Then


                        '' exact mit drEF.XESchliessungen.ID suchen
                        '' im array nach der schlüsselnummer nachgucken - das muss eigentlich reichen
                        Dim ElecKeyGrpNo As String = GetFixedLenghtString(dicKeyGroups(drEF.XEGruppenID).ToString, "0"c, 6, FillOrientation.Right)


                        Dim ElCylNo As String = GetFixedLenghtString(dicMecCyl(drZyl.ID).ToString, "0"c, 6, FillOrientation.Right)
                        Dim fktStatus As String = getFktStatus(drEF)
                        ' code Umrechnung vom DTS Status in den zu übertragenden Status
                        Dim idCombination As String = String.Format("{0}({1}{2})", ElecKeyGrpNo, ElCylNo, fktStatus)
                        ' Example: X group index 3, cylinder 15 and status 008 give
                        ' "000003(000015008)".
                        sSection &= idCombination & vbCrLf
                        cntXGROUP += 1

                    End If
                Next
            Next

        Next
        sSection = GetFixedLenghtString(cntXGROUP.ToString, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("XGROUP", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection
    End Function

    ''' <summary>
    ''' Follows each e-key of every valid non-cylinder group through the functions where it is the X
    ''' e-key, to the exported cylinders of the function's Y e-key. Pseudo positions and programming
    ''' keys are skipped. Each match writes "EEEEEE(CCCCCCSSS)" with the e-key's KEYELEC number. If
    ''' the e-key has no such number, version 2 reorders write the record with the e-key's Index;
    ''' otherwise the match produces no record.
    ''' </summary>
    Private Function getXElec_Section() As String
        Dim sSection As String = String.Empty
        Dim cntXELEC As Integer

        If IsNothing(_dsOrder) Then
            Return sSection
        End If
        cntXELEC = 0
        For Each drGrp In _dsOrder.EGruppen.Where(Function(eg) eg.IsValid AndAlso Not eg.IsCylinderGroup)
            '' Cylinder bekommen elecnummern
            For Each drEschl In drGrp.GetESchliessungenRows
                For Each drEF In drEschl.GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID
                    For Each drZyl In drEF.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.GetPositionenRows.Where(Function(p) p.IsValid AndAlso Not p.IsCylinderGroupPseudoposition AndAlso Not p.IsProgrammierSchluessel AndAlso dicMecCyl.ContainsKey(p.ID))
                        If dicElecKey.ContainsKey(drEF.XESchlissungenID) Then
                            Dim ElecKeyNo As String = GetFixedLenghtString(dicElecKey(drEF.XESchlissungenID).ToString, "0"c, 6, FillOrientation.Right)
                            Dim ElCylNo As String = GetFixedLenghtString(dicMecCyl(drZyl.ID).ToString, "0"c, 6, FillOrientation.Right)
                            Dim fktStatus As String = getFktStatus(drEF)
                            ' code Umrechnung vom DTS Status in den zu übertragenden Status

                            Dim idCombination As String = String.Format("{0}({1}{2})", ElecKeyNo, ElCylNo, fktStatus)

                            sSection &= idCombination & vbCrLf
                            cntXELEC += 1

                        ElseIf _version > 1 AndAlso {Common.Enums.AuftragsArt.Ergaenzung, Common.Enums.AuftragsArt.Wiederbestellung}.Contains(_auftragsArt) Then
                            '' in DTS hat der Anwender den Fehler gemacht und mit Zwang gearbeitet, obwohl keine Mechanik enthalten war.
                            '' In diesen Fällen muss die XElec Verknüpfung nicht beachtet werden.
                            '' Der Schlüssel wurde (im Gegensatz zur 1.0 Version des Exports nicht übertragen.

                            Dim ElecKeyNo As String = GetFixedLenghtString(drEF.ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.Index.ToString, "0"c, 6, FillOrientation.Right)
                            Dim ElCylNo As String = GetFixedLenghtString(dicMecCyl(drZyl.ID).ToString, "0"c, 6, FillOrientation.Right)
                            Dim fktStatus As String = getFktStatus(drEF)
                            ' code Umrechnung vom DTS Status in den zu übertragenden Status

                            Dim idCombination As String = String.Format("{0}({1}{2})", ElecKeyNo, ElCylNo, fktStatus)
                            sSection &= idCombination & vbCrLf
                            cntXELEC += 1

                        End If
                    Next

                Next
            Next

        Next
        sSection = GetFixedLenghtString(cntXELEC.ToString, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("XELEC", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection
    End Function

    ''' <summary>
    ''' COPIES consists only of its name and a zero count line; it contains no records.
    ''' </summary>
    Private Function getCopies_Section() As String
        Dim sSection As String = String.Empty

        If IsNothing(_dsOrder) Then
            Return sSection
        End If
        '' CopyIndex
        '' aktuell nicht bedient
        sSection = GetFixedLenghtString("0", "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("COPIES", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection
    End Function

    Private Function getCKeys_Section() As String
        Dim sSection As String = String.Empty


        If IsNothing(_dsOrder) Then
            Return sSection
        End If

        ' The two constant records are written for an Erstbestellung order, or for any order whose
        ' plant PlusCliqInfo is not IstSchon. Otherwise the section has only its name and a zero
        ' count.
        If dsOrder.Kopf.AuftragsArt = Common.Enums.AuftragsArt.Erstbestellung OrElse Not (dsOrder.Anlage.PlusCliqInfo = DataAccessLayer.TableValues.PlusCliqInfo.IstSchon) Then


            '' nur im Falle von Block
            '' CKeyNo
            '' CKeyCust
            '' CStor
            '' NoOrg
            '' Org
            '' Blank
            '' BlankTyp
            '' Bezeichnung
            '' LSpace
            '' StorNger
            '' Double
            '' Store
            '' BitNo
            '' Blanken
            '' Change
            '' Aendert
            '' Terminal
            '' Bohrung
            '' Nut
            '' NoNut
            '' LS0_3
            '' LS0_4
            '' LS1_3
            '' LS1_4
            '' LS2_3
            '' LS2_4
            '' LS3_3
            '' LS3_4
            '' LS4_3
            '' LS4_4
            '' LS5_3
            '' LS5_4
            '' LS6_3
            '' LS6_4
            '' LS7_3
            '' LS7_4
            '' LS8_3
            '' LS8_4
            '' LS9_3
            '' LS9_4
            '' LS10_3
            '' LS10_4
            '' LS11_3
            '' LS11_4
            '' Seg1
            '' Seg2
            '' Seg3
            '' Seg4
            '' Seg5
            '' L_20
            '' L_21
            '' L_22
            '' L_23
            sSection &= "000001M000000000000000PR01                                                            F          000000                                                            000000                                                                                                    000000.00000000.00                                                        000000F                                                                                                                                                                          "
            sSection &= vbCrLf

            sSection &= "000002R000000000000000PR02                                                            F          000000                                                            000000                                                                                                    000000.00000000.00                                                        000000F                                                                                                                                                                          "
            sSection &= vbCrLf
            ' The count is assigned rather than added, so it equals the two records just written.
            CKeyQty = 2

        End If

        ' The integer count is converted to text here, so 2 becomes "000000000000002".
        sSection = GetFixedLenghtString(CKeyQty, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("CKEYS", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection
    End Function

    ''' <summary>
    ''' EXTRADATA consists only of its name and a zero count line, like COPIES.
    ''' </summary>
    Private Function getExtraData_Section() As String
        Dim sSection As String = String.Empty

        If IsNothing(_dsOrder) Then
            Return sSection
        End If
        '' ExtradataIndex
        '' aktuell nicht bedient
        sSection = GetFixedLenghtString("0", "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("EXTRADATA", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection
    End Function

    ''' <summary>
    ''' Writes one record per valid cylinder group: the Index twice, the number of its positions,
    ''' the constant "000002", the name in 100 characters, and two blank fields. The section is
    ''' built for every version but is written and listed in the table only when the version is
    ''' above 1.
    ''' </summary>
    Private Function getCylGroup_Section() As String
        Dim sSection As String = String.Empty

        If IsNothing(_dsOrder) Then
            Return sSection
        End If

        For Each drGrp In _dsOrder.EGruppen.Where(Function(eg) eg.IsValid AndAlso eg.IsCylinderGroup)
            sSection &= GetFixedLenghtString(drGrp.Index.ToString, "0"c, 6, FillOrientation.Right)
            sSection &= GetFixedLenghtString(drGrp.Index.ToString, "0"c, 6, FillOrientation.Right)
            sSection &= GetFixedLenghtString(drGrp.GetPositionRows.Count.ToString, "0"c, 6, FillOrientation.Right)
            sSection &= GetFixedLenghtString("2", "0"c, 6, FillOrientation.Right)
            sSection &= GetFixedLenghtString(drGrp.Bezeichnung, " "c, 100, FillOrientation.Left)
            sSection &= GetFixedLenghtString(" ", " "c, 25, FillOrientation.Left)
            sSection &= GetFixedLenghtString(" ", " "c, 50, FillOrientation.Left)
            sSection &= vbCrLf
            CylGroupQty += 1
        Next

        sSection = GetFixedLenghtString(CylGroupQty.ToString, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("CYLGROUPS", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection

    End Function

    ''' <summary>
    ''' Writes three kinds of records per valid cylinder group, told apart by the six digits after
    ''' the group number. 000003 links a mechanical key from dicMecKey with status 002. 000002 links
    ''' a key group from dicKeyGroups with status 004. 000001 links an e-key from dicElecKey with
    ''' status 004.
    ''' </summary>
    Private Function getXCylGroup_Section() As String
        Dim sSection As String = String.Empty
        Dim cntXCYLGROUP As Integer

        If IsNothing(_dsOrder) Then
            Return sSection
        End If

        cntXCYLGROUP = 0

        For Each drGrp In _dsOrder.EGruppen.Where(Function(eg) eg.IsValid AndAlso eg.IsCylinderGroup)


            ' XCylGroups - Cyl == Mech Key

            For Each drF In _dsOrder.Funktionen.Where(Function(f) f.IsValid And f.YSchlID = drGrp.SchliessungenRow.ID)
                '' wenn ein Mechanischer genommen wird, muss der referenzieren.
                '' wenn ein E-Schlüssel auf einer Plus- oder ZK-Box genommen wird, dann wird der Zylinder genommen
                If dicMecKey.ContainsKey(drF.XSchlID) AndAlso Not {"Z", "I"}.Contains(drF.SchliessungsArtID) Then

                    '' Schlüssel-Nummer, bezogen auf die Posnummer
                    Dim keyNum As String = GetFixedLenghtString(dicMecKey(drF.XSchlID).ToString, "0"c, 6, FillOrientation.Right)
                    '' Gruppe-Nummer, bezogen auf die Posnummer
                    Dim groupNum As String = GetFixedLenghtString(drGrp.Index.ToString, "0"c, 6, FillOrientation.Right)
                    '' <Gruppe-Nummer><Cyl-Merkmal(3)><Schl-Nummer><Schl-Status>
                    Dim status As String = "002"
                    ' Example: group index 5 and mechanical key 2 give "000005000003(000002002)".
                    ' Functions whose SchliessungsArtID is "Z" or "I" are skipped.
                    sSection &= String.Format("{0}000003({1}{2})", groupNum, keyNum, status) & vbCrLf

                    cntXCYLGROUP += 1
                End If
            Next

            '' XCyl at ElecGroups E Groups mappen

            For Each drGrpF In _dsOrder.EFunktionen.Where(Function(e) e.IsValid AndAlso e.YESchliessungenID = drGrp.PseudoPostionForCylinderGroup.ESchliessungenID AndAlso Not e.IsXEGruppenIDNull)
                ' The dicKeyGroups lookup throws when the X group is not a valid non-cylinder
                ' group. This loop has no ContainsKey filter, unlike the e-key loop below.
                Dim keyNum As String = GetFixedLenghtString(dicKeyGroups(drGrpF.XEGruppenID).ToString, "0"c, 6, FillOrientation.Right)
                Dim groupNum As String = GetFixedLenghtString(drGrp.Index.ToString, "0"c, 6, FillOrientation.Right)
                Dim status As String = "004"
                sSection &= String.Format("{0}000002({1}{2})", groupNum, keyNum, status) & vbCrLf

                cntXCYLGROUP += 1

            Next


            For Each drElecF In _dsOrder.EFunktionen.Where(Function(e) e.IsValid AndAlso e.YESchliessungenID = drGrp.PseudoPostionForCylinderGroup.ESchliessungenID AndAlso Not e.IsXESchlissungenIDNull AndAlso dicElecKey.ContainsKey(e.XESchlissungenID))
                ' Tag 000001 refers to an e-key through dicElecKey. E-keys that were not written in
                ' KEYELEC are skipped.
                Dim keyNum As String = GetFixedLenghtString(dicElecKey(drElecF.XESchlissungenID).ToString, "0"c, 6, FillOrientation.Right)
                Dim groupNum As String = GetFixedLenghtString(drGrp.Index.ToString, "0"c, 6, FillOrientation.Right)
                Dim status As String = "004"
                sSection &= String.Format("{0}000001({1}{2})", groupNum, keyNum, status) & vbCrLf

                cntXCYLGROUP += 1

            Next


        Next
        sSection = GetFixedLenghtString(cntXCYLGROUP.ToString, "0"c, 15, FillOrientation.Right) & vbCrLf & sSection
        sSection = GetFixedLenghtString("XCYLGROUPS", " "c, 15, FillOrientation.Left) & vbCrLf & sSection

        Return sSection

    End Function

    ''' <summary>
    ''' Per-export counters. WriteMLKfile zeroes them, the section builders raise them, and ADMIN
    ''' and the count lines print them.
    ''' </summary>
    Private MechQty, CylQty, ElecQty, GroupQty, DoorQty, CKeyQty, CylGroupQty As Integer

    ''' <summary>
    ''' Returns exactly laenge characters; a laenge of zero or less returns an empty string. The
    ''' value first goes through ReplaceTabsAndReturns. Nothing counts as empty, so the result is
    ''' all fill characters: Nothing with fill '0' and width 6 gives "000000", and with fill 'F' and
    ''' width 1 gives "F".
    ''' </summary>
    Private Shared Function GetFixedLenghtString(ByVal theString As String, ByVal blankChar As Char, ByVal laenge As Integer, orientation As FillOrientation) As String
        Dim ret As String = String.Empty
        If IsNothing(laenge) Then
            Return ret
        End If
        If laenge <= 0 Then
            Return ret
        End If

        If Not IsNothing(theString) Then
            ret = theString.ReplaceTabsAndReturns
        End If

        ' Longer values keep their leftmost characters, so "ABCDEFG" at width 5 becomes "ABCDE".
        If ret.Length > laenge Then
            Return ret.Substring(0, laenge)
        ElseIf ret.Length = laenge Then
            Return ret
        Else
            ' Right puts the fill before the value: "42" with '0' at width 6 gives "000042". Left
            ' puts the fill after it: "AB" with ' ' at width 5 gives "AB   ".
            If orientation = FillOrientation.Right Then
                ret = New String(blankChar, laenge - ret.Length) & ret
            Else
                ret &= New String(blankChar, laenge - ret.Length)
            End If

            Return ret
        End If
    End Function

    ''' <summary>
    ''' Formats a date as year.month.day with two-digit month and day. Month 3 and day 5 give
    ''' "&lt;year&gt;.03.05". The result is ten characters for years 1000 to 9999, which the DATE
    ''' and date columns rely on.
    ''' </summary>
    Private Shared Function GetUsAdate(ByVal datum As Date) As String
        If IsNothing(datum) Then
            Return "2000.01.01"
        Else
            Dim sMonth As String = datum.Month.ToString
            If sMonth.Length = 1 Then sMonth = "0" & sMonth

            Dim sDay As String = datum.Day.ToString
            If sDay.Length = 1 Then sDay = "0" & sDay

            Return String.Format("{0}.{1}.{2}", datum.Year.ToString, sMonth, sDay)
        End If
    End Function

    ''' <summary>
    ''' Derives a three-character lock status from the function's flags and the cylinder type of its
    ''' Y e-key. The type comes from GetCylType, and each type has its own table for the
    ''' combinations RL, R, L and none.
    ''' </summary>
    Private Function getFktStatus(ByVal funktion As EFunktionenRow) As String
        '' 0 = frei
        '' 002 = R
        '' 004 = L 
        '' 006 = RL
        '' 008 = ZRL
        '' 014   zentral links
        '' 016   zentral rechts
        ''000 frei
        ''008 RZ
        '' 008 R ''mit R und M in einem Zylinder
        '' 016 R 'mit elektroZylinder M

        '' 016 L 'mit MM oder MZ oder EZ
        '' 008 R
        '' 014 L

        '' 008   R
        '' 016   RZ
        '' 014   Z L

        '' MM: 008 R
        '' 016 L
        '' EM: L
        '' MM: L
        '' ME: 016 R
        '' 014 L
        ''E 008 R // 004 L


        Dim retStatus As String = "000"
        Dim cylTyp As String = GetCylType(funktion.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID)
        Dim fktCharacter As String = "0"

        ' Both flags give "RL", SchliesstAussen alone gives "R", SchliesstInnen alone gives "L",
        ' and neither gives "0".
        If funktion.SchliesstInnen And funktion.SchliesstAussen Then
            fktCharacter = "RL"
        ElseIf funktion.SchliesstAussen Then
            fktCharacter = "R"
        ElseIf funktion.SchliesstInnen Then
            fktCharacter = "L"
        End If

        ' Examples: "EE" with "R" gives "008", and "ME" with "0" gives "014". "E " with "R" or
        ' "RL" gives three spaces, which keeps the width at three. Any type not listed here, such
        ' as "MM" or blanks, leaves "000".
        Select Case cylTyp
            Case "EE"
                Select Case fktCharacter
                    Case "RL" : retStatus = "016" 'ZRL
                    Case "R" : retStatus = "008" 'ZR
                    Case "L" : retStatus = "014" 'ZL
                    Case "0" : retStatus = "006" 'RL
                End Select

            Case "EM"
                Select Case fktCharacter
                    Case "RL" : retStatus = "016"
                    Case "R" : retStatus = "008"
                    Case "L" : retStatus = "016"
                    Case "0" : retStatus = "008"
                End Select

            Case "ME"
                Select Case fktCharacter
                    Case "RL" : retStatus = "016"
                    Case "R" : retStatus = "016"
                    Case "L" : retStatus = "014"
                    Case "0" : retStatus = "014"
                End Select

            Case "E "
                Select Case fktCharacter
                    Case "RL" : retStatus = "   "
                    Case "R" : retStatus = "   "
                    Case "L" : retStatus = "004" 'L
                    Case "0" : retStatus = "002" '0
                End Select

            Case "E."

        End Select

        Return retStatus

    End Function
    ''' <summary>
    ''' Maps ZylinderTyp to a two-character code: 1 "MM", 2 "ME", 3 "EM", 4 "EE", 6 "E ". Nothing, 5
    ''' and any other value give two spaces. Every result is two characters, matching the
    ''' two-character KeyBlank column in CYLINDERS.
    ''' </summary>
    Private Shared Function GetCylType(ByVal eSchliessung As ESchliessungenRow) As String

        ''ZylinderTyp
        ''   Enthält den Typ des Zylinders. Mögliche Werte sind:
        ''   1: Mechanische Schließung
        ''   2: Mechanisch verlängerter Zylinder
        ''   3: Elektronisch verlängerter Zylinder
        ''   4: Elektronischer Zylinder
        ''   5: Schaltbare Elektronik (unbedeutend)
        ''   6: 1 Seite elektronisch

        '' Konvertieren in MechLaenge EmLaenge MeLaenge EeLänge E Länge


        If IsNothing(eSchliessung) Then
            Return "  "
        End If
        Select Case eSchliessung.ZylinderTyp
            Case 1 : Return "MM"
            Case 2 : Return "ME"
            Case 3 : Return "EM"
            Case 4 : Return "EE"
            Case 6 : Return "E "
        End Select

        Return "  "

    End Function

    ''' <summary>
    ''' Uses the position's e-lock row when one exists. Otherwise it infers the type from the
    ''' article string. It is an instance method because the fallback depends on _technologie.
    ''' </summary>
    Private Function GetCylType(ByVal position As PositionenRow) As String

        ''ZylinderTyp
        ''   Enthält den Typ des Zylinders. Mögliche Werte sind:
        ''   1: Mechanische Schließung
        ''   2: Mechanisch verlängerter Zylinder
        ''   3: Elektronisch verlängerter Zylinder
        ''   4: Elektronischer Zylinder
        ''   5: Schaltbare Elektronik (unbedeutend)
        ''   6: 1 Seite elektronisch

        '' Konvertieren in MechLaenge EmLaenge MeLaenge EeLänge E Länge


        If IsNothing(position) Then
            Return "  "
        End If
        If IsNothing(position.ESchliessungenRow) Then
            Dim artString As String = GetArtikelString(position)

            ' The article number is part of the string, so an M anywhere counts. "K12,30" has no M
            ' and gives blanks in Elektronik or Verriegelungsanlage and "MM" otherwise. "X,MM" and
            ' "X,M/M" give "MM"; "X,M/E" gives "M ".
            If artString.IndexOf("M") = -1 Then
                If _technologie = Common.AnlagenTyp.Elektronik Or _technologie = Common.AnlagenTyp.Verriegelungsanlage Then
                    Return "  "
                Else
                    Return "MM"
                End If

            Else
                If artString.IndexOf("MM") > -1 Then
                    Return "MM"
                ElseIf artString.IndexOf("M/M") > -1 Then
                    Return "MM"
                Else
                    Return "M "
                End If
            End If

        Else
            Return GetCylType(position.ESchliessungenRow)

        End If

    End Function

    ''' <summary>
    ''' Returns the value of the first attribute named "L" in ArtikelMerkmale. It returns an empty
    ''' string when there is none or when the position is Nothing.
    ''' </summary>
    Private Shared Function GetArtikelLaenge(pos As PositionenRow) As String
        If IsNothing(pos) Then Return String.Empty

        For Each drMerkm In pos.ArtikelMerkmale.Where(Function(drMerkm1) drMerkm1.Merkmal = "L")
            Return drMerkm.Auspraegung
        Next
        Return String.Empty
    End Function
    ''' <summary>
    ''' Returns the part before the first slash of the length. "30/35" gives "30", "40" gives "40",
    ''' and no length gives an empty string.
    ''' </summary>
    Private Shared Function GetLA(drPos As PositionenRow) As String
        Dim Laenge As String = GetArtikelLaenge(drPos)
        If Laenge.Length > 0 Then
            If Laenge.Split("/"c).Length > 1 Then
                Return Laenge.Split("/"c)(0)
            Else
                Return Laenge
            End If
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Returns the part between the first and second slash of the length. "30/35" gives "35", while
    ''' "40" and no length give an empty string.
    ''' </summary>
    Private Shared Function GetLB(drPos As PositionenRow) As String
        Dim Laenge As String = GetArtikelLaenge(drPos)
        If Laenge.Length > 0 Then
            If Laenge.Split("/"c).Length > 1 Then
                Return Laenge.Split("/"c)(1)
            Else
                Return String.Empty
            End If
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Returns the value of the first attribute named "OF" in ArtikelMerkmale, or an empty string
    ''' when there is none.
    ''' </summary>
    Private Shared Function GetOF(pos As PositionenRow) As String
        If IsNothing(pos) Then Return String.Empty

        For Each drMerkm In pos.ArtikelMerkmale.Where(Function(drMerkm1) drMerkm1.Merkmal = "OF")
            Return drMerkm.Auspraegung
        Next
        Return String.Empty

    End Function

    ''' <summary>
    ''' Builds the article number followed by the relevant attribute values, comma-separated. A
    ''' Nothing position or a null ArtikelNr gives an empty string.
    ''' </summary>
    Private Shared Function GetArtikelString(ByVal position As PositionenRow) As String
        If IsNothing(position) Then Return String.Empty

        If position.IsArtikelNrNull Then Return String.Empty

        Dim retString As String = position.ArtikelNr & ","
        ' The attributes are read from the row's own dataset, filtered by position ID and sorted
        ' by Merkmal name. The order of the values therefore follows the attribute names, not the
        ' order of the rows.
        Dim drMerkme As DataRow() = CType(position.Table.DataSet, DsAuftrag).Merkmale.Select(String.Format("AuftragsPositionenID ='{0}'", position.ID.ToString), "Merkmal")
        For Each drMerkm As MerkmaleRow In drMerkme.Where(Function(m) m.IsValid)
            If Not drMerkm.Merkmal = "L" AndAlso Not drMerkm.Merkmal = "OF" AndAlso Not drMerkm.Auspraegung = "0" _
                AndAlso Not {"_PositionsLineColor", "_FactoryPositionIndex"}.Contains(drMerkm.Merkmal) Then
                retString &= drMerkm.Auspraegung & ","
            End If
        Next
        ' Trimming removes the trailing comma. ArtikelNr "X1" with B="5", C="0" and L="30" builds
        ' "X1,5," and returns "X1,5". Without attributes, "X1," becomes "X1".
        retString = retString.Trim(","c)

        Return retString

    End Function

End Class
