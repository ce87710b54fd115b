' Adds order-level helpers to the dataset. They pick the installation header for a position,
' renumber closure SPos values from a start number, and decide whether an order has electronic
' content or qualifies for Turbo handling. The Turbo path runs CheckTurboPossible first, which
' checks the header, installation, functions, closure counts and quantities, and calls
' CheckTurboArticle for article-level features only when those pass. Both Turbo checks append
' localized messages to a ByRef string owned by the caller. CheckTurboPossible trims that string
' of surrounding line breaks. Several methods read AuftragsKopf(0), so they need at least one
' order header row.
Option Strict Off

Imports PRIDARIX.CyriVik.Localisation.Properties

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

#Region " Funktionen "

    ''' <summary>
    ''' Returns the installation header that fits the order type: the only AnlagenKopf row for
    ''' single-installation types, or the row linked from posRow for Pluspostenliste and
    ''' Nachbestellung. It returns Nothing when there isn't exactly one order header, for any other
    ''' order type, or when posRow is Nothing or unlinked.
    ''' </summary>
    Public Function GetSuitableInstallation(ByVal posRow As PositionenRow) As AnlagenKopfRow
        If AuftragsKopf.Rows.Count <> 1 Then
            Return Nothing
        Else
            Select Case Art
                Case Common.Enums.AuftragsArt.Neu, Common.Enums.AuftragsArt.Aw_Bestell, Common.Enums.AuftragsArt.BasisPaket, _
                     Common.Enums.AuftragsArt.Minusliste, Common.Enums.AuftragsArt.Umlauf, Common.Enums.AuftragsArt.Wartung_Pur
                    ' Zero or several installation rows make the choice ambiguous, so Nothing is
                    ' returned instead of picking one.
                    If AnlagenKopf.Count = 1 Then
                        Return AnlagenKopf(0)
                    Else
                        Return Nothing
                    End If
                Case Common.Enums.AuftragsArt.Pluspostenliste, Common.Enums.AuftragsArt.Nachbestellung
                    If Not posRow Is Nothing AndAlso Not posRow.IsAnlagenKopfIdNull Then
                        Return posRow.AnlagenKopfRow
                    Else
                        Return Nothing
                    End If
                Case Else
                    Return Nothing
            End Select
        End If
    End Function

    ''' <summary>
    ''' Renumbers SPos on the closures of valid positions, counting up from startnummer, and throws
    ''' for any order type other than Neu or Aw_Bestell. For Aw_Bestell, numbered closures keep
    ''' their SPos and their numbers are skipped. Example: startnummer 1, one kept closure with SPos
    ''' 2, and three other positions gives 1, 3 and 4.
    ''' </summary>
    Public Sub SetNewStartSPos(ByVal startnummer As Integer)

        Select Case Me.AuftragsKopf(0).AuftragsArt
            Case Common.Enums.AuftragsArt.Neu, Common.Enums.AuftragsArt.Aw_Bestell
                'do nothing
            Case Else
                Throw New Common.Exceptions.CyriVikException
        End Select
        Dim list As Generic.Dictionary(Of Guid, Integer) = New Generic.Dictionary(Of Guid, Integer)
        If Me.AuftragsKopf(0).AuftragsArt = Common.Enums.AuftragsArt.Aw_Bestell Then
            ' A kept closure is valid, has a usage set other than 1 and has a non-empty number. A
            ' null SPos is recorded as 0, so it reserves number 0.
            For Each schließungsRow As SchliessungenRow In Me.Schliessungen.Where(Function(s) s.IsValid AndAlso Not s.IsSchliessungsArtVerwendungNull _
                                                                                              AndAlso s.SchliessungsArtVerwendung <> 1 AndAlso Not s.IsSchliessungsNrNull AndAlso s.SchliessungsNr.Length > 0)
                list.Add(schließungsRow.ID, CInt(IIf(schließungsRow.IsSPosNull, 0, schließungsRow.SPos)))
            Next
        End If

        Dim pos As Integer = 0
        Dim tempSPos As Generic.Dictionary(Of Guid, Integer) = New Generic.Dictionary(Of Guid, Integer)
        For Each posRow As PositionenRow In Me.Positionen.Where(Function(p) p.IsValid)
            ' Positions whose closure was kept above leave its SPos unchanged and use up no
            ' number.
            If Not posRow.SchliessungenRow.IsSchliessungsNrNull AndAlso list.ContainsKey(posRow.SchliessungenRow.ID) Then
                Continue For
            End If
            ' Steps past every number held by a kept closure, so new numbers never collide with
            ' kept ones.
            Do While list.ContainsValue(startnummer + pos)
                pos += 1
            Loop
            tempSPos.Add(posRow.SchliessungenRow.ID, If(posRow.SchliessungenRow.IsSPosNull, 0, posRow.SchliessungenRow.SPos))
            posRow.SchliessungenRow.SPos = startnummer + pos
            pos += 1
        Next
    End Sub

    ''' <summary>
    ''' Returns True if a valid position's article number matches the article regex, if a valid
    ''' position has a non-null ESchliessungenID, or if a valid "V" characteristic contains E, B or
    ''' G in any case. Otherwise it returns False.
    ''' </summary>
    Public Function CheckHatElektronik() As Boolean
        ' Distinct tests each article number once; the second operand counts valid positions with
        ' a set ESchliessungenID.
        If (CType(Me.Positionen.Where(Function(p) p.IsValid), System.Data.EnumerableRowCollection(Of DsAuftrag.PositionenRow)).Select(Function(p) p.ArtikelNr).Distinct.Any(Function(a) Common.BasicHelper.RegExCliqArticle.IsMatch(a))) OrElse (CType(Me.Positionen.Where(Function(r) r.IsValid AndAlso Not r.IsESchliessungenIDNull), System.Data.EnumerableRowCollection(Of DsAuftrag.PositionenRow)).Count > 0) Then
            Return True
        End If

        For Each ergMerkRow As MerkmaleRow In Merkmale.Where(Function(r) r.IsValid AndAlso r.Merkmal = "V")
            If ergMerkRow.Auspraegung.ToUpper.Contains("E") OrElse ergMerkRow.Auspraegung.ToUpper.Contains("B") OrElse ergMerkRow.Auspraegung.ToUpper.Contains("G") Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Rejects a valid installation with ProfilAusfuehrung 15 or 16 that is not IsSVA when a valid
    ''' "RD" characteristic also exists; in that case it appends the Turbo message and returns at
    ''' once. Non-empty SobezZ, SobezS or closure Sobez on a valid position then set result to
    ''' False.
    ''' </summary>
    Function CheckTurboArticle(ByRef fehlermeldung As String) As Boolean
        Dim result As Boolean = True
        If Me.AnlagenKopf.Any(Function(a)
                                  If a.IsValid Then
                                      If a.ProfilAusfuehrung = "15" OrElse a.ProfilAusfuehrung = "16" Then
                                          Return Not a.IsSVA
                                      End If
                                  End If
                                  Return False
                              End Function) AndAlso Merkmale.Any(Function(m) m.IsValid AndAlso m.Merkmal = "RD") Then
            fehlermeldung = fehlermeldung & ControlChars.NewLine & Resources.CheckOrder_Turbo_Articles
            Return False
        End If
        If result Then
            result = Not Positionen.ValidRows.Any(Function(p) Not p.IsSobezZNull AndAlso p.SobezZ <> String.Empty)
        End If
        If result Then
            result = Not Positionen.ValidRows.Any(Function(p) Not p.IsSobezSNull AndAlso p.SobezS <> String.Empty)
        End If
        If result Then
            result = Not Positionen.ValidRows.Any(Function(p) Not p.SchliessungenRow Is Nothing AndAlso p.SchliessungenRow.Sobez <> String.Empty)
        End If
        ' The characteristic loop runs even when result is already False. After the first
        ' characteristic it sees with result False, it exits and appends the Turbo message once,
        ' then stops scanning positions.
        For Each poRow As PositionenRow In Positionen.ValidRows
            For Each ergMerkRow As MerkmaleRow In poRow.ArtikelMerkmale
                ' And does not short-circuit, so StartsWith runs on every Auspraegung, not only on
                ' SAT rows.
                If ergMerkRow.Merkmal = "SAT" And ergMerkRow.Auspraegung.StartsWith("AX") Then
                    result = False
                End If

                If ergMerkRow.Merkmal.ToUpper.Contains("VDS") Then
                    result = False
                End If

                If ergMerkRow.Auspraegung.ToUpper.Contains("VDS") Then
                    result = False
                End If

                If ergMerkRow.Merkmal.ToUpper.Contains("BSB") Then
                    result = False
                End If

                If ergMerkRow.Auspraegung.ToUpper.Contains("BSB") Then
                    result = False
                End If

                If ergMerkRow.Merkmal.ToUpper = "V" Then
                    result = False
                End If

                If ergMerkRow.Merkmal.ToUpper = "GE" And (ergMerkRow.Auspraegung = "1" Or ergMerkRow.Auspraegung = "2" Or ergMerkRow.Auspraegung = "3") Then
                    result = False
                End If
                If Not result Then Exit For
            Next
            If Not result Then
                fehlermeldung = fehlermeldung & ControlChars.NewLine & Resources.CheckOrder_Turbo_Articles
                Exit For
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Decides whether the whole order may go Turbo. It needs order type Neu, at least one
    ''' installation whose first row isn't ProfilAusfuehrung 14, an empty Hinweis, and functions
    ''' present unless the type is LikoTec. Then come the closure limits, a total quantity of at
    ''' most 100, and the article checks. Any failure before the quantity step returns early.
    ''' </summary>
    Function CheckTurboPossible(ByRef fehlermeldung As String) As Boolean
        ' Starts true only for the PRIDARIX manufacturer. Later checks can only lower it.
        Dim result As Boolean = Me.Kopf.Hersteller(True) = Hersteller.PRIDARIX
        If Me.AuftragsKopf(0).AuftragsArt <> Common.Enums.AuftragsArt.Neu Then
            result = False
        End If
        If Me.AnlagenKopf.Rows.Count = 0 Then
            result = False
        Else
            If Not Me.AnlagenKopf(0).IsProfilAusfuehrungNull AndAlso Me.AnlagenKopf(0).ProfilAusfuehrung = "14" Then
                result = False
            End If
        End If
        If Not String.IsNullOrEmpty(Me.AuftragsKopf(0).Hinweis) Then
            result = False
            fehlermeldung &= ControlChars.NewLine & Resources.CheckOrder_Turbo_Hinweis
        End If
        If Not Me.AnlagenTyp = Common.AnlagenTyp.LikoTec Then
            If Me.Funktionen.Rows.Count = 0 Then
                result = False
                fehlermeldung &= ControlChars.NewLine & Resources.CheckOrder_Turbo_FunctionsEmpty
            End If
        End If
        Dim counterHS As Integer = 0
        Dim counterGFS As Integer = 0
        Dim counterGS As Integer = 0
        For Each shl As SchliessungenRow In Me.Schliessungen.Where(Function(s) s.IsValid AndAlso Not s.IsSchliessungsArtIDNull)
            Select Case shl.SchliessungsArtID
                Case "HS"
                    counterHS += 1
                Case "Z"
                    counterGFS += 1
                Case "M"
                    result = False
                Case "GS"
                    counterGS += 1
                Case "E"
                    counterGS += 1
                Case "I"
                    counterGS += 1
            End Select
            If counterHS > 6 Or counterGFS > 1 Or counterGS > 60 Then
                result = False
                Exit For
            End If
            ' GFS as the art id, or in the name in any case, fails with the GFS message and ends
            ' the scan.
            If shl.SchliessungsArtID = "GFS" Then
                result = False
                fehlermeldung &= ControlChars.NewLine & Resources.CheckOrder_Turbo_GFS
                Exit For
            End If
            If Not shl.IsBezeichnungNull AndAlso shl.Bezeichnung.ToUpper.Contains("GFS") Then
                result = False
                fehlermeldung &= ControlChars.NewLine & Resources.CheckOrder_Turbo_GFS
                Exit For
            End If

            ' Z and M closures need a linked function whose art id is "I". Without one, a message
            ' is added and the scan continues, so several such messages can build up.
            If shl.SchliessungsArtID = "Z" Or shl.SchliessungsArtID = "M" Then
                Dim istInitialisierung As Boolean = False
                For Each funktion As FunktionenRow In shl.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId
                    If funktion.SchliessungsArtID = "I" Then
                        istInitialisierung = True
                        Exit For
                    End If
                Next
                If Not istInitialisierung Then
                    fehlermeldung &= ControlChars.NewLine & Resources.CheckOrder_ZMWithoutFunctions
                    result = False
                End If
            End If
        Next
        If Not result Then
            ' Trim removes only leading and trailing CR and LF, which drops the NewLine put before
            ' the first message and keeps the inner separators.
            fehlermeldung = fehlermeldung.Trim(ControlChars.Cr, ControlChars.Lf)
            Return result
        End If

        Dim counterGes As Integer = 0
        ' Adds up AnzahlZ over valid positions; for example 60 plus 50 is 110, which exceeds 100
        ' and fails without a message.
        For Each posRow As PositionenRow In Me.Positionen.Where(Function(p) p.IsValid)
            counterGes += posRow.AnzahlZ
            If counterGes > 100 Then
                result = False
                Exit For
            End If
        Next
        If Not result Then
            fehlermeldung = fehlermeldung.Trim(ControlChars.Cr, ControlChars.Lf)
            Return result
        Else
            ' The article check runs only when every earlier test passed, and it appends its own
            ' message when it fails.
            If Not Me.CheckTurboArticle(fehlermeldung) Then
                result = False
            End If
            fehlermeldung = fehlermeldung.Trim(ControlChars.Cr, ControlChars.Lf)
            Return result
        End If
    End Function

#End Region


End Class
