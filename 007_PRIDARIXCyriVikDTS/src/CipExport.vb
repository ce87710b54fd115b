' Writes an order as a CIP XML file. MakeCiPFile picks a builder by export type, and the builder
' collects the document as a list of text lines. MakeCiPFile then writes those lines out in order.
' Both builders share the XML prolog, the root element and the head line from MakeCiPHeaderCOI.
' They differ only in where the order lines come from: the order's own positions, or the mass
' determination rows of a summary. Each line is one self-closing element whose attributes are
' joined by MakeCiPElement.
Imports System.IO
Imports System.Text
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer.Database

Public Class CipExport

#Region "Make CiP"
    'Schnittstelle Cipp Auftrag
    Public Shared Function MakeCiPFile(auftrag As DsAuftrag, CIPOrderNr As String, verzeichnis As DirectoryInfo, user As DsBenutzer.BenutzerRow,
                                       summary As dsMassenExport, ByVal typ As CipExport.CIPType, onlySummery As Boolean) As FileInfo
        ' A missing target directory gives Nothing instead of a file, and so does every type other
        ' than COI, so callers must check the result.
        If Not Directory.Exists(verzeichnis.FullName) Then
            Return Nothing
        End If
        Dim cipOrder As List(Of String)
        Select Case typ
            Case CIPType.COI
                If onlySummery Then
                    cipOrder = MakeCipOrderCOISum(auftrag, summary, CIPOrderNr, user)
                Else
                    cipOrder = makeCipOrderCOI(auftrag, CIPOrderNr, user)
                End If
            Case Else
                Return Nothing
        End Select
        ' The file name is the first order head's ID, so at least one head row must exist. An
        ' existing file of that name is overwritten, because the writer is opened without append.
        Dim fileName = String.Format("{0}\{1}.xml", verzeichnis, auftrag.AuftragsKopf(0).ID.ToString)
        Using wr As New StreamWriter(fileName, False, System.Text.Encoding.UTF8)
            For Each item In cipOrder
                wr.WriteLine(item)
            Next
            wr.Close()
        End Using
        Return New FileInfo(fileName)
    End Function

    Private Shared Function makeCipOrderCOI(auftrag As DsAuftrag, CiPOrderNr As String, user As DsBenutzer.BenutzerRow) As List(Of String)
        Dim cipOrder As New List(Of String)
        cipOrder.Add("<?xml version=""1.0"" encoding=""UTF-8""?>")
        cipOrder.Add("<CIPOutgoing>")
        'Kopfdaten
        cipOrder.Add(MakeCiPHeaderCOI(auftrag, CiPOrderNr, user))
        Dim posnr = 1
        ' Only valid positions are taken, with a mark other than B, a set closure ID and some Z or
        ' S quantity, in position number order. Line numbers are given out later, only to lines
        ' actually written.
        For Each lPos In From l In auftrag.Positionen Where l.IsValid AndAlso Not l.IsAuftragskennzeichenIDNull AndAlso l.AuftragskennzeichenID <> "B" AndAlso
                (l.AnzahlZ + l.AnzahlS) > 0 AndAlso Not l.IsSchliessungenIDNull Order By l.AuftragsPositionNr
            AddCiPOrderlineCOI(cipOrder, auftrag, lPos, user, posnr)
        Next
        'Abschluss
        cipOrder.Add("</CIPOutgoing>")
        Return cipOrder
    End Function

    Private Shared Function MakeCipOrderCOISum(auftrag As DsAuftrag, summary As dsMassenExport, CipOrderNr As String, user As DsBenutzer.BenutzerRow) As List(Of String)
        Dim cipOrder As New List(Of String)
        cipOrder.Add("<?xml version=""1.0"" encoding=""UTF-8""?>")
        cipOrder.Add("<CIPOutgoing>")
        'Kopfdaten
        cipOrder.Add(MakeCiPHeaderCOI(auftrag, CipOrderNr, user))
        'Positionen
        Dim posnr = 1
        ' The rows the mass determination adds as totals (its sum rows, named by these texts in the
        ' user's language) are no articles and are left out so quantities are not counted twice.
        Dim totals As String() = {Localisation.Properties.Resources.MassDetermination_Extensions, Localisation.Properties.Resources.MassDetermination_SumSobez,
            Localisation.Properties.Resources.MassDetermination_SumGHS, Localisation.Properties.Resources.MassDetermination_SumGFS,
            Localisation.Properties.Resources.MassDetermination_SumGroupKey, Localisation.Properties.Resources.MassDetermination_SumEPositions,
            Localisation.Properties.Resources.MassDetermination_NumberOfWebHostingPositions, Localisation.Properties.Resources.MassDetermination_NumberOfMecanicalWebHostingPositions,
            Localisation.Properties.Resources.MassDetermination_OverPlusKeys, Localisation.Properties.Resources.MassDetermination_CountCustDeliveryDocu,
            Localisation.Properties.Resources.MassDetermination_SumOverAll}
        ' Summary rows are numbered from 1 in table order. Each one asks for delivery the next day
        ' and carries no comment.
        For Each lpos In summary.Massenermittlung.Where(Function(m) Not totals.Contains(m.Artikel))
            cipOrder.Add(MakeCiPOrderLineCOI(posnr, lpos.Artikel, lpos.Anzahl, Date.Now.AddDays(1), String.Empty))
            posnr += 1
        Next
        'Abschluss
        cipOrder.Add("</CIPOutgoing>")
        Return cipOrder
    End Function

    Private Shared Function MakeCiPHeaderCOI(auftrag As DsAuftrag, CiPOrderNr As String, user As DsBenutzer.BenutzerRow) As String
        ' The head is one element whose requested delivery date is always tomorrow, formatted as
        ' yyyyMMdd.
        Dim header As String = "  <OrderHead " & MakeCiPElement("CIPFactory_SalesNumber", auftrag.AuftragsKopf(0).KundenNr) &
                               MakeCiPElement("orderId", CiPOrderNr)
        Dim po As String = CiPOrderNr
        ' A filled HBN replaces the CIP order number as the purchase order number. A null or empty
        ' HBN leaves the order number in place.
        If Not auftrag.AuftragsKopf(0).IsHBNNull AndAlso auftrag.AuftragsKopf(0).HBN <> "" Then po = auftrag.AuftragsKopf(0).HBN
        Return header & MakeCiPElement("purchase_order_number", po) &
                MakeCiPElement("status", "COM") &
               MakeCiPElement("requested_delivery_date", Date.Now.AddDays(1).ToString("yyyyMMdd")) &
               MakeCiPElement("order_type", "S") &
               MakeCiPElement("Comments", auftrag.AuftragsKopf(0).Kommission) & "/>"
    End Function

    Private Shared Sub AddCiPOrderlineCOI(ByRef CipOrder As List(Of String), auftrag As DsAuftrag, LPos As DsAuftrag.PositionenRow, User As DsBenutzer.BenutzerRow, ByRef PosNr As Integer)
        ' Only AnzahlZ is written, so a position with AnzahlZ 0 adds no line and keeps PosNr. For
        ' AnzahlZ 3, 0, 2 the lines get line_no 1 and 2. PosNr is ByRef so the count carries
        ' across calls. Detail lines ask for delivery in five days.
        If LPos.AnzahlZ > 0 Then
            CipOrder.Add(MakeCiPOrderLineCOI(PosNr, LPos.ArtikelString, LPos.AnzahlZ, Date.Now.AddDays(5), LPos.Bezeichnung1 & " " & LPos.Bezeichnung2))
            PosNr += 1
        End If
    End Sub

    ''' <summary>
    ''' An empty article number or comment leaves that attribute out. The line number, quantity and
    ''' date are always present.
    ''' </summary>
    Private Shared Function MakeCiPOrderLineCOI(PosNr As Integer, LokalerArt As String, menge As Integer, Liefert As Date, Kommentar As String) As String
        Dim s As String = "  <OrderLine "
        s &= MakeCiPElement("line_no", PosNr.ToString)
        If LokalerArt <> "" Then
            s &= MakeCiPElement("articlenr", LokalerArt)
        End If
        s &= MakeCiPElement("quantity", menge.ToString)
        s &= MakeCiPElement("requested_delivery_date", Liefert.ToString("yyyyMMdd"))
        If Kommentar <> "" Then
            s &= MakeCiPElement("comments", Kommentar)
        End If
        s &= "/>"
        Return s
    End Function

    ''' <summary>
    ''' Returns name=quoted value followed by a space, so attributes can be concatenated directly.
    ''' The quoting itself is done by BasicHelper.Quote.
    ''' </summary>
    Private Shared Function MakeCiPElement(ByVal col As String, ByVal val As String) As String
        Return col & "=" & BasicHelper.Quote(val) & " "
    End Function

    ''' <summary>
    ''' Only COI has a builder, so MakeCiPFile returns Nothing for Unknown and POO.
    ''' </summary>
    Public Enum CIPType
        Unknown = -1
        POO = 0
        COI = 1
        ' The type the main window (008) exports a new order as: the one that is written.
        Neu = COI
    End Enum
#End Region
End Class
