' Parses a fixed-column string into separate properties. Each constructor first resets every
' property through Initialisieren and then calls WerteEinstellen. That method repairs the string
' with RepairSikaString, cuts the fields out by position, and derives BU and WertPA. Input that is
' Nothing, or shorter than 57 characters, keeps the defaults. Any exception during parsing resets
' everything again, so SikaOk is True only after a complete parse. The optional Autokorrektur
' table can replace WertPA for strings that carry no numeric value.
Imports PRIDARIX.CyriVik.DataAccessLayer

''' <summary>
''' Aufbereitung eines Sika-Strings
''' </summary>
Public Class Sika
    ''' <summary>
    ''' RepairSikaString cuts strings to this length, so despite the name it acts as the maximum
    ''' kept length.
    ''' </summary>
    Const MinStrLen As Integer = 64

    Public Sub New(sikaString As String)
        Initialisieren()
        WerteEinstellen(sikaString)
    End Sub

    ''' <summary>
    ''' Unlike the one-argument constructor, this one allows the Profil-to-WertPA lookup when the
    ''' tail holds no number.
    ''' </summary>
    Public Sub New(sikaString As String, autokorrektur As DsArtikel.AutokorrekturDataTable)
        Initialisieren()
        WerteEinstellen(sikaString, autokorrektur)
    End Sub

    Public Property SikaString As String
    Public Property AnlagenNummer As String
    Public Property AnlagenArt As String
    Public Property AnlagenSystem As String
    Public Property ZertifikatNummer As String
    Public Property Profil As String
    Public Property ZertifikatsDatum As Date
    Public Property Teilungsbezeichnung As String
    Public Property FirmenCode As String
    Public Property WertPA As String
    Public Property Herkunft As String
    Public Property AnlagenJahr As String
    Public Property SVA As Boolean
    Public Property BU As ArtikelBu
    Public Property SikaOk As Boolean


    Private Sub WerteEinstellen(ByVal sikaStr As String, Optional ByVal autokorrektur As DsArtikel.AutokorrekturDataTable = Nothing)

        If Not IsNothing(sikaStr) Then
            ' The length is checked before the repair. If stripping shortens the string below a
            ' needed column, Substring throws and the catch below resets all values.
            If sikaStr.Length >= 57 Then ' Es kann sein das das Ende des Strings fehlt.
                Try
                    sikaStr = RepairSikaString(sikaStr)
                    SikaString = sikaStr
                    ' The columns are 0-9 number, 10-12 Art, 13-22 System, 23-25 certificate,
                    ' 26-35 Profil, 36-43 date, 44-53 Teilung, 54-56 firm code, and from 57 the
                    ' optional tail.
                    AnlagenArt = SikaString.Substring(10, 3).Replace("Y"c, "Z"c).Trim
                    AnlagenSystem = SikaString.Substring(13, 10).Trim
                    SVA = AnlagenArt.ToUpper = "SVA"

                    AnlagenNummer = SikaString.Substring(0, 10).Trim
                    ' A leading 5 is dropped only for 7 or 9 character numbers, so "5123456"
                    ' becomes "123456".
                    If AnlagenNummer.Length = 7 OrElse AnlagenNummer.Length = 9 Then
                        If AnlagenNummer.StartsWith("5") Then
                            AnlagenNummer = AnlagenNummer.Substring(1, AnlagenNummer.Length - 1)
                        End If
                    End If

                    ZertifikatNummer = SikaString.Substring(23, 3).Trim
                    Profil = SikaString.Substring(26, 10).Trim
                    Teilungsbezeichnung = SikaString.Substring(44, 10).Trim
                    FirmenCode = SikaString.Substring(54, 3).Trim
                    FirmenCode = FirmenCode.Replace("Y"c, "Z"c)


                    Try
                        ' The eight characters are first parsed as they stand. If that fails, dots
                        ' are inserted, so "01022020" becomes "01.02.2020". If that also fails,
                        ' the date is left as Nothing, which is the Date default.
                        ZertifikatsDatum = Convert.ToDateTime(SikaString.Substring(36, 8))
                    Catch
                        Try
                            ZertifikatsDatum = Convert.ToDateTime(String.Format("{0}.{1}.{2}", SikaString.Substring(36, 2), SikaString.Substring(38, 2), SikaString.Substring(40, 4)))
                        Catch
                            ZertifikatsDatum = Nothing
                        End Try
                    End Try

                    ' When the tail is cut short, fields read before the failing Substring keep
                    ' their new values and later ones stay at their defaults.
                    Try
                        WertPA = SikaString.Substring(57, 2)

                        ' A value of "00" on systems P0, P5 or P6 is treated as "31", which the BU
                        ' decision below then classes as VA.
                        If WertPA = "00" And (AnlagenSystem = "P0" Or AnlagenSystem = "P5" Or AnlagenSystem = "P6") Then
                            WertPA = "31"
                        End If

                        Herkunft = SikaString.Substring(59, 1)
                        AnlagenJahr = SikaString.Substring(61, 4)

                    Catch
                        ' Das Ende gibt es nicht immer
                    End Try


                    ' A numeric WertPA above 50 gives SV and anything else gives VA, so "55" gives
                    ' SV and "31" gives VA. An empty WertPA, as when the tail is missing, falls to
                    ' the Profil branch.
                    If IsNumeric(WertPA) And WertPA.Trim.Length > 0 Then
                        If CInt(WertPA) > 50 Then
                            BU = ArtikelBu.SV

                            If WertPA = "60" Then
                                AnlagenSystem = "SP6"
                            End If
                        Else
                            BU = ArtikelBu.VA
                        End If
                    Else

                        If Profil.Trim.Length > 0 Then
                            ' Glasdicke ist im Profil enthalten
                            BU = ArtikelBu.SV

                            If Not autokorrektur Is Nothing Then
                                If autokorrektur.Rows.Count > 0 Then
                                    Dim query As DsArtikel.AutokorrekturRow
                                    ' SingleOrDefault throws when two rows match, and the outer
                                    ' catch then resets the object. BU has already been set to SV
                                    ' and is not recalculated from the replaced WertPA.
                                    query = autokorrektur.SingleOrDefault(Function(a) a.Typ = "PA" AndAlso a.ZuErsetzen = Profil)
                                    If Not query Is Nothing Then
                                        WertPA = query.ErsetzenDurch
                                    End If
                                End If
                            End If

                        Else
                            BU = ArtikelBu.STK
                        End If
                    End If

                    ' An SV result with no Art column is labelled "SER".
                    If AnlagenArt = String.Empty AndAlso BU = ArtikelBu.SV Then
                        AnlagenArt = "SER"
                    End If

                    ' This is reached only when no step above threw.
                    SikaOk = True

                Catch ex As Exception
                    SikaOk = False
                    Initialisieren()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing passes through unchanged. Otherwise the method strips % and _ from both ends, cuts
    ''' the string to MinStrLen, strips them again because the cut can expose new ones, and removes
    ''' CRLF pairs, so the result can be shorter than MinStrLen.
    ''' </summary>
    Private Shared Function RepairSikaString(oldString As String) As String
        If IsNothing(oldString) Then
            Return Nothing
        Else
            Dim NewSikaStr As String = oldString

            '% und _ werden unmittelbar hinter und vor dem String eingegeben, um dem Strichcode-Programm eine Möglichkeit zu geben, den String zu erkennen
            '
            'Sind sie nicht vorhanden so versucht das Strichcode-Programm den String zu ermitteln
            '
            'Es kommt manchmal tzv. dass sowohl ein % als auch ein _ vor dem String auftauchen und andererseits fehlt diese auch manchmal

            '%  Aus einem SuFu-Sika-String entsteht Ende  mit % oder es wird ein SuFu-Sika-String von Kunden als komplette Bezeichnung in den Baustellenordner kopiert
            NewSikaStr = NewSikaStr.Trim("%"c)
            '_  Aus einem SuFu-Sika-String entsteht Ende  mit _  anstatt %
            NewSikaStr = NewSikaStr.Trim("_"c)

            'ev. MinStrLen Zeichen kuerzen Uebernimmt i.d.R. die Sika-Bezeichnung
            If NewSikaStr.Length > MinStrLen Then
                NewSikaStr = NewSikaStr.Substring(0, MinStrLen)
            End If


            NewSikaStr = NewSikaStr.Trim("%"c)
            NewSikaStr = NewSikaStr.Trim("_"c)

            NewSikaStr = NewSikaStr.Replace(vbCrLf, "")

            'Wenn ein Sika String die Lagerstellen AEP***, dann Probleme beim Auslesen und Folgeproblem beim Lagerorteausgang
            If NewSikaStr.Contains("AEP") AndAlso NewSikaStr.Contains("AEP10") = False Then
                NewSikaStr = NewSikaStr.Replace("AEP  ", "AEP10")
                NewSikaStr = String.Format("  {0}", NewSikaStr.TrimStart(" "c))
            End If

            Return NewSikaStr
        End If
    End Function


    ''' <summary>
    ''' Called before every parse and after a failed one, so no partial values from an earlier or
    ''' failed parse remain.
    ''' </summary>
    Private Sub Initialisieren()
        SikaString = String.Empty
        SikaOk = False
        AnlagenNummer = String.Empty
        AnlagenArt = String.Empty
        AnlagenSystem = String.Empty
        ZertifikatNummer = String.Empty
        Profil = String.Empty
        ZertifikatsDatum = Nothing
        Teilungsbezeichnung = String.Empty
        FirmenCode = String.Empty
        WertPA = String.Empty
        Herkunft = String.Empty
        AnlagenJahr = String.Empty
        BU = ArtikelBu.STK
        SVA = False
    End Sub
End Class
