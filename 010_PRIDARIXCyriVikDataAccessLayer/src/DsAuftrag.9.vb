' Extends the order dataset's header table and header row. The table part forwards row-deleting
' notifications as typed events and supplies an XML schema type that adds the dataset schema to a
' schema set only when no byte-identical copy is already there. The row part derives order flags
' and the order's technology from its own columns and its related position, card-string and plant
' rows. Most of these flags consider only children whose IsValid is true. Further typed properties
' keep their values as strings in the row's AuftragsDaten store, under fixed keys.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports log4net

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    Partial Public Class AuftragsKopfDataTable
        Inherits Global.System.Data.TypedTableBase(Of AuftragsKopfRow)

        ''' <summary>
        ''' The base handler runs first, so the untyped RowDeleting event fires before the typed
        ''' one. The typed event is raised only when a handler is attached, which is when the
        ''' backing field is not Nothing, and it carries the row cast to AuftragsKopfRow together
        ''' with the original action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AuftragsKopfRowDeletingEvent) Is Nothing) Then
                RaiseEvent AuftragsKopfRowDeleting(Me, New AuftragsKopfRowChangeEvent(CType(e.Row,AuftragsKopfRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' DataRowCollection.Remove takes the row out of the table at once instead of marking it
        ''' Deleted, so an adapter update will not see it as a deletion.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveAuftragsKopfRow(ByVal row As AuftragsKopfRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Builds a complex type with a lax xs:any sequence, one element for the XML Schema
        ''' namespace and one for the diffgram namespace. It also adds two fixed attributes that tie
        ''' the type to this dataset's namespace and table name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DsAuftrag = New DsAuftrag()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "AuftragsKopfDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' The serialized dataset schema is compared with every schema in the set that has the
            ' same target namespace. Sizes are compared first, and only schemas of equal length
            ' are then scanned byte by byte. When the scan reaches the end of s1, the schema
            ' counts as already present and the type is returned without adding a duplicate.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' The stream is reused for every candidate schema, so it is truncated
                        ' before each write. Otherwise bytes from the previous schema would remain
                        ' and the length check would fail.
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' This is reached when the namespace is absent or no stored schema matched, so the set
            ' gains the dataset schema exactly here.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class AuftragsKopfRow
        Inherits Global.System.Data.DataRow

        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                ' Gives Nothing when the table belongs to no dataset, and throws
                ' InvalidCastException when the owning dataset is of another type.
                Return CType(Table.DataSet, DsAuftrag)
            End Get
        End Property

        ''' <summary>
        ''' Round-trips through the numeric text of the enum. For a member whose value is 2, the
        ''' setter stores "2" in AuftragsArtID, and Enum.Parse turns "2" back into that member.
        ''' </summary>
        Public Property AuftragsArt() As AuftragsArt
            Get
                Return CType([Enum].Parse(GetType(AuftragsArt), AuftragsArtID), AuftragsArt)
            End Get
            Set(ByVal value As AuftragsArt)
                AuftragsArtID = value.ToString("d")
            End Set
        End Property

        ''' <summary>
        ''' Depends on Anlage, so the result is the default value of AnlagenTyp whenever the order
        ''' is linked to zero plants or to more than one.
        ''' </summary>
        Public ReadOnly Property AnlagenTyp As AnlagenTyp
            Get
                If Anlage IsNot Nothing Then
                    Return Anlage.AnlagenTyp
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Resolves the plant through the link rows, and only when exactly one link exists. Zero
        ''' links, or two or more, both give Nothing.
        ''' </summary>
        Public ReadOnly Property Anlage() As Dataaccesslayer.DsAuftrag.AnlagenKopfRow
            Get
                Dim rows = GetAuftragsKopf_AnlagenKopfRows()
                If rows.Length = 1 Then
                    Return rows(0).AnlagenKopfRow
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Projects every link row onto its parent plant row. The sequence is lazy and is evaluated
        ''' again on each enumeration.
        ''' </summary>
        Public ReadOnly Property MyAnlagen() As IEnumerable(Of AnlagenKopfRow)
            Get
                Return GetAuftragsKopf_AnlagenKopfRows.Select(Function(a) a.AnlagenKopfRow)
            End Get
        End Property

        ''' <summary>
        ''' True only for an order type that allows new object lockings and that has exactly one
        ''' linked plant, which must be SVA.
        ''' </summary>
        Public ReadOnly Property IsCalculationOnlyPossible As Boolean
            Get
                Return AuftragsArt.IsNewObjectLockingsAllowed AndAlso Anlage IsNot Nothing AndAlso Anlage.IsSVA
            End Get
        End Property

        Public ReadOnly Property IsDocuOnlyPossible As Boolean
            Get
                Return AuftragsArt.IsNewObjectLockingsAllowed AndAlso Anlage IsNot Nothing AndAlso Anlage.IsSVA
            End Get
        End Property
        Public ReadOnly Property ContainsSerie As Boolean
            Get
                ' The checks run in a fixed order. NeueSerie is always a series, and NeueAnlage
                ' and Sonstige never are, so the child rows are inspected only for other order
                ' types.
                If AuftragsArt = AuftragsArt.NeueSerie Then Return True
                If AuftragsArt = AuftragsArt.NeueAnlage OrElse AuftragsArt = AuftragsArt.Sonstige Then Return False
                'Serie wird durch Chr 27-35 im Si-Ka-String identifiziert (neue Geräte)
                If GetSikaStringsRows.Any(Function(s) s.IsValid AndAlso s.SiKaString.Substring(26, 9).Trim.Length > 1) Then Return True
                'Serie wird durch das Vormerkkennzeichen W = mechanische Serie wenn altes Objekt von KVG identifiziert
                If GetPositionenRows.Any(Function(p) p.IsValid AndAlso p.ContainsSerie) Then Return True
                Return False
            End Get
        End Property
        Public ReadOnly Property ContainsAhw As Boolean
            Get
                ' True as soon as one valid position reports a replacement part.
                Return GetPositionenRows.Any(Function(p) p.IsValid AndAlso p.ContainsAhw)
            End Get
        End Property
        Public ReadOnly Property ContainsRohSchluessel As Boolean
            Get
                ' Only Ersatzauftrag and NeueSerie orders can contain raw keys, so every other
                ' order type returns False without scanning its positions.
                If Me.AuftragsArt = AuftragsArt.Ersatzauftrag Or _
                    Me.AuftragsArt = AuftragsArt.NeueSerie Then
                    Return GetPositionenRows.Any(Function(p) p.IsValid AndAlso p.ContainsRohSchluessel)
                Else
                    Return False
                End If

            End Get
        End Property
        Public ReadOnly Property ContainsServiceZylinder As Boolean
            Get
                ' Uses the same order-type gate as ContainsRohSchluessel and then asks each valid
                ' position whether it contains a service cylinder.
                If Me.AuftragsArt = AuftragsArt.Ersatzauftrag Or _
                    Me.AuftragsArt = AuftragsArt.NeueSerie Then
                    Return GetPositionenRows.Any(Function(p) p.IsValid AndAlso p.ContainsServiceZylinder)
                Else
                    Return False
                End If

            End Get
        End Property

        Public ReadOnly Property ContainsLieferklammern As Boolean
            Get
                ' A delivery bracket counts only when its value is positive, so zero and negative
                ' values are treated as none.
                Return GetPositionenRows.Any(Function(p) p.IsValid AndAlso p.LieferKlammer > 0)
            End Get
        End Property
        Public ReadOnly Property ContainsPlanPositionsAbrufe As Boolean
            Get
                ' Code "A" marks a plan position call-off. The null check must come first, because
                ' reading a null column of a typed row throws.
                Return GetPositionenRows.Any(Function(p) p.IsValid AndAlso Not p.IsAuftragskennzeichenIDNull AndAlso _
                                             p.AuftragskennzeichenID = "A")
            End Get
        End Property
        Public ReadOnly Property ContainsFunktionWie As Boolean
            Get
                ' Code "F" marks a function-as item, and the null guard precedes the comparison
                ' for the same reason as in ContainsPlanPositionsAbrufe.
                Return GetPositionenRows.Any(Function(p) p.IsValid AndAlso Not p.IsAuftragskennzeichenIDNull AndAlso _
                                             p.AuftragskennzeichenID = "F")
            End Get
        End Property
        Public ReadOnly Property ContainsDeliveryDate As Boolean
            Get
                ' A delivery date counts as present as soon as one valid position has a non-null
                ' order date.
                Return GetPositionenRows.Any(Function(p) p.IsValid AndAlso Not p.IsPRIDARIXAuftragsDatumNull)
            End Get
        End Property
        Public ReadOnly Property ContainsOrderNo As Boolean
            Get
                ' A valid position counts when it has a non-null order number or a non-empty
                ' customer delivery document order number.
                Return GetPositionenRows.Any(Function(p) p.IsValid AndAlso (Not p.IsPRIDARIXAuftragsNrNull OrElse Not p.KundenLieferDokuAuftragsNr = String.Empty))
            End Get
        End Property
        ''' <summary>
        ''' Three sources are checked in turn: the positions' SobezS and SobezZ columns, the linked
        ''' plants, and the locking rows. The first hit returns True, and the later sources are not
        ''' read.
        ''' </summary>
        Public ReadOnly Property ContainsSobez As Boolean
            Get
                'Positionen
                If GetPositionenRows.Any(Function(p) p.IsValid AndAlso _
                                     ((Not p.IsSobezSNull AndAlso p.SobezS.Length > 0) OrElse _
                                      (Not p.IsSobezZNull AndAlso p.SobezZ.Length > 0))) Then
                    Return True
                End If
                'anlagenköpfe
                If MyAnlagen.AsEnumerable.Any(Function(ak) ak.IsValid AndAlso ak.HasSobez) Then
                    Return True
                End If
                'schliessungen
                If MySchliessungen.AsEnumerable.Any(Function(s) s.IsValid AndAlso s.HasSobez) Then
                    Return True
                End If
                Return False
            End Get
        End Property
        Public ReadOnly Property Technology() As Technologie
            Get
                 ' The first valid plant with any technology decides. Verso is checked before
                 ' eCLIQ, and eCLIQ before Elektronik, so a plant flagged for several gets the
                 ' earliest one.
                 For Each ak In MyAnlagen.AsEnumerable.Where(Function(r) r.IsValid)
                    If ak.IsVerso Then
                        Return Technologie.Verso
                    ElseIf ak.IseCliq Then
                        Return Technologie.eCLIQ
                    ElseIf ak.Elektronik Then
                        Return Technologie.Elektronik
                    End If
                Next
                ' Keine applies only when there are no positions at all. If only invalid positions
                ' exist, the sum on the next line is 0 and the result is Unbekannt.
                If GetPositionenRows.Any = False Then Return Technologie.Keine
                ' For example, two valid positions whose AnzahlZ and AnzahlS are all 0 sum to 0,
                ' so the result is Unbekannt.
                If GetPositionenRows.Where(Function(p) p.IsValid).Sum(Function(p) p.AnzahlZ + p.AnzahlS) < 1 Then Return Technologie.Unbekannt
                For Each p In GetPositionenRows().Where(Function(r) r.IsValid)
                    If p.ESchliessungenRow IsNot Nothing Then Return Technologie.Elektronik
                    ' A position counts as electronic when it has an electronic locking row, or
                    ' when it has a "V" feature whose value contains E, B or G. Both checks ignore
                    ' case. Without either, the result falls through to Mechanik.
                    If p.ArtikelMerkmale.Any(Function(r) r.Merkmal.ToUpper = "V" AndAlso (r.Auspraegung.ToUpper.Contains("E") OrElse r.Auspraegung.ToUpper.Contains("B") OrElse r.Auspraegung.ToUpper.Contains("G"))) Then Return Technologie.Elektronik
                Next

                Return Technologie.Mechanik
            End Get
        End Property

        Public ReadOnly Property IsReadOnlySpl() As Boolean
            Get
                ' Both Spl and Keine orders are treated as read-only SPL orders.
                Return AuftragsArt = AuftragsArt.Spl OrElse _
                        AuftragsArt = AuftragsArt.Keine
            End Get
        End Property

        Public ReadOnly Property IsEmpty() As Boolean
            Get
                ' Counts every position, including invalid ones.
                Return GetPositionenRows.Any = False
            End Get
        End Property

        Public ReadOnly Property IsSikaBeleg() As Boolean
            Get
                ' True only for an order with no positions and at least one card-string row whose
                ' Hinweis mentions "Sicherungskartenbeleg" in any letter case.
                If Not IsEmpty OrElse Not GetSikaStringsRows.Any _
                    OrElse Hinweis.IndexOf("Sicherungskartenbeleg", StringComparison.OrdinalIgnoreCase) <= -1 Then Return False
                Return True
            End Get
        End Property

        Public Property CalculationOnly As Boolean
            Get
                Return AuftragsDatenBool("CalculationOnly")
            End Get
            Set(ByVal value As Boolean)
                Me.AuftragsDatenBool("CalculationOnly") = value
            End Set
        End Property

        Public Property CliqGo As Boolean
            Get
                Return AuftragsDatenBool("CliqGo")
            End Get
            Set(ByVal value As Boolean)
                Me.AuftragsDatenBool("CliqGo") = value
            End Set
        End Property

        Public ReadOnly Property ScrappingConfirmed As Boolean
            Get
                ' Both the user and the time must be set. A missing time reads back as DateTime's
                ' default value, so comparing with Nothing detects it.
                If String.IsNullOrEmpty(ScrappingConfirmedUser) Then Return False
                If ScrappingConfirmedDateTime = Nothing Then Return False
                Return True
            End Get
        End Property

        Public Property ScrappingConfirmedUser As String
            Get
                Return AuftragsDaten("ScrappingConfirmedUser")
            End Get
            Private Set(ByVal value As String)
                Me.AuftragsDaten("ScrappingConfirmedUser") = value
            End Set
        End Property

        Public Property ScrappingConfirmedDateTime As DateTime
            Get
                ' The value is stored as UTC text without an offset. CDate yields an Unspecified
                ' kind, which ToLocalTime treats as UTC when converting.
                If String.IsNullOrEmpty(AuftragsDaten("ScrappingConfirmedDateTime")) Then Return Nothing
                Return CDate(AuftragsDaten("ScrappingConfirmedDateTime")).ToLocalTime
            End Get
            Private Set(ByVal value As DateTime)
                ' The default DateTime is stored as an empty string, so the getter returns Nothing
                ' again and ScrappingConfirmed becomes False.
                Me.AuftragsDaten("ScrappingConfirmedDateTime") = If(value.Equals(Nothing), String.Empty, value.ToUniversalTime.ToString("s"))
            End Set
        End Property

        Public Property MayExportSam As Boolean
            Get
                ' With no stored value, export is allowed only for Spl orders. Once a value is
                ' set, the stored "True" or "False" from CStr wins over this default.
                If String.IsNullOrEmpty(Me.AuftragsDaten("ExportSAM")) Then
                    Return AuftragsArt = AuftragsArt.Spl
                End If
                Return CBool(Me.AuftragsDaten("ExportSAM"))
            End Get
            Set(ByVal value As Boolean)
                Me.AuftragsDaten("ExportSAM") = CStr(value)
            End Set
        End Property

        Public Property MayExportKwd As Boolean
            Get
                Return Me.AuftragsDatenBool("ExportKWD")
            End Get
            Set(ByVal value As Boolean)
                Me.AuftragsDatenBool("ExportKWD") = value
            End Set
        End Property

        Public Property AngebotsNummer As String
            Get
                Return Me.AuftragsDaten("AngebotsNummer")
            End Get
            Set(ByVal value As String)
                Me.AuftragsDaten("AngebotsNummer") = value
            End Set
        End Property

        Public Property ReturnReason As ReturnReason
            Get
                Dim wert As String = AuftragsDaten("ReturnReason")
                ' An empty entry means Unknown, and the setter writes Unknown as an empty string,
                ' so the two forms are interchangeable. Other reasons are kept as their numeric
                ' text.
                If wert = String.Empty Then Return Common.Enums.ReturnReason.Unknown Else Return EnumHelper.ParseEnum(Of Common.Enums.ReturnReason)(wert)
            End Get
            Set(ByVal value As ReturnReason)
                Me.AuftragsDaten("ReturnReason") = If(value = Common.Enums.ReturnReason.Unknown, String.Empty, value.ToString("d"))
            End Set
        End Property

        Public ReadOnly Property HasNewCodings() As Boolean
            Get
                ' A NeueAnlage order always counts as having new codings, so the mechanical and
                ' electronic checks are skipped for it.
                If AuftragsArt = Common.Enums.AuftragsArt.NeueAnlage Then Return True
                Return HasNewMechCodings OrElse HasNewElecCodings
            End Get
        End Property

    End Class
End Class
