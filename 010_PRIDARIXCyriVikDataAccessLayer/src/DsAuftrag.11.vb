' Holds the typed Schliessungen table inside the DsAuftrag dataset. The generated part defines its
' sixteen columns, their constraints and four computed expression columns. It also creates, finds,
' removes and clones rows, forwards row events to typed events, and builds the XML schema type
' used when the table is serialized on its own. The hand-written part works on valid rows: it
' finds or creates the Plus-Cliq row, links a new one to every valid row through Funktionen rows,
' and computes the next free sub-position. When GetPlusCliqSchliessung and GeteCliqSchl create a
' row they read the first AnlagenKopf row through MyDataSet, so the table must belong to a
' DsAuftrag that holds at least one.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag

Partial Public Class DsAuftrag
    Inherits DataSet

    Partial Public Class SchliessungenDataTable
        Inherits Global.System.Data.TypedTableBase(Of SchliessungenRow)

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddSchliessungenRow(ByVal ID As System.Guid, ByVal parentAnlagenKopfRowByFK_AnlagenKopf_Schliessungen As AnlagenKopfRow, ByVal parentSchliessungsArtRowByFK_SchliessungsArt_Schliessungen As SchliessungsArtRow, ByVal SPos As Integer, ByVal SposKennzeichen As String, ByVal SchliessungsNr As String, ByVal Bezeichnung As String, ByVal Sobez As String, ByVal parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Schliessungen As AuftragskennzeichenRow, ByVal SLA As Integer, ByVal CreateUser As String, ByVal ChangeUser As String) As SchliessungenRow
            ' The sixteen array slots follow the column order set up in InitClass. Slots 1, 2 and
            ' 8 start as Nothing and are filled from the key in column 0 of each parent row when a
            ' parent is given. AnlagenKopfID disallows DBNull, so without an AnlagenKopf parent
            ' the Rows.Add call rejects the row.
            Dim rowSchliessungenRow As SchliessungenRow = CType(Me.NewRow,SchliessungenRow)
            ' The last four slots are Nothing because SchliessungsArtVerwendung,
            ' IstKeinGruppenschluessel, IstElektronisch and FullSPos are read-only expression
            ' columns. Their values come from InitExpressions, not from the caller.
            Dim columnValuesArray() As Object = New Object() {ID, Nothing, Nothing, SPos, SposKennzeichen, SchliessungsNr, Bezeichnung, Sobez, Nothing, SLA, CreateUser, ChangeUser, Nothing, Nothing, Nothing, Nothing}
            If (Not (parentAnlagenKopfRowByFK_AnlagenKopf_Schliessungen) Is Nothing) Then
                columnValuesArray(1) = parentAnlagenKopfRowByFK_AnlagenKopf_Schliessungen(0)
            End If
            If (Not (parentSchliessungsArtRowByFK_SchliessungsArt_Schliessungen) Is Nothing) Then
                columnValuesArray(2) = parentSchliessungsArtRowByFK_SchliessungsArt_Schliessungen(0)
            End If
            If (Not (parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Schliessungen) Is Nothing) Then
                columnValuesArray(8) = parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Schliessungen(0)
            End If
            ' ItemArray assigns all values in one step, so the row is fully populated before
            ' Rows.Add runs the constraint checks and raises the changing and changed events.
            rowSchliessungenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSchliessungenRow)
            Return rowSchliessungenRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByID(ByVal ID As System.Guid) As SchliessungenRow
            ' Looks the row up through the primary key that Constraint1 places on ID. Returns
            ' Nothing when no row carries that Guid.
            Return CType(Me.Rows.Find(New Object() {ID}),SchliessungenRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone copies the column structure, but the typed column fields would still
            ' be unset. InitVars rebinds them by name to the clone's own columns, so the typed
            ' accessors work on the copy.
            Dim cln As SchliessungenDataTable = CType(MyBase.Clone,SchliessungenDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SchliessungenDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            ' Looks up existing columns by name instead of creating them. Used when the base class
            ' has already built the columns, as in Clone; a renamed column here leaves its field
            ' Nothing.
            Me.columnID = MyBase.Columns("ID")
            Me.columnAnlagenKopfID = MyBase.Columns("AnlagenKopfID")
            Me.columnSchliessungsArtID = MyBase.Columns("SchliessungsArtID")
            Me.columnSPos = MyBase.Columns("SPos")
            Me.columnSposKennzeichen = MyBase.Columns("SposKennzeichen")
            Me.columnSchliessungsNr = MyBase.Columns("SchliessungsNr")
            Me.columnBezeichnung = MyBase.Columns("Bezeichnung")
            Me.columnSobez = MyBase.Columns("Sobez")
            Me.columnAuftragskennzeichenID = MyBase.Columns("AuftragskennzeichenID")
            Me.columnSLA = MyBase.Columns("SLA")
            Me.columnCreateUser = MyBase.Columns("CreateUser")
            Me.columnChangeUser = MyBase.Columns("ChangeUser")
            Me.columnSchliessungsArtVerwendung = MyBase.Columns("SchliessungsArtVerwendung")
            Me.columnIstKeinGruppenschluessel = MyBase.Columns("IstKeinGruppenschluessel")
            Me.columnIstElektronisch = MyBase.Columns("IstElektronisch")
            Me.columnFullSPos = MyBase.Columns("FullSPos")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            ' Creates every column in the same order as the value array in AddSchliessungenRow.
            ' Changing this order shifts which slot feeds which column.
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnAnlagenKopfID = New Global.System.Data.DataColumn("AnlagenKopfID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnlagenKopfID)
            Me.columnSchliessungsArtID = New Global.System.Data.DataColumn("SchliessungsArtID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSchliessungsArtID)
            Me.columnSPos = New Global.System.Data.DataColumn("SPos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSPos)
            Me.columnSposKennzeichen = New Global.System.Data.DataColumn("SposKennzeichen", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSposKennzeichen)
            Me.columnSchliessungsNr = New Global.System.Data.DataColumn("SchliessungsNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSchliessungsNr)
            Me.columnBezeichnung = New Global.System.Data.DataColumn("Bezeichnung", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBezeichnung)
            Me.columnSobez = New Global.System.Data.DataColumn("Sobez", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSobez)
            Me.columnAuftragskennzeichenID = New Global.System.Data.DataColumn("AuftragskennzeichenID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAuftragskennzeichenID)
            Me.columnSLA = New Global.System.Data.DataColumn("SLA", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSLA)
            Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreateUser)
            Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeUser)
            Me.columnSchliessungsArtVerwendung = New Global.System.Data.DataColumn("SchliessungsArtVerwendung", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSchliessungsArtVerwendung)
            Me.columnIstKeinGruppenschluessel = New Global.System.Data.DataColumn("IstKeinGruppenschluessel", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIstKeinGruppenschluessel)
            Me.columnIstElektronisch = New Global.System.Data.DataColumn("IstElektronisch", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIstElektronisch)
            Me.columnFullSPos = New Global.System.Data.DataColumn("FullSPos", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFullSPos)
            ' Constraint1 is created with its primary-key flag set, which is what makes FindByID
            ' and Rows.Find work on ID.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnAnlagenKopfID.AllowDBNull = false
            ' MaxLength makes the table refuse longer strings on assignment. For example, an
            ' 11-character SchliessungsNr is rejected because the limit here is 10.
            Me.columnSchliessungsArtID.MaxLength = 5
            Me.columnSchliessungsNr.MaxLength = 10
            Me.columnBezeichnung.MaxLength = 18
            Me.columnSobez.MaxLength = 12
            Me.columnAuftragskennzeichenID.MaxLength = 2
            ' SLA cannot be DBNull, so rows built by NewSchliessungenRow start with 0 instead of
            ' null.
            Me.columnSLA.AllowDBNull = false
            Me.columnSLA.DefaultValue = CType(0,Integer)
            Me.columnCreateUser.MaxLength = 255
            Me.columnChangeUser.MaxLength = 255
            ' The computed columns are read-only because their values come from the expressions
            ' set in InitExpressions.
            Me.columnSchliessungsArtVerwendung.ReadOnly = true
            Me.columnSchliessungsArtVerwendung.DefaultValue = CType(0,Integer)
            Me.columnIstKeinGruppenschluessel.ReadOnly = true
            Me.columnIstElektronisch.ReadOnly = true
            Me.columnFullSPos.ReadOnly = true
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function NewSchliessungenRow() As SchliessungenRow
            Return CType(Me.NewRow,SchliessungenRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SchliessungenRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SchliessungenRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitExpressions()
            ' All four expressions name relations, so they only work once
            ' FK_SchliessungsArt_Schliessungen and FK_Schliessungen_ESchliessungen exist in the
            ' dataset. SchliessungsArtVerwendung copies the parent type's Verwendung.
            Me.SchliessungsArtVerwendungColumn.Expression = "Parent(FK_SchliessungsArt_Schliessungen).Verwendung"
            ' IstKeinGruppenschluessel turns false when the parent type's Verwendung is 1; any
            ' other Verwendung value makes it true.
            Me.IstKeinGruppenschluesselColumn.Expression = "Parent(FK_SchliessungsArt_Schliessungen).Verwendung<>1"
            ' IstElektronisch counts the SLA values of child ESchliessungen rows and becomes true
            ' as soon as one exists.
            Me.IstElektronischColumn.Expression = "Count(Child(FK_Schliessungen_ESchliessungen).SLA) > 0"
            ' FullSPos joins the prefix and the number, treating missing parts as empty. For
            ' example, SposKennzeichen "A" and SPos 3 give "A3", and a null prefix with SPos 7
            ' gives "7".
            Me.FullSPosColumn.Expression = "ISNULL(SposKennzeichen, '') + ISNULL(SPos, '')"
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base handler runs first. The typed event is raised only when a handler is
            ' attached, and it wraps the same row and action in a SchliessungenRowChangeEvent.
            MyBase.OnRowChanged(e)
            If (Not (Me.SchliessungenRowChangedEvent) Is Nothing) Then
                RaiseEvent SchliessungenRowChanged(Me, New SchliessungenRowChangeEvent(CType(e.Row,SchliessungenRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Fires before the change is committed, so a handler that throws here stops the
            ' change.
            MyBase.OnRowChanging(e)
            If (Not (Me.SchliessungenRowChangingEvent) Is Nothing) Then
                RaiseEvent SchliessungenRowChanging(Me, New SchliessungenRowChangeEvent(CType(e.Row,SchliessungenRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Forwards the deleted notification in the same way as the other row events.
            MyBase.OnRowDeleted(e)
            If (Not (Me.SchliessungenRowDeletedEvent) Is Nothing) Then
                RaiseEvent SchliessungenRowDeleted(Me, New SchliessungenRowChangeEvent(CType(e.Row,SchliessungenRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Fires before the row is marked deleted, letting subscribers react while the row is
            ' still readable.
            MyBase.OnRowDeleting(e)
            If (Not (Me.SchliessungenRowDeletingEvent) Is Nothing) Then
                RaiseEvent SchliessungenRowDeleting(Me, New SchliessungenRowChangeEvent(CType(e.Row,SchliessungenRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveSchliessungenRow(ByVal row As SchliessungenRow)
            ' Rows.Remove takes the row out of the table at once instead of marking it deleted.
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            ' Builds the schema type used when the table is serialized alone. The type accepts any
            ' XML Schema content and requires one diffgram element. It carries two fixed
            ' attributes naming the dataset namespace and this table's type name.
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DsAuftrag = New DsAuftrag()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' MinOccurs 0 with MaxOccurs at Decimal.MaxValue lets the embedded schema section
            ' appear any number of times, including not at all.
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
            attribute2.FixedValue = "SchliessungenDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' The dataset schema is added to the shared set only if an identical one is not
            ' already there. This keeps repeated calls from registering the same schema twice.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' Serializes this dataset's schema once into s1. Each existing schema with the
                    ' same target namespace is then written into s2 for comparison.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' SetLength(0) clears s2 so each candidate schema is compared from an
                        ' empty buffer.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Equal length is checked first as a cheap filter. Only schemas of
                        ' identical size go through the byte comparison.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            ' Advances both streams while their bytes match. The loop ends either
                            ' at the end of s1 or at the first differing byte.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            ' Reaching the end of s1 means every byte matched. The type is then
                            ' returned without adding the schema again.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    ' Both memory streams are closed in Finally, so they are released even on the
                    ' early Return inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' No identical schema was found, so this dataset's schema is registered before the
            ' type is returned.
            xs.Add(dsSchema)
            Return type
        End Function

        ''' <summary>
        ''' Returns the owning dataset as DsAuftrag. The hand-written members below use it to reach
        ''' AnlagenKopf and Funktionen.
        ''' </summary>
        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                Return CType(Me.DataSet, DsAuftrag)
            End Get
        End Property

        ''' <summary>
        ''' Setzt SaveOldSPosAndSchlNr in allen Rows für Update durch typisiertes DataSet
        ''' </summary>
        ''' <returns></returns>
        Public Function SaveOldSPosAndSchlNr() As Boolean
            ' Copies each row's current computed FullSPos into OldSPos and its SchliessungsNr into
            ' OldSchlNr, keeping the pre-edit values for the later update.
            For Each r As SchliessungenRow In Rows
                r.OldSPos = r.FullSPos
                ' A null SchliessungsNr is skipped, so that row keeps whatever OldSchlNr it
                ' already had.
                If Not r.IsSchliessungsNrNull() Then
                    r.OldSchlNr = r.SchliessungsNr
                End If
            Next
        End Function

        ''' <summary> +CliqSchliessung or null
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>Gibt die erste gültige Schliessung der Art Z mit einer elektronischen Schliessung der Art 1 zurück,
        ''' sonst die erste gültige Schliessung mit einer elektronischen Schliessung der Art 3.
        ''' </remarks>
        Public ReadOnly Property PlusCliqSchliessung() As SchliessungenRow
            Get
                ' First pass: takes the first valid row of type Z that has at least one valid
                ' child ESchliessungen row whose ESchliessungsArt is 1.
                Dim plusCliqSchl As SchliessungenRow = Me.FirstOrDefault(Function(s As SchliessungenRow) s.IsValid AndAlso s.SchliessungsArtID = "Z" AndAlso s.GetESchliessungenRows().Where(Function(es As ESchliessungenRow) es.IsValid AndAlso es.ESchliessungsArt = 1).Any())
                If plusCliqSchl Is Nothing Then
                    ' Second pass, only when the first found nothing: takes the first valid row of
                    ' any type with a valid child of ESchliessungsArt 3. With no match either, the
                    ' property returns Nothing.
                    plusCliqSchl = Me.FirstOrDefault(Function(s As SchliessungenRow) s.IsValid AndAlso s.GetESchliessungenRows().Where(Function(es As ESchliessungenRow) es.IsValid AndAlso es.ESchliessungsArt = 3).Any())
                End If
                Return plusCliqSchl
            End Get
        End Property

        ''' <summary> Aktuelle Cliq Plus Schliessung, oder neue erzeugen 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPlusCliqSchliessung() As SchliessungenRow
            ' Reuses the row found by PlusCliqSchliessung. The creation branch below runs only
            ' when neither of its two searches matched.
            Dim plusCliqSchl = PlusCliqSchliessung
            If plusCliqSchl Is Nothing Then
                Dim plusSchlRow = NewSchliessungenRow()
                plusSchlRow.ID = Guid.NewGuid() 'Damit die funkionen createt werden können.
                ' Reads the first AnlagenKopf row, so the dataset must hold at least one.
                plusSchlRow.AnlagenKopfID = MyDataSet.AnlagenKopf(0).ID
                plusSchlRow.SchliessungsArtID = "Z"
                plusSchlRow.AuftragskennzeichenID = "N"
                ' The sub-position is the next one after the highest non-group-key position, from
                ' GetNextFreeSpos.
                plusSchlRow.SPos = GetNextFreeSpos()
                ' The row is added before the loop, so the new row itself can appear among the
                ' valid rows that the loop walks.
                AddSchliessungenRow(plusSchlRow)

                ' Add functions for all spuren to cliq!
                For Each s As SchliessungenRow In Me.Where(Function(row As SchliessungenRow) DataRowExtensions.IsValid(row))
                    Dim f = MyDataSet.Funktionen.NewFunktionenRow()
                    f.ID = Guid.NewGuid
                    f.XSchlID = s.ID
                    f.YSchlID = plusSchlRow.ID
                    ' The function type defaults to I. It becomes X for rows whose type Verwendung
                    ' is 1, and Z for the new row's link to itself. For example, three valid rows
                    ' with Verwendung 0, 1 and the new row give I, X and Z.
                    f.SchliessungsArtID = "I"
                    If s.SchliessungsArtVerwendung = 1 Then
                        f.SchliessungsArtID = "X"
                    End If

                    ' This test is true only when s is the newly created row, because IDs are
                    ' compared as strings.
                    If plusSchlRow.ID.ToString = s.ID.ToString Then
                        f.SchliessungsArtID = "Z"
                    End If

                    MyDataSet.Funktionen.AddFunktionenRow(f)
                Next

                ' Called after all Funktionen rows exist. The comment on the ID assignment above
                ' notes that the functions need the ID to be set first.
                plusSchlRow.MakeElectronicIfNeeded()
                Return plusSchlRow
            Else
                Return plusCliqSchl
            End If
        End Function

        ''' <summary>
        ''' Gibt die erste gültige Schliessung zurück; ist keine vorhanden, wird eine neue erzeugt.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GeteCliqSchl() As SchliessungenRow
            ' When no valid row exists, one row is created with SPos 1, number "1" and type E.
            ' Otherwise the first valid row is returned unchanged.
            If Not Me.Any(Function(s As SchliessungenRow) s.IsValid()) Then
                'create one
                Dim eCliqSchl As SchliessungenRow = Me.AddNewSchliessungenRow(MyDataSet.AnlagenKopf(0).ID, "B")
                eCliqSchl.SPos = 1
                eCliqSchl.SchliessungsNr = "1"
                eCliqSchl.SchliessungsArtID = "E"
                Return eCliqSchl
            Else
                Return Me.FirstOrDefault(Function(row As SchliessungenRow) row.IsValid())
            End If
        End Function

        ''' <summary> Retrieves the next free sub-position
        ''' </summary>
        ''' <returns>the next free sub-position</returns>
        ''' <remarks></remarks>
        Public Function GetNextFreeSpos() As Integer
            ' Asks for the next free position among rows that are not group keys and returns only
            ' its numeric part.
            Return GetNextFreeSpos(False).Spos
        End Function

        ''' <summary> Retrieves the next free sub-position, if forGS = true, only GS are taken into account. If forGs = False, only spuren will be taken into account
        ''' </summary>
        ''' <param name="forGs"></param>
        ''' <returns>the next free sub-position as FullSPos</returns>
        ''' <remarks></remarks>
        Public Function GetNextFreeSpos(ByVal forGs As Boolean) As FullSPos
            ' Only valid rows with a non-null SPos count. The forGs flag then keeps either only
            ' group-key rows or only non-group-key rows, so the two kinds are numbered separately.
            Dim orderedspurenFromTable As IEnumerable(Of SchliessungenRow) = Me.Where(Function(s As SchliessungenRow) DataRowExtensions.IsValid(s) AndAlso Not (s.IsSPosNull()))
            If forGs Then
                orderedspurenFromTable = orderedspurenFromTable.Where(Function(s As SchliessungenRow) s.IsGruppenschluessel)
            Else
                orderedspurenFromTable = orderedspurenFromTable.Where(Function(s As SchliessungenRow) Not s.IsGruppenschluessel)
            End If

            ' The maximum starts at 0, so an empty selection yields position 1.
            Dim maxspos As Integer = 0
            Dim spurenArray = orderedspurenFromTable.OrderBy(Function(s As SchliessungenRow) s.SPos).ToArray
            If spurenArray.Any() Then
                ' For example, valid non-group-key rows at positions 1, 2 and 5 give a maximum of
                ' 5 and a result of 6.
                maxspos = spurenArray.Max(Function(s As SchliessungenRow) s.SPos)
            End If
            ' Group-key positions get the prefix A; the other kind gets none. For example, group
            ' keys at A1 and A2 lead to A3.
            Return New FullSPos(maxspos + 1,
                                IIf(forGs, "A", Nothing)
                               )
        End Function

    End Class
End Class
