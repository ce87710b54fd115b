' Extends the order-position row with classification flags and with values stored as row
' attributes. Most Is and Contains properties test ArtikelNr, ArtikelString or the row's attribute
' rows, either against fixed article lists or against shared regular expressions. Broader
' decisions such as IsWebHostingPosition, IsMechanicalWebHostingPosition and
' ExportInCylinderSection chain those smaller tests in a fixed order, and the first matching
' exclusion decides. Several properties keep their value as an internal attribute whose key starts
' with an underscore: they read it through GetMerkmalsWertByMerkmal, write it through
' SetMerkmalUnique or remove it through DeleteMerkmal. ArtikelMerkmale hides these internal keys
' from the article attribute checks.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.Common.BasicHelper
Imports PRIDARIX.CyriVik.DataAccessLayer.TableValues.AnlagenKopf

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    Partial Public Class PositionenRow
        Inherits Global.System.Data.DataRow

#Region "Private Fields"

#End Region

#Region "Public Properties"

        ''' <summary>
        ''' True when any valid article attribute with key V (case-insensitive) has a value
        ''' containing E, B, G or P anywhere. For example, a V value of PR matches because of its P.
        ''' Internal attributes are never looked at, because ArtikelMerkmale filters them out.
        ''' </summary>
        Public ReadOnly Property IsElectronic As Boolean
            Get
                Return Me.ArtikelMerkmale.Any(
                    Function(row) row.IsValid AndAlso
                                  row.Merkmal.ToUpper = "V" AndAlso
                                  (row.Auspraegung.ToUpper.Contains("E") OrElse
                                   row.Auspraegung.ToUpper.Contains("B") OrElse
                                   row.Auspraegung.ToUpper.Contains("G") OrElse
                                   row.Auspraegung.ToUpper.Contains("P")))
            End Get
        End Property

        Public ReadOnly Property IsDoppelZyl As Boolean
            Get
                ' Any article number ending in 531 counts as a double cylinder except 1531 itself,
                ' so 2531 or X531 match. The Select then covers the short codes that carry no
                ' numeric suffix.
                If ArtikelNr.EndsWith("531") AndAlso ArtikelNr <> "1531" Then Return True
                Select Case ArtikelNr
                    Case "P031", "DZ", "DC", "DCEU", "DC EU", "PDZ"
                        Return True
                    Case Else
                        Return False
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Checks three sources in turn: the 534 suffix, a fixed list of codes, then the
        ''' attributes. A non-empty KNF attribute, or an L attribute whose value contains K, also
        ''' marks the row as a knob cylinder.
        ''' </summary>
        Public ReadOnly Property IsKnaufZyl As Boolean
            Get
                If ArtikelNr.EndsWith("534") Then Return True
                Select Case ArtikelNr
                    Case "P034", "KNF", "BCEU", "BC EU", "BTN", "PKZ"
                        Return True
                    Case Else
                        If Me.GetMerkmalsWertByMerkmal("KNF") <> String.Empty Then
                            Return True
                        Else
                            If Me.GetMerkmalsWertByMerkmal("L").Contains("K") Then
                                Return True
                            Else
                                Return False
                            End If
                        End If
                End Select
            End Get
        End Property

        Public ReadOnly Property IsHalbZyl As Boolean
            Get
                If ArtikelNr.EndsWith("532") Then Return True
                Select Case ArtikelNr
                    ' The empty string is part of this list, so a position without an article
                    ' number is classed as a half cylinder.
                    Case "P032", "", "HZ", "HC", "PHZ", "HCEU", "HC EU" : Return True
                    Case Else : Return False
                End Select
            End Get
        End Property

        Public ReadOnly Property IsSchluessel As Boolean
            Get
                ' Delegates to the shared function so that the same code list can also be checked
                ' for a bare article string without a row.
                Return IsSchluesselArtikel(ArtikelNr)
            End Get
        End Property

        ''' <summary>
        ''' Upper-cases the input and compares it exactly against fixed key codes plus
        ''' CommonKeyArticle and the short codes SL and MK. So s101 matches after upper-casing, but
        ''' S101X does not. The input must not be Nothing, because ToUpper is called on it.
        ''' </summary>
        Public Shared Function IsSchluesselArtikel(ByVal artikelStr As String) As Boolean

            'Nicht in eigener Klasse modelliert, deshalb hardcodiert um Zeit zu sparen
            artikelStr = artikelStr.ToUpper
            Select Case artikelStr
                Case "S101", "S102", "S103", "S104", "S105", "S106", "S107", "S109", "S110", "S113",
                     "S130", "S141", "S142"
                    Return True
                Case "G101", "G102"
                    Return True
                Case "H101", "H102"
                    Return True
                Case "P101", "P102", "P103"
                    Return True
                Case "N109", "N110", "N111", "N112"
                    Return True
                Case "R101", "R102"
                    Return True
                Case "V109"
                    Return True
                Case "W106"
                    Return True
                Case "Y102"
                    Return True
                Case "8912"
                    Return True
                Case CommonKeyArticle, "SL", "MK"
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        Public ReadOnly Property IsProgrammierSchluessel As Boolean
            Get
                Dim arti As String = ArtikelNr
                ' Only the first four characters are compared, so an article number such as S130AB
                ' is treated like S130.
                If arti.Length > 4 Then
                    arti = arti.Substring(0, 4)
                End If

                If (arti = "S130") Then
                    Return True
                End If
                ' V109, N109 and N110 count as programming keys only when the article string
                ' contains the text V=PR, V=PSM or V=PN. For example, an article string holding
                ' V=PRX matches through V=PR.
                If (arti = "V109" OrElse arti = "N109" OrElse arti = "N110") AndAlso (Me.ArtikelString.Contains("V=PR") Or Me.ArtikelString.Contains("V=PSM") Or Me.ArtikelString.Contains("V=PN")) Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The three C-key flags each test the whole ArtikelString rather than ArtikelNr against
        ''' their own shared pattern, so text beyond the article number can affect the result.
        ''' </summary>
        Public ReadOnly Property IsMasterCKey As Boolean
            Get
                Return RegExMasterCKey.IsMatch(Me.ArtikelString)
            End Get
        End Property

        Public ReadOnly Property IsNormalCKey As Boolean
            Get
                Return RegExNormalCKey.IsMatch(Me.ArtikelString)
            End Get
        End Property

        Public ReadOnly Property IsSubMasterCKey As Boolean
            Get
                Return RegExSubMasterCKey.IsMatch(Me.ArtikelString)
            End Get
        End Property

        Public ReadOnly Property IsProgrammierGeraet As Boolean
            Get
                ' An empty ArtikelNr returns False without consulting the pattern. The other
                ' article-number flags below follow the same guard-then-pattern order.
                If (Me.ArtikelNr = String.Empty) Then Return False
                Return RegExProgDevice.IsMatch(Me.ArtikelNr)
            End Get
        End Property

        Public ReadOnly Property IsEinzelteil As Boolean
            Get
                If (Me.ArtikelNr = String.Empty) Then Return False
                ' Besides the shared pattern, the exact article numbers 1600 and NTS1 also count
                ' as single parts.
                Return RegExEinzelteil.IsMatch(Me.ArtikelNr) OrElse {"1600", "NTS1"}.Contains(Me.ArtikelNr)
            End Get
        End Property

        Public ReadOnly Property IsWebHostingLizenz As Boolean
            Get
                If (Me.ArtikelNr = String.Empty.ToUpper) Then Return False
                Dim gaa = RegExWebHosting.IsMatch(Me.ArtikelNr)
                Return gaa
            End Get
        End Property

        Public ReadOnly Property IsLocalHostingLizenz As Boolean
            Get
                If (Me.ArtikelNr = String.Empty.ToUpper) Then Return False
                Return RegExLocalHosting.IsMatch(Me.ArtikelNr)
            End Get
        End Property

        Public ReadOnly Property IsRemoteProgrammierGeraet As Boolean
            Get
                If (Me.ArtikelNr = String.Empty.ToUpper) Then Return False
                Return RegExRemoteProgDevice.IsMatch(Me.ArtikelNr)
            End Get
        End Property

        ''' <summary>
        ''' ExportInCylinderSection uses this flag to keep software articles out of the cylinder
        ''' section.
        ''' </summary>
        Public ReadOnly Property IsSoftwareArticleForCliqSlb As Boolean
            Get
                If (Me.ArtikelNr = String.Empty.ToUpper) Then Return False
                Return RegExSoftwareArticleForCliqSlb.IsMatch(Me.ArtikelNr)
            End Get
        End Property

        ''' <summary>
        ''' Decides whether the position belongs to web hosting. It first checks the exclusions: a
        ''' blank article string, a cylinder-group pseudo position, a local hosting licence,
        ''' programming devices and single parts. Because these come first, an electronic single
        ''' part still returns False. Only then do the inclusions apply: electronic attributes,
        ''' programming keys, or an ELS or EMA_Schaefer plant type.
        ''' </summary>
        Public ReadOnly Property IsWebHostingPosition(Optional ByVal anlTyp As AnlagenTyp = 0) As Boolean
            Get
                ' A zero argument means no override, so the row's own AnlagenTyp is used. Passing
                ' a type lets callers evaluate the same position for another technology.
                If IsNothing(anlTyp) OrElse anlTyp = 0 Then anlTyp = Me.AnlagenTyp

                ' An article string made only of whitespace counts as blank.
                If String.IsNullOrWhiteSpace(ArtikelString.Trim) Then Return False

                If IsCylinderGroupPseudoposition Then Return False

                If IsLocalHostingLizenz Then Return False

                If IsProgrammierGeraet Then Return False
                If IsRemoteProgrammierGeraet Then Return False

                If IsEinzelteil Then Return False

                ' Artikel mit V-Merkmal B, E, G, P oder Elektronik
                If IsElectronic Then Return True

                If IsProgrammierSchluessel Then Return True

                ' For ELS and EMA_Schaefer plants, every position that passed the exclusions is
                ' web hosted. For example, a plain mechanical cylinder in an ELS plant returns
                ' True here.
                If {AnlagenTyp.ELS, AnlagenTyp.EMA_Schaefer}.Contains(anlTyp) Then Return True

                Return False
            End Get
        End Property

        ''' <summary>
        ''' => Option "MechInWebManager"=2 ("Nur Schlüssel"), MechInWebManager=3 ("Zylinder und Schlüssel")
        ''' </summary>
        Public ReadOnly Property IsMechanicalWebHostingPosition(Optional ByVal anlTyp As AnlagenTyp = 0) As Boolean
            Get
                ' Without a linked closing row nothing counts as mechanical web hosting. This
                ' check also comes before the later IsGruppenschluessel access on that row.
                If (IsNothing(Me.SchliessungenRow)) Then Return False
                If IsNothing(anlTyp) OrElse anlTyp = 0 Then anlTyp = Me.AnlagenTyp

                ' At plant header level, the values Unknown and Ohne switch mechanical web hosting
                ' off entirely.
                If ({MechInWebManager.Unknown, MechInWebManager.Ohne}.Contains(Me.AnlagenKopfRow.MechInWebManager)) Then Return False

                ' Positions already claimed by IsWebHostingPosition for the same anlTyp are
                ' excluded, so the two flags cannot both be True for one argument.
                If Me.IsWebHostingPosition(anlTyp) Then Return False

                If IsCylinderGroupPseudoposition Then Return False

                If IsLocalHostingLizenz Then Return False

                If IsProgrammierGeraet Then Return False
                If IsRemoteProgrammierGeraet Then Return False

                If IsEinzelteil Then Return False

                ' Artikel mit V-Merkmal B, E, G, P oder Elektronik
                If (Me.IsElectronic) Then Return False
                ' With anlTyp ELS, IsWebHostingPosition already claims every non-excluded position
                ' that has a non-blank article string. The ELS branches below are therefore
                ' reached only by positions whose ArtikelString is blank. Under
                ' ZylinderUndSchluessel, every such position qualifies.
                If (anlTyp = AnlagenTyp.ELS And Me.AnlagenKopfRow.MechInWebManager = MechInWebManager.ZylinderUndSchluessel) Then Return True

                ' Under NurSchluessel only key-like positions qualify: a key article, a group-key
                ' closing, or any key quantity AnzahlS above zero.
                If (anlTyp = AnlagenTyp.ELS And Me.AnlagenKopfRow.MechInWebManager = MechInWebManager.NurSchluessel) Then
                    If Me.IsSchluessel Then Return True
                    If Me.SchliessungenRow.IsGruppenschluessel Then Return True
                    If Me.AnzahlS > 0 Then Return True
                    Return False
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' Decides whether the position is written to the cylinder section for the given
        ''' technology. Everything that is not a cylinder or key article is rejected first: pseudo
        ''' positions, rows marked CG, programming keys and devices, licences, software articles,
        ''' single parts and article numbers starting with XS.
        ''' </summary>
        Public ReadOnly Property ExportInCylinderSection(ByVal technologie As AnlagenTyp) As Boolean
            Get
                If IsCylinderGroupPseudoposition OrElse Me.AuftragskennzeichenID = "CG" Then
                    Return False
                End If

                If IsProgrammierSchluessel Then Return False
                If IsProgrammierGeraet Then Return False
                If IsWebHostingLizenz Then Return False
                If IsLocalHostingLizenz Then Return False
                If IsSoftwareArticleForCliqSlb Then Return False

                If IsRemoteProgrammierGeraet Then Return False
                If IsEinzelteil Then Return False
                If Not String.IsNullOrEmpty(ArtikelNr) AndAlso ArtikelNr.StartsWith("XS") Then Return False

                ' For technologies other than ELS and EMA_Schaefer, the position also needs a
                ' closing row and an electronic closing row whose ESchliessungsArt is 3. For ELS
                ' and EMA_Schaefer, any position that passed the exclusions is exported.
                If Not (technologie = AnlagenTyp.ELS Or technologie = AnlagenTyp.EMA_Schaefer) Then
                    If IsNothing(SchliessungenRow) Then Return False
                    If IsNothing(ESchliessungenRow) Then Return False
                    If ESchliessungenRow.ESchliessungsArt <> 3 Then
                        Return False
                    End If
                End If

                Return True
            End Get
        End Property

        Public ReadOnly Property IsDynamicKey As Boolean
            Get
                ' Like the C-key flags, this tests the full ArtikelString, not just the article
                ' number.
                Return RegExDynamicKey.IsMatch(Me.ArtikelString)
            End Get
        End Property

        Public ReadOnly Property IsBlindCylinder As Boolean
            Get
                If (Me.ArtikelNr = String.Empty) Then Return False
                Return RegExBlindCylinder.IsMatch(Me.ArtikelNr)
            End Get
        End Property

        ''' <summary>
        ''' Stored as the internal attribute _SeiteZeile. The leading underscore keeps it out of
        ''' ArtikelMerkmale and therefore out of the article attribute checks.
        ''' </summary>
        Public Property SeiteZeileKomplett As String
            Get
                Return Me.GetMerkmalsWertByMerkmal("_SeiteZeile")
            End Get
            Set(ByVal Value As String)
                Me.SetMerkmalUnique("_SeiteZeile", Value)
            End Set
        End Property

        ''' <summary>
        ''' Uses the same internal-attribute storage as SeiteZeileKomplett, under the key _Status.
        ''' </summary>
        Public Property LieferstatusTDB As String
            Get
                Return Me.GetMerkmalsWertByMerkmal("_Status")
            End Get
            Set(ByVal Value As String)
                Me.SetMerkmalUnique("_Status", Value)
            End Set
        End Property

        Public ReadOnly Property TeilungTDB As String
            Get
                ' Returns an empty string rather than reading through a missing closing row.
                If Me.SchliessungenRow Is Nothing Then Return String.Empty

                Return Me.SchliessungenRow.TeilungTDB
            End Get
        End Property

        Public ReadOnly Property HasArticleData As Boolean
            Get
                ' Any Z or S quantity, or a non-blank article string, counts as article data. For
                ' example, AnzahlZ 0, AnzahlS 0 and an ArtikelString of a single space gives
                ' False.
                Return Me.AnzahlZ > 0 OrElse Me.AnzahlS > 0 OrElse Me.ArtikelString.Trim.Length > 0
            End Get
        End Property

        Public ReadOnly Property HasDescription As Boolean
            Get
                Return Me.Bezeichnung1().Trim.Length > 0 OrElse Me.Bezeichnung2.Trim.Length > 0
            End Get
        End Property

        Public ReadOnly Property IsEmpty As Boolean
            Get
                ' An empty position has no article data, no description, no closing row and a
                ' blank Kommission. IsTextPos differs by requiring a description and by not
                ' looking at Kommission.
                Return Not Me.HasArticleData AndAlso Not HasDescription AndAlso IsNothing(SchliessungenRow) AndAlso
                       String.IsNullOrWhiteSpace(Kommission)
            End Get
        End Property

        Public ReadOnly Property IsTextPos As Boolean
            Get
                Return Not Me.HasArticleData AndAlso Me.HasDescription AndAlso Me.SchliessungenRow Is Nothing
            End Get
        End Property

        Public ReadOnly Property IsPlannedPosition As Boolean
            Get
                ' A planned position has a closing row, PositionenArt 0 and a total quantity of
                ' zero. For example, AnzahlS 2 and AnzahlZ 0 sum to 2, so that row is not planned.
                Return Not Me.SchliessungenRow Is Nothing AndAlso Me.PositionenArt = 0 AndAlso
                       Me.AnzahlS + Me.AnzahlZ = 0
            End Get
        End Property

        ''' <summary>
        ''' A potential dummy is a valid position with PositionenArt 0 that has neither article data
        ''' nor a description. It must also sit outside a calculation-only order and have no coding
        ''' functions attached. A position with no closing row at all qualifies immediately.
        ''' </summary>
        Public ReadOnly Property IsPotentialDummyPosition As Boolean
            Get
                If Not Me.IsValid() Then Return False
                If Me.PositionenArt <> 0 Then Return False

                If HasArticleData Then Return False
                If HasDescription Then Return False

                If Me.AuftragsKopfRow.CalculationOnly Then
                    Return False
                End If

                If SchliessungenRow Is Nothing Then
                    Return True
                Else
                    ' New coding keeps its functions on the closing row as X and Y functions. Old
                    ' coding keeps them on the electronic closing row through the X and Y foreign
                    ' keys. With old coding, a missing electronic closing row means the position
                    ' is not a dummy.
                    If SchliessungenRow.IsNewCoding Then
                        Return Not SchliessungenRow.GetXFunctions().Any() AndAlso
                               Not SchliessungenRow.GetYFunctions().Any
                    Else
                        Return Not ESchliessungenRow Is Nothing AndAlso
                               Not ESchliessungenRow.GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID().Any AndAlso
                               Not ESchliessungenRow.GetEFunktionenRowsByFK_ESchliessungen_YESchliessungenID().Any
                    End If
                End If
            End Get
        End Property

        Public ReadOnly Property HasSpos As Boolean
            Get
                ' The ID column is checked first, so SchliessungenRow is only read when a closing
                ' is linked. SPos must then be non-null and positive. HasSnr follows the same
                ' order for the closing number.
                Return Not IsSchliessungenIDNull() AndAlso Not SchliessungenRow.IsSPosNull() AndAlso SchliessungenRow.SPos > 0
            End Get
        End Property

        Public ReadOnly Property HasSnr As Boolean
            Get
                Return Not IsSchliessungenIDNull() AndAlso Not SchliessungenRow.IsSchliessungsNrNull() AndAlso Not String.IsNullOrEmpty(SchliessungenRow.SchliessungsNr)
            End Get
        End Property

        Public ReadOnly Property ContainsAhw As Boolean
            Get
                If Me.ArtikelNr = String.Empty Then Return False
                ' An ArtikelBU of 3 returns True both here and in ContainsTeile, so such a row
                ' counts as containing Ahw and parts at the same time.
                If Me.ArtikelBU = 3 Then Return True

                Return RegExContainsAhw.IsMatch(Me.ArtikelNr)
            End Get
        End Property

        Public ReadOnly Property ContainsTeile As Boolean
            Get
                If Me.ArtikelNr = String.Empty Then Return False
                If Me.ArtikelBU = 3 Then Return True

                Return RegExParts.IsMatch(Me.ArtikelNr)
            End Get
        End Property

        Public ReadOnly Property ContainsRohSchluessel As Boolean
            Get
                ' Only rows with a series profile are considered. After that, S100, or roh
                ' appearing case-insensitively in the article number, either description or the
                ' closing number, marks a raw key. For example, a Bezeichnung1 of Rohling matches.
                If String.IsNullOrWhiteSpace(Me.Serienprofil) Then Return False
                If Me.ArtikelNr = "S100" Then Return True

                Dim stringsToTest = {"roh"}

                If stringsToTest.Any(Function(s) Me.ArtikelNr.ToLower.Contains(s)) Then Return True

                If stringsToTest.Any(Function(s) Me.Bezeichnung1.ToLower.Contains(s) OrElse Me.Bezeichnung2.ToLower.Contains(s)) Then Return True

                If Not Me.SchliessungenRow Is Nothing AndAlso Not Me.SchliessungenRow.IsSchliessungsNrNull AndAlso
                    stringsToTest.Any(Function(s) Me.SchliessungenRow.SchliessungsNr.ToLower.Contains(s)) Then Return True

                Return False
            End Get
        End Property

        Public ReadOnly Property ContainsServiceZylinder As Boolean
            Get
                If String.IsNullOrWhiteSpace(Me.Serienprofil) Then Return False
                ' Requires a series profile. Then service, vsp or asp found in a description, in
                ' the value of an attribute whose key contains vsp, or in the closing number marks
                ' a service cylinder.
                If {"service", "vsp", "asp"}.Any(
                    Function(s)
                        Return Me.Bezeichnung1.ToLower.Contains(s) OrElse
                                Me.Bezeichnung2.ToLower.Contains(s) OrElse
                                ArtikelMerkmale.Any(Function(m) m.Merkmal.ToLower.Contains("vsp") AndAlso m.Auspraegung.ToLower.Contains(s)) OrElse
                                (Not Me.SchliessungenRow Is Nothing AndAlso Not Me.SchliessungenRow.IsSchliessungsNrNull AndAlso
                                Me.SchliessungenRow.SchliessungsNr.ToLower.Contains(s))
                    End Function) Then Return True

                ' Closing numbers are compared whole after upper-casing, so sp5 matches but SP50
                ' does not.
                Dim stringsToTest = {"SSK6", "STK5", "SSK5", "SP0", "SP5", "SP6", "SSP6"}

                If Not Me.SchliessungenRow Is Nothing AndAlso Not Me.SchliessungenRow.IsSchliessungsNrNull AndAlso
                  stringsToTest.Contains(Me.SchliessungenRow.SchliessungsNr.ToUpper) Then Return True

                ' A double cylinder with a cylinder quantity, no key quantity and a series profile
                ' starting with V7 or V9 also counts as a service cylinder.
                If Me.IsDoppelZyl AndAlso Me.AnzahlZ > 0 AndAlso Me.AnzahlS = 0 Then
                    If Me.Serienprofil.StartsWith("V7") OrElse Me.Serienprofil.StartsWith("V9") Then Return True
                End If

                Return False
            End Get
        End Property

        Public ReadOnly Property ContainsTeileOrAhw As Boolean
            Get
                ' Also True for raw keys and service cylinders, not only for Ahw and parts.
                Return Me.ContainsAhw OrElse Me.ContainsTeile OrElse Me.ContainsRohSchluessel OrElse Me.ContainsServiceZylinder
            End Get
        End Property

        Public ReadOnly Property ContainsSerie As Boolean
            Get
                ' A series profile alone is enough. Without one, only the ArtikelBU 3 shortcut or
                ' a pattern match from ContainsTeileOrAhw can still make this True, since the
                ' raw-key and service checks require a profile.
                Return Not String.IsNullOrWhiteSpace(Me.Serienprofil) OrElse Me.ContainsTeileOrAhw
            End Get
        End Property

        Public ReadOnly Property ArtikelMerkmale As IEnumerable(Of MerkmaleRow)
            Get
                ' Leaves out internal attributes, meaning keys starting with an underscore, as
                ' used by the attribute-backed properties here, or keys starting with ii.
                Return Me.GetMerkmaleValidRows().Where(Function(m) Not m.Merkmal.StartsWith("_") AndAlso Not m.Merkmal.StartsWith("ii"))
            End Get
        End Property

        Public ReadOnly Property ArtikelMerkmaleInklInternals As IEnumerable(Of MerkmaleRow)
            Get
                Return Me.GetMerkmaleValidRows()
            End Get
        End Property


        Public ReadOnly Property HasNewCoding As Boolean
            Get
                Return Me.HasNewMechCoding OrElse Me.HasNewElecCoding
            End Get
        End Property

        Public ReadOnly Property HasNewMechCoding As Boolean
            Get
                ' Kennzeichen F marks new mechanical coding even when no closing row is linked.
                If Not IsAuftragskennzeichenIDNull() AndAlso AuftragskennzeichenID = "F" Then
                    Return True
                End If

                If IsSchliessungenIDNull() Then
                    Return False
                Else
                    If Me.SchliessungenRow.IsNewCoding Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
        End Property

        Public ReadOnly Property HasNewElecCoding As Boolean
            Get
                ' A linked electronic closing always means new electronic coding. Otherwise
                ' programming keys, remote programming devices, article numbers matching the
                ' shared article pattern, or an article string with an electronic feature also
                ' count.
                If Not IsESchliessungenIDNull() Then
                    Return True
                Else
                    If IsProgrammierSchluessel OrElse IsRemoteProgrammierGeraet Then
                        Return True
                    End If

                    If RegExCliqArticle.IsMatch(Me.ArtikelNr) Then
                        Return True
                    End If

                    If RegExElectronicFeature.IsMatch(ArtikelString) Then
                        Return True
                    End If
                    Return False
                End If
            End Get
        End Property

        Public ReadOnly Property MayHasNewCoding As Boolean
            Get
                ' Kommission and both descriptions are joined without separators and searched as
                ' one text by BasicHelper.CheckForKeyWords.
                If BasicHelper.CheckForKeyWords(Me.Kommission & Me.Bezeichnung1 & Me.Bezeichnung2) Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' After the first read, the attribute value is cached in _lineColor. The setter clears the
        ''' cache before writing, so the next read reloads the stored value.
        ''' </summary>
        Public Property LineColor() As String
            Get
                If Not IsNothing(_lineColor) Then Return _lineColor
                _lineColor = Me.GetMerkmalsWertByMerkmal("_PositionsLineColor")
                Return _lineColor
            End Get
            Set(ByVal Value As String)
                _lineColor = Nothing
                Me.SetMerkmalUnique("_PositionsLineColor", Value)
            End Set
        End Property


        Public Property ComplaintReason() As Integer
            Get
                ' Stored as text under _ComplaintReason. A missing or empty value reads as 0, and
                ' setting 0 deletes the attribute, so 0 is never stored. CInt converts the stored
                ' text back to a number.
                Dim strCompReason As String = Me.GetMerkmalsWertByMerkmal("_ComplaintReason")
                If String.IsNullOrEmpty(strCompReason) Then
                    Return 0
                Else
                    Return CInt(strCompReason)
                End If
            End Get
            Set(ByVal Value As Integer)
                If IsNothing(Value) OrElse Value = 0 Then
                    Me.DeleteMerkmal("_ComplaintReason")
                Else
                    Me.SetMerkmalUnique("_ComplaintReason", Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rule as ComplaintReason: 0 means the _LieferKlammer attribute is
        ''' absent.
        ''' </summary>
        Public Property LieferKlammer() As Integer
            Get
                Dim lk As String = Me.GetMerkmalsWertByMerkmal("_LieferKlammer")
                If String.IsNullOrEmpty(lk) Then
                    Return 0
                Else
                    Return CInt(lk)
                End If
            End Get
            Set(ByVal Value As Integer)
                If IsNothing(Value) OrElse Value = 0 Then
                    Me.DeleteMerkmal("_LieferKlammer")
                Else
                    Me.SetMerkmalUnique("_LieferKlammer", Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Setting False deletes _isCustDoc, so the attribute exists only for True. CBool converts
        ''' the stored text back to a Boolean.
        ''' </summary>
        Public Property IsKundenLieferDoku() As Boolean
            Get
                Dim lk As String = Me.GetMerkmalsWertByMerkmal("_isCustDoc")
                If String.IsNullOrEmpty(lk) Then
                    Return False
                Else
                    Return CBool(lk)
                End If
            End Get
            Set(ByVal Value As Boolean)
                If IsNothing(Value) OrElse Value = False Then
                    Me.DeleteMerkmal("_isCustDoc")
                Else
                    Me.SetMerkmalUnique("_isCustDoc", Value)
                End If
            End Set
        End Property

        Public ReadOnly Property Herkunft As String
            Get
                If Me.IsKundenLieferDoku = True Then Return "K"
                Return "I"
            End Get
        End Property

        Public Property KundenLieferDokuKdnr() As String
            Get
                Return Me.GetMerkmalsWertByMerkmal("_CustDocCustNo")
            End Get
            Set(ByVal Value As String)
                Me.SetMerkmalUnique("_CustDocCustNo", Value)
            End Set
        End Property

        Public Property KundenLieferDokuAuftragsNr() As String
            Get
                Return Me.GetMerkmalsWertByMerkmal("_CustDocOrderNo")
            End Get
            Set(ByVal Value As String)
                Me.SetMerkmalUnique("_CustDocOrderNo", Value)
            End Set
        End Property

        ''' <summary>
        ''' Guid.Empty stands for absent: setting it deletes _originalId, and a missing attribute
        ''' reads back as Guid.Empty. Any other value is stored as text and parsed back with
        ''' Guid.Parse.
        ''' </summary>
        Public Property OriginalId() As Guid
            Get
                Dim strOriginalId As String = Me.GetMerkmalsWertByMerkmal("_originalId")
                If String.IsNullOrEmpty(strOriginalId) Then
                    Return Guid.Empty
                Else
                    Return Guid.Parse(strOriginalId)
                End If
            End Get
            Set(ByVal Value As Guid)
                If IsNothing(Value) OrElse Value = Guid.Empty Then
                    Me.DeleteMerkmal("_originalId")
                Else
                    Me.SetMerkmalUnique("_originalId", Value.ToString)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Cached in _factoryIndex in the same way as LineColor. The setter clears the cache before
        ''' storing the new value.
        ''' </summary>
        Public Property FactoryIndex As String
            Get
                If Not IsNothing(_factoryIndex) Then Return _factoryIndex
                _factoryIndex = Me.GetMerkmalsWertByMerkmal("_FactoryPositionIndex")
                Return _factoryIndex
            End Get
            Set(ByVal Value As String)
                _factoryIndex = Nothing
                Me.SetMerkmalUnique("_FactoryPositionIndex", Value.ToString)
            End Set
        End Property

        ''' <summary>
        ''' Kennzeichen B makes the position read-only. A cylinder-group pseudo position is also
        ''' read-only when its group carries a factory index.
        ''' </summary>
        Public ReadOnly Property IsReadOnly As Boolean
            Get
                If Not IsAuftragskennzeichenIDNull() AndAlso
                   Me.AuftragskennzeichenID = "B" Then Return True

                If Me.IsCylinderGroupPseudoposition Then
                    ' The null-conditional access yields Nothing when the electronic closing has
                    ' no group. Visual Basic string comparison treats Nothing as equal to
                    ' String.Empty, so such a row stays editable.
                    If Me.ESchliessungenRow.EGruppenRow?.FactoryIndex <> String.Empty Then Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' Copy and paste is always allowed when the order has no cylinder groups. Otherwise a
        ''' position inside a group, or a group pseudo position itself, is blocked. So is any
        ''' position with a valid group pseudo position at a higher AuftragsPositionNr. For example,
        ''' with a pseudo position at 30, position 10 is blocked, while position 40 is allowed if it
        ''' is not in a group.
        ''' </summary>
        Public ReadOnly Property IsCopyPastePossible As Boolean
            Get
                '1. No Cylinder Groups -> OK
                If Not MyDataSet.HasCylinderGroups Then Return True

                '2. Has CylinderGroups
                If MyDataSet.HasCylinderGroups Then
                    'Pseudopos is in a group -> FALSE
                    If Me.IsInCylinderGroup OrElse Me.IsCylinderGroupPseudoposition Then
                        Return False
                    Else
                        'Cylinder Groups are below => FALSE
                        If MyDataSet.Positionen.Any(Function(p) p.IsValid AndAlso p.AuftragsPositionNr > Me.AuftragsPositionNr AndAlso p.IsCylinderGroupPseudoposition) Then Return False
                    End If
                End If

                Return True
            End Get
        End Property

#End Region

    End Class

End Class
