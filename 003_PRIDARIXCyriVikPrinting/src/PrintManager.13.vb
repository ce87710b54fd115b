' Renders an inquiry letter for an order as an A4 PDF from a RueckfragenDaten record, and builds a
' tabular key list from the typed order dataset. PrintRueckfrage moves the shared _currentPoint
' cursor through fixed blocks: a header row, the sender column on the right, a left column of
' labelled fields between separator lines, and finally the RTF body from a fixed Y. InitialisePDF
' runs first so that the page settings and the first page exist before anything is drawn. Save or
' open failures go into the caller's errorText, while drawing exceptions propagate after the
' document is closed. GetSchlBuch turns order rows into eight-column string rows in three numbered
' groups.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports Microsoft.VisualBasic.FileIO
Imports Syncfusion.Pdf.Grid
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Tables
Imports Syncfusion.Pdf.Graphics

Partial Public Class PrintManager

#Region "Properties & Member"


#End Region

#Region "Methods"

#Region "Methods Rückfragen Manager"

    ''' <summary>
    ''' Builds, saves and optionally opens the inquiry PDF. Errors from saving or opening are
    ''' appended to errorText, which accumulates across calls. Errors while drawing leave the method
    ''' after the Finally block closes the document.
    ''' </summary>
    Public Sub PrintRueckfrage(ruedat As RueckfragenDaten, ByVal storagelocation As String, ByVal opendoc As Boolean, ByRef errorText As String)

        ' Created outside the Try so that the Finally block can always close it, including when
        ' InitialisePDF or a drawing call throws.
        Dim pdfDoc As PdfDocument = New Syncfusion.Pdf.PdfDocument()
        Try
        ' Must come before any drawing: it sets A4 portrait, sets the margins and adds the page
        ' that the later calls draw on.
        InitialisePDF(pdfDoc)

        ' Logo
        Dim s As New SizeF(144.87, 20.13)

        ' Right-aligns the image in the client area. For example, with a client width of 500, the
        ' image starts at X 355.13.
        _currentPoint.X = (Me.GetLastPage(pdfDoc).GetClientSize.Width - s.Width)
        _currentPoint.Y = 0
        Me.DrawImage(pdfDoc, _currentPoint, My.Resources.Resource.AA_Logo_schwarz, s)

        ' Resets the shared cursor, because the image call left it at the right edge.
        _currentPoint.X = 0
        _currentPoint.Y = 0

        ' The title shares Y 0 with the image but starts at the left edge, so the two sit side by
        ' side.
        Me.DrawString(pdfDoc, _currentPoint, Localisation.Properties.Resources.Rueckfragen_PDF_Header, _faxFont)

        ' Sender block in the right-hand column; the left column's separator lines end at X 297.8,
        ' which keeps them clear of this column's X 328.628.
        _currentPoint.X = 328.628
        _currentPoint.Y = 66

        ' The first name line is optional. Y only advances when the line is drawn, so the
        ' following lines move up when it is blank.
        If Not String.IsNullOrWhiteSpace(ruedat.AbsName1) Then
            Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, ruedat.AbsName1, _stdRegFont)
            _currentPoint.Y += LineHeight
        End If
        ' The remaining sender lines are drawn and advance Y even when their value is empty, which
        ' keeps their spacing fixed.
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, ruedat.AbsName2, _stdRegFont)
        _currentPoint.Y += LineHeight
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, ruedat.AbsAbteilung, _stdRegFont)
        _currentPoint.Y += LineHeight
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, ruedat.AbsStr, _stdRegFont)
        _currentPoint.Y += LineHeight
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, $"{ruedat.AbsPLZ} {ruedat.AbsOrt}", _stdRegFont)
        _currentPoint.Y += LineHeight
        If Not String.IsNullOrWhiteSpace(ruedat.AbsTel) Then
            Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, $"Tel: {ruedat.AbsTel}", _stdRegFont)
            _currentPoint.Y += LineHeight
        End If
        If Not String.IsNullOrWhiteSpace(ruedat.AbsMail) Then
            ' Each piece returned by WrapLongLine is drawn on its own line, so a long address can
            ' take several lines.
            For Each mailstr In BasicHelper.WrapLongLine(ruedat.AbsMail, 35, "@")
                Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, mailstr, _stdRegFont)
                _currentPoint.Y += LineHeight
            Next
        End If
        ' The last line of the sender block, so Y is not advanced afterwards.
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Common_Website_SolriRex, _stdRegFont)

        ' The left field column starts here. Labels are drawn at X 0 and values at X 90.
        _currentPoint.X = 0
        _currentPoint.Y = 79.324
        Me.DrawLine(pdfDoc, _currentPoint.X, _currentPoint.Y, _currentPoint.X + 297.8, _currentPoint.Y)

        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_An, _stdRegFont)
        ' The salutation is prefixed only when a name exists and the salutation is non-empty.
        ' Otherwise the bare name is drawn, which may be Nothing.
        If ruedat.AdrName IsNot Nothing AndAlso Not String.IsNullOrEmpty(ruedat.AdrAnrede) Then
            Dim combinedAddressString As String = ruedat.AdrAnrede & " " & ruedat.AdrName
            Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, combinedAddressString, _stdBolFont)
        Else
            Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.AdrName, _stdBolFont)
        End If

        _currentPoint.Y += LineHeight
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_Kundennummer, _stdRegFont)
        Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.KundenNr, _stdBolFont)

        _currentPoint.Y += LineHeight
        Me.DrawLine(pdfDoc, _currentPoint.X, _currentPoint.Y, _currentPoint.X + 297.8, _currentPoint.Y)

        Me.DrawLine(pdfDoc, _currentPoint.X, _currentPoint.Y, _currentPoint.X + 297.8, _currentPoint.Y)
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_Firma, _stdRegFont)
        ' Both company lines advance Y whether or not a value is present, so this block is always
        ' two lines high.
        If ruedat.AdrFirma1 IsNot Nothing Then
            Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.AdrFirma1, _stdBolFont)
        End If
        _currentPoint.Y += LineHeight
        If ruedat.AdrFirma2 IsNot Nothing Then
            Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.AdrFirma2, _stdBolFont)
        End If
        _currentPoint.Y += LineHeight

        Me.DrawLine(pdfDoc, _currentPoint.X, _currentPoint.Y, _currentPoint.X + 297.8, _currentPoint.Y)

        Me.DrawLine(pdfDoc, _currentPoint.X, _currentPoint.Y, _currentPoint.X + 297.8, _currentPoint.Y)
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_Email, _stdRegFont)
        If ruedat.AdrMail IsNot Nothing Then
            Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.AdrMail, _stdBolFont)
        End If
        _currentPoint.Y += LineHeight

        ' A label with no value beside it. It still takes a full line.
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_Kopie, _stdRegFont)
        _currentPoint.Y += LineHeight
        Me.DrawLine(pdfDoc, _currentPoint.X, _currentPoint.Y, _currentPoint.X + 297.8, _currentPoint.Y)

        Me.DrawLine(pdfDoc, _currentPoint.X, _currentPoint.Y, _currentPoint.X + 297.8, _currentPoint.Y)
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_Datum, _stdRegFont)
        ' Day, full month name and four-digit year. The month name comes from the current thread
        ' culture.
        Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.ActDate.ToString("dd. MMMM yyyy"), _stdBolFont)
        _currentPoint.Y += LineHeight
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_Betreff, _stdRegFont)

        ' A subject that wraps into N pieces advances Y N times. A missing subject still advances
        ' one line, so the next label does not overprint the subject label.
        If ruedat.Betreff IsNot Nothing Then

            For Each mailstr In BasicHelper.WrapLongLine(ruedat.Betreff, 35, " ")
                Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, mailstr, _stdBolFont)
                _currentPoint.Y += LineHeight
            Next
        Else
            _currentPoint.Y += LineHeight
        End If

        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_Kommission, _stdRegFont)
        Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.BestellZeichen, _stdBolFont)
        _currentPoint.Y += LineHeight
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_BestellNr, _stdRegFont)
        Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.BestellNummer, _stdBolFont)
        _currentPoint.Y += LineHeight
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_AuftragsDat, _stdRegFont)
        Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.BestellDatum, _stdBolFont)
        ' The same value is also drawn at the fixed X 450, on the same line as its label.
        Me.DrawString(pdfDoc, 450, _currentPoint.Y, ruedat.BestellDatum, _stdBolFont)
        _currentPoint.Y += LineHeight
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_AXOrder, _stdRegFont)
        Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.PridarixOrder, _stdBolFont)
        Me.DrawString(pdfDoc, 450, _currentPoint.Y, ruedat.PridarixOrder, _stdBolFont)
        _currentPoint.Y += LineHeight
        Me.DrawString(pdfDoc, _currentPoint.X, _currentPoint.Y, Localisation.Properties.Resources.Rueckfragen_PDF_Anlage, _stdRegFont)
        If ruedat.AnlagenNummer IsNot Nothing Then
            Me.DrawString(pdfDoc, _currentPoint.X + 90, _currentPoint.Y, ruedat.AnlagenNummer, _stdBolFont)
        End If
        If ruedat.AnlagenNummer IsNot Nothing Then
            Me.DrawString(pdfDoc, 450, _currentPoint.Y, ruedat.AnlagenNummer, _stdBolFont)
        End If
        _currentPoint.Y += LineHeight
        Me.DrawLine(pdfDoc, _currentPoint.X, _currentPoint.Y, _currentPoint.X + 297.8, _currentPoint.Y)

        'Rückfragen-RTF
        _currentPoint.X = 0
        ' The body restarts from a fixed position rather than from where the field block ended.
        _currentPoint.Y = 300.298

        ' The RTF is laid out across the full client width of the last page.
        Me.DrawRtf(pdfDoc, ruedat.RueckfragenRtf, _currentPoint, GetLastPage(pdfDoc).GetClientSize.Width)

        'done & save
        Try
            ' The trimmed path is used for both saving and opening, so stray leading or trailing
            ' spaces in storagelocation do not matter.
            pdfDoc.Save(storagelocation.Trim)
            If (opendoc) Then
                ' Hands the file path to the shell, which opens it with the application associated
                ' with the file type.
                System.Diagnostics.Process.Start(storagelocation.Trim)
            End If
        Catch ex As System.Exception
            ' Appended with a leading line break, so messages from earlier calls are kept. If
            ' errorText starts as Nothing, & treats it as empty.
            errorText &= Constants.vbCrLf & "Fehler beim Speichern: " & ex.Message
        End Try
        Finally
            ' Close(True) releases the document on every path, whether saving succeeded, failed or
            ' was never reached.
            pdfDoc.Close(True)
        End Try

    End Sub

    ''' <summary>
    ''' The page settings are assigned before Pages.Add, so the first page picks up the A4 size, the
    ''' portrait orientation and the margins.
    ''' </summary>
    Private Sub InitialisePDF(ByVal pdf As PdfDocument)
        AddHandler pdf.Pages.PageAdded, AddressOf Me.Pages_PageAdded
        pdf.PageSettings.Size = PdfPageSize.A4
        pdf.PageSettings.Orientation = PdfPageOrientation.Portrait
        pdf.PageSettings.Margins.Left = 39.662
        pdf.PageSettings.Margins.Right = 28.333
        pdf.PageSettings.Margins.Top = 39.662
        pdf.PageSettings.Margins.Bottom = 28.333
        pdf.Pages.Add()
    End Sub

    ''' <summary>
    ''' Raised for each page added to a document prepared by InitialisePDF, including the first
    ''' page.
    ''' </summary>
    Private Sub Pages_PageAdded(sender As Object, args As PageAddedEventArgs)
        Dim page As PdfPage = args.Page
    End Sub

    ''' <summary>
    ''' Returns an ArrayList of String(7) rows. The columns are running number, two description
    ''' fields, Sobez, key index, position label, closure number and an extra label. Three groups
    ''' follow, each headed by a row whose only text is a localised title in column 2. A source row
    ''' yields one output row per key it counts. The running number zeile continues across all
    ''' groups, and header rows do not consume a number.
    ''' </summary>
    Private Function GetSchlBuch() As ArrayList

        Dim temp As New ArrayList
        Dim dr As DsAuftrag.PositionenRow
        Dim r As DsAuftrag.SchliessungenRow
        Dim schlBuch As New ArrayList
        Dim zeile As Integer = 1

        ' Closures flagged 'A', ordered by SPos. The returned DataRow array is later enumerated as
        ' typed SchliessungenRow items.
        temp.AddRange(CType(Me.Order.Schliessungen, DataTable).Select("SPosKennzeichen = 'A'", "SPos"))

        ' The group header is added whenever rows matched, even if none of them then yields a key
        ' row.
        If temp.Count > 0 Then
            Dim gruppenSchlüssel As String() = {String.Empty, String.Empty, Localisation.Properties.Resources.Drucken_Gruppenschluessel,
                                String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}
            schlBuch.Add(gruppenSchlüssel)
        End If

        For Each r In temp
            If r.IsValid Then
                ' Rows with zero or negative MechanicalKeys, and rows whose IsValid is false, add
                ' nothing. For example, MechanicalKeys = 3 produces three rows with key index 1, 2
                ' and 3 and three consecutive running numbers.
                If r.MechanicalKeys > 0 Then
                    For i As Integer = 1 To r.MechanicalKeys
                        Dim schl As String() = {String.Empty, String.Empty, String.Empty, String.Empty,
                                                String.Empty, String.Empty, String.Empty, String.Empty}
                        schl(0) = zeile.ToString
                        schl(1) = r.SchliessungsArtID
                        schl(2) = r.Bezeichnung
                        If Not r.IsSobezNull Then
                            schl(3) = r.Sobez
                        End If
                        schl(4) = i.ToString
                        ' Builds the position label. For example, flag "A" and SPos 3 give "A3".
                        schl(5) = r.SposKennzeichen & r.SPos
                        If Not r.IsSchliessungsNrNull Then
                            schl(6) = r.SchliessungsNr
                        End If

                        schlBuch.Add(schl)
                        zeile += 1
                    Next
                End If
            End If
        Next

        temp.Clear()
        ' Positions of every kind except 1 and 2, ordered by order position number. Kind 2 is
        ' handled in the third group.
        temp.AddRange(CType(Me.Order.Positionen, DataTable).Select("NOT PositionenArt = 2 AND NOT PositionenArt = 1", "AuftragsPositionNr"))

        If temp.Count > 0 Then
            Dim mSchlüssel As String() = {String.Empty, String.Empty, Localisation.Properties.Resources.Drucken_MSchluessel,
                          String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}
            schlBuch.Add(mSchlüssel)
        End If

        For Each dr In temp
            If dr.IsValid Then
                If dr.AnzahlS > 0 Then
                    For i As Integer = 1 To dr.AnzahlS
                        Dim schl As String() = {String.Empty, String.Empty, String.Empty, String.Empty,
                                                String.Empty, String.Empty, String.Empty, String.Empty}
                        schl(0) = zeile.ToString

                        If Not dr.IsBezeichnung1Null Then
                            schl(1) = dr.Bezeichnung1
                        End If
                        If Not dr.IsBezeichnung2Null Then
                            schl(2) = dr.Bezeichnung2
                        End If
                        If Not dr.IsSobezSNull Then
                            schl(3) = dr.SobezS
                        End If

                        schl(4) = i.ToString
                        ' The parent closure may be absent. In that case columns 5 and 6 stay
                        ' empty.
                        If Not IsNothing(dr.SchliessungenRow) Then
                            If Not dr.SchliessungenRow.IsSPosNull Then
                                schl(5) = dr.SchliessungenRow.SposKennzeichen & dr.SchliessungenRow.SPos.ToString
                            End If
                            If Not dr.SchliessungenRow.IsSchliessungsNrNull Then
                                schl(6) = dr.SchliessungenRow.SchliessungsNr
                            End If
                        End If

                        schlBuch.Add(schl)
                        zeile += 1
                    Next
                End If
            End If
        Next

        temp.Clear()
        ' Positions of kind 2, ordered by group position and then by position within the group.
        temp.AddRange(CType(Me.Order.Positionen, DataTable).Select("PositionenArt = 2", "ESchlGrpPos, ESchlSPos"))

        If temp.Count > 0 Then
            Dim EschlüssselGruppe As String() = {String.Empty, String.Empty, Localisation.Properties.Resources.Drucken_ESchluessel,
                                 String.Empty, String.Empty, String.Empty, String.Empty, String.Empty}
            schlBuch.Add(EschlüssselGruppe)
        End If

        For Each dr In temp
            If dr.IsValid Then
                If dr.AnzahlS > 0 Then
                    For i As Integer = 1 To dr.AnzahlS

                        Dim schl As String() = {String.Empty, String.Empty, String.Empty, String.Empty,
                                                String.Empty, String.Empty, String.Empty, String.Empty}
                        schl(0) = zeile.ToString
                        ' Column 1 falls back in order: the electronic closure's name, then the
                        ' mechanical closure's name, then Bezeichnung1. Column 2 stays empty in
                        ' this group.
                        If Not dr.IsESchliessungenIDNull AndAlso Not dr.ESchliessungenRow.IsBezeichnungNull Then
                            schl(1) = dr.ESchliessungenRow.Bezeichnung
                        ElseIf Not dr.IsSchliessungenIDNull AndAlso Not dr.SchliessungenRow.IsBezeichnungNull Then
                            schl(1) = dr.SchliessungenRow.Bezeichnung
                        ElseIf Not dr.IsBezeichnung1Null Then
                            schl(1) = dr.Bezeichnung1
                        End If
                        If Not dr.IsSobezSNull Then
                            schl(3) = dr.SobezS
                        End If

                        schl(4) = i.ToString
                        If Not IsNothing(dr.SchliessungenRow) Then
                            If Not dr.SchliessungenRow.IsSPosNull Then
                                schl(5) = dr.SchliessungenRow.SposKennzeichen & dr.SchliessungenRow.SPos.ToString
                            End If
                            If Not dr.SchliessungenRow.IsSchliessungsNrNull Then
                                schl(6) = dr.SchliessungenRow.SchliessungsNr
                            End If
                        End If
                        ' Column 7 prefers the electronic closure's Sobez. Without it, a grouped
                        ' closure gives "group position.ESPos" (group 2, position 5 gives "2.5"),
                        ' and an ungrouped one gives ESPos alone. Rows with no electronic closure
                        ' fall back to SobezS, which then appears in both column 3 and column 7.
                        If Not dr.IsESchliessungenIDNull Then
                            If Not dr.ESchliessungenRow.IsSobezNull Then
                                schl(7) = dr.ESchliessungenRow.Sobez

                            ElseIf Not dr.ESchliessungenRow.IsEGruppenIDNull Then
                                schl(7) = dr.ESchliessungenRow.EGruppenRow.PositionNr.ToString & "." & dr.ESchliessungenRow.ESPos.ToString
                            Else
                                schl(7) = dr.ESchliessungenRow.ESPos.ToString
                            End If
                        ElseIf Not dr.IsSobezSNull Then
                            schl(7) = dr.SobezS
                        End If

                        schlBuch.Add(schl)
                        zeile += 1
                    Next
                End If
            End If
        Next

        ' The list is empty when no group matched any rows. Otherwise it starts with a group
        ' header row.
        Return schlBuch
    End Function

#End Region

#End Region

End Class
