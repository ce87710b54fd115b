' Continues the typed DataSet DsAuftrag: it completes ImportFehlerDataTable with typed row events,
' row removal and an XML schema provider, and defines EFunktionenDataTable, a table of nine
' columns (a Guid key, three Guid link columns, three Boolean flags and two user strings). The
' public constructor builds columns and constraints through InitClass, while deserialization and
' Clone rebind the column fields by name through InitVars, and every column property reads those
' fields. Each row-event override first lets the base DataTable raise its own event, then
' re-raises a typed event only if a handler is attached. GetTypedTableSchema adds the DataSet
' schema to a caller's schema set unless a byte-identical copy is already there.
Option Strict Off
Option Explicit On

Imports System.Linq

Partial Public Class DsAuftrag
  Inherits Global.System.Data.DataSet

  Partial Public Class ImportFehlerDataTable
    Inherits Global.System.Data.TypedTableBase(Of ImportFehlerRow)

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
      ' The base call comes first, so plain RowChanged subscribers run before the typed
      ' ImportFehlerRowChanged handlers.
      MyBase.OnRowChanged(e)
      ' Tests the event's backing field, so no event-args object is built when nobody listens.
      If (Not (Me.ImportFehlerRowChangedEvent) Is Nothing) Then
        RaiseEvent ImportFehlerRowChanged(Me, New ImportFehlerRowChangeEvent(CType(e.Row, ImportFehlerRow), e.Action))
      End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
      ' An exception thrown by a typed RowChanging handler propagates out of the call that made
      ' the change, after the base event has already run.
      MyBase.OnRowChanging(e)
      If (Not (Me.ImportFehlerRowChangingEvent) Is Nothing) Then
        RaiseEvent ImportFehlerRowChanging(Me, New ImportFehlerRowChangeEvent(CType(e.Row, ImportFehlerRow), e.Action))
      End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
      ' RowDeleted subscribers on the base table run before the typed handlers.
      MyBase.OnRowDeleted(e)
      If (Not (Me.ImportFehlerRowDeletedEvent) Is Nothing) Then
        RaiseEvent ImportFehlerRowDeleted(Me, New ImportFehlerRowChangeEvent(CType(e.Row, ImportFehlerRow), e.Action))
      End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
      ' The typed deleting event receives the row while it is still being deleted, after base
      ' RowDeleting handlers.
      MyBase.OnRowDeleting(e)
      If (Not (Me.ImportFehlerRowDeletingEvent) Is Nothing) Then
        RaiseEvent ImportFehlerRowDeleting(Me, New ImportFehlerRowChangeEvent(CType(e.Row, ImportFehlerRow), e.Action))
      End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Sub RemoveImportFehlerRow(ByVal row As ImportFehlerRow)
      ' Rows.Remove takes the row out of the collection at once instead of marking it Deleted, so
      ' no pending delete remains for a later database update; use row.Delete when one is needed.
      Me.Rows.Remove(row)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
      ' Describes the table to XML serialization as a complex type: any XSD content, then one
      ' diffgram element, plus fixed attributes naming the DataSet namespace and the table type.
      Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
      Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
      ' A fresh DsAuftrag is created only to read its Namespace and its serializable schema.
      Dim ds As DsAuftrag = New DsAuftrag()
      Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
      any1.Namespace = "http://www.w3.org/2001/XMLSchema"
      any1.MinOccurs = New Decimal(0)
      ' MinOccurs 0 with MaxOccurs Decimal.MaxValue lets the schema wildcard appear any number of
      ' times, including none.
      any1.MaxOccurs = Decimal.MaxValue
      any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
      sequence.Items.Add(any1)
      Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
      any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
      ' The diffgram wildcard must occur exactly once, since MaxOccurs keeps its default of 1.
      any2.MinOccurs = New Decimal(1)
      any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
      sequence.Items.Add(any2)
      Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
      attribute1.Name = "namespace"
      ' FixedValue binds the attribute to the DataSet's namespace, so XML carrying a different
      ' value does not match this type.
      attribute1.FixedValue = ds.Namespace
      type.Attributes.Add(attribute1)
      Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
      attribute2.Name = "tableTypeName"
      attribute2.FixedValue = "ImportFehlerDataTable"
      type.Attributes.Add(attribute2)
      type.Particle = sequence
      Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
      ' Only when the set already holds schemas for this target namespace is a byte comparison
      ' needed; otherwise the schema is added directly below.
      If xs.Contains(dsSchema.TargetNamespace) Then
        ' s1 holds the DataSet schema's bytes once; s2 is refilled for each candidate schema in
        ' the set.
        Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Try
          Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
          dsSchema.Write(s1)
          Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
          Do While schemas.MoveNext
            schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
            ' Truncating s2 before each write keeps bytes of an earlier, longer candidate from
            ' lingering.
            s2.SetLength(0)
            schema.Write(s2)
            ' Equal length is a cheap pre-check; schemas of different lengths cannot be identical
            ' and are skipped.
            If (s1.Length = s2.Length) Then
              s1.Position = 0
              s2.Position = 0

              ' Advances both streams while bytes agree. Two identical 500-byte schemas run until
              ' s1.Position is 500; a mismatch at the 121st byte stops the loop with Position 121,
              ' since both ReadByte calls already advanced.
              Do While ((s1.Position <> s1.Length) _
                          AndAlso (s1.ReadByte = s2.ReadByte))


              Loop
              ' Reaching the end of s1 means every byte matched, so the schema is already present
              ' and must not be added a second time.
              If (s1.Position = s1.Length) Then
                Return type
              End If
            End If

          Loop
        Finally
          ' The Finally block closes both streams on every exit, including the early Return inside
          ' the loop.
          If (Not (s1) Is Nothing) Then
            s1.Close()
          End If
          If (Not (s2) Is Nothing) Then
            s2.Close()
          End If
        End Try
      End If
      ' Reached when the namespace is absent or no candidate matched byte for byte, so the DataSet
      ' schema joins the set.
      xs.Add(dsSchema)
      Return type
    End Function
  End Class

  '''<summary>
  '''Represents the strongly named DataTable class.
  '''</summary>
  <Global.System.Serializable(), _
   Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
  Partial Public Class EFunktionenDataTable
    Inherits Global.System.Data.TypedTableBase(Of EFunktionenRow)

    ''' <summary>
    ''' Column fields are filled by InitClass for a new table and by InitVars after deserialization
    ''' or cloning; the Column properties return them without lookup.
    ''' </summary>
    Private columnID As Global.System.Data.DataColumn

    Private columnXESchlissungenID As Global.System.Data.DataColumn

    Private columnXEGruppenID As Global.System.Data.DataColumn

    Private columnYESchliessungenID As Global.System.Data.DataColumn

    Private columnVerbot As Global.System.Data.DataColumn

    Private columnSchliesstInnen As Global.System.Data.DataColumn

    Private columnSchliesstAussen As Global.System.Data.DataColumn

    Private columnCreateUser As Global.System.Data.DataColumn

    Private columnChangeUser As Global.System.Data.DataColumn

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Sub New()
      MyBase.New()
      ' TableName is set before InitClass, so the columns and constraints are created on a table
      ' already named EFunktionen.
      Me.TableName = "EFunktionen"
      ' BeginInit and EndInit bracket the column and constraint setup done by InitClass.
      Me.BeginInit()
      Me.InitClass()
      Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Friend Sub New(ByVal table As Global.System.Data.DataTable)
      MyBase.New()
      Me.TableName = table.TableName
      ' Settings are copied only where the source table differs from its DataSet, so values it
      ' merely inherited stay inherited here.
      If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
        Me.CaseSensitive = table.CaseSensitive
      End If
      ' Locales are compared by their string form, that is, by culture name.
      If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
        Me.Locale = table.Locale
      End If
      If (table.Namespace <> table.DataSet.Namespace) Then
        Me.Namespace = table.Namespace
      End If
      ' Prefix and MinimumCapacity are copied unconditionally.
      Me.Prefix = table.Prefix
      Me.MinimumCapacity = table.MinimumCapacity
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
      ' The base constructor restores columns from the serialized data; InitVars then binds the
      ' typed fields to them, since InitClass is not run on this path.
      MyBase.New(info, context)
      Me.InitVars()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnID
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property XESchlissungenIDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnXESchlissungenID
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property XEGruppenIDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnXEGruppenID
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property YESchliessungenIDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnYESchliessungenID
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property VerbotColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnVerbot
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property SchliesstInnenColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnSchliesstInnen
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property SchliesstAussenColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnSchliesstAussen
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property CreateUserColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnCreateUser
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property ChangeUserColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnChangeUser
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(false)> _
    Public ReadOnly Property Count() As Integer
      Get
        ' Rows.Count also counts rows marked Deleted that have not yet been accepted.
        Return Me.Rows.Count
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Default ReadOnly Property Item(ByVal index As Integer) As EFunktionenRow
      Get
        ' The cast holds because NewRowFromBuilder creates every row as EFunktionenRow; an index
        ' outside the rows fails in Rows(index).
        Return CType(Me.Rows(index), EFunktionenRow)
      End Get
    End Property

    ''' <summary>
    ''' These four events are raised by the OnRow overrides below, each after the matching base
    ''' DataTable event.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Event EFunktionenRowChanging As EFunktionenRowChangeEventHandler

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Event EFunktionenRowChanged As EFunktionenRowChangeEventHandler

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Event EFunktionenRowDeleting As EFunktionenRowChangeEventHandler

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Event EFunktionenRowDeleted As EFunktionenRowChangeEventHandler

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Overloads Sub AddEFunktionenRow(ByVal row As EFunktionenRow)
      ' The row must have been created by this table, for example through NewEFunktionenRow,
      ' before it can be added.
      Me.Rows.Add(row)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Overloads Function AddEFunktionenRow(ByVal ID As System.Guid, ByVal parentESchliessungenRowByFK_ESchliessungen_XESchliessungenID As ESchliessungenRow, ByVal parentEGruppenRowByFK_EGruppen_EFunktionen As EGruppenRow, ByVal parentESchliessungenRowByFK_ESchliessungen_YESchliessungenID As ESchliessungenRow, ByVal Verbot As Boolean, ByVal SchliesstInnen As Boolean, ByVal SchliesstAussen As Boolean, ByVal CreateUser As String, ByVal ChangeUser As String) As EFunktionenRow
      ' Builds the values in the column order set by InitClass: ID, the three link columns, the
      ' three flags, then CreateUser and ChangeUser.
      Dim rowEFunktionenRow As EFunktionenRow = CType(Me.NewRow, EFunktionenRow)
      Dim columnValuesArray() As Object = New Object() {ID, Nothing, Nothing, Nothing, Verbot, SchliesstInnen, SchliesstAussen, CreateUser, ChangeUser}
      ' Each link column takes the value of the parent row's first column, index 0; for a missing
      ' parent the slot stays Nothing.
      If (Not (parentESchliessungenRowByFK_ESchliessungen_XESchliessungenID) Is Nothing) Then
        columnValuesArray(1) = parentESchliessungenRowByFK_ESchliessungen_XESchliessungenID(0)
      End If
      If (Not (parentEGruppenRowByFK_EGruppen_EFunktionen) Is Nothing) Then
        columnValuesArray(2) = parentEGruppenRowByFK_EGruppen_EFunktionen(0)
      End If
      ' YESchliessungenID rejects DBNull and has no default, so a call with no Y parent fails when
      ' the row is added below.
      If (Not (parentESchliessungenRowByFK_ESchliessungen_YESchliessungenID) Is Nothing) Then
        columnValuesArray(3) = parentESchliessungenRowByFK_ESchliessungen_YESchliessungenID(0)
      End If
      rowEFunktionenRow.ItemArray = columnValuesArray
      ' Adding runs the table's checks: a duplicate ID, a null in a non-null column or a string
      ' over 255 characters makes this call throw.
      Me.Rows.Add(rowEFunktionenRow)
      Return rowEFunktionenRow
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Function FindByID(ByVal ID As System.Guid) As EFunktionenRow
      ' Rows.Find searches by the primary key, which is ID after InitClass, and returns Nothing
      ' when no row has that ID.
      Return CType(Me.Rows.Find(New Object() {ID}), EFunktionenRow)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Overrides Function Clone() As Global.System.Data.DataTable
      ' The base Clone creates its copy through CreateInstance, which is why this cast to
      ' EFunktionenDataTable holds.
      Dim cln As EFunktionenDataTable = CType(MyBase.Clone, EFunktionenDataTable)
      ' InitVars binds the clone's column fields to the clone's own columns, so its Column
      ' properties do not hand out this table's columns.
      cln.InitVars()
      Return cln
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
      ' Returning the typed table lets base Clone and Copy produce EFunktionenDataTable instances.
      Return New EFunktionenDataTable()
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Friend Sub InitVars()


      ' Each lookup is by name and yields Nothing if the column is absent, so these names must
      ' match the ones used in InitClass.
      Me.columnID = MyBase.Columns("ID")


      Me.columnXESchlissungenID = MyBase.Columns("XESchlissungenID")


      Me.columnXEGruppenID = MyBase.Columns("XEGruppenID")


      Me.columnYESchliessungenID = MyBase.Columns("YESchliessungenID")


      Me.columnVerbot = MyBase.Columns("Verbot")


      Me.columnSchliesstInnen = MyBase.Columns("SchliesstInnen")


      Me.columnSchliesstAussen = MyBase.Columns("SchliesstAussen")


      Me.columnCreateUser = MyBase.Columns("CreateUser")


      Me.columnChangeUser = MyBase.Columns("ChangeUser")

    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Private Sub InitClass()
      ' The order in which columns are added here fixes the ItemArray positions that
      ' AddEFunktionenRow fills.
      Me.columnID = New Global.System.Data.DataColumn("ID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnID)
      Me.columnXESchlissungenID = New Global.System.Data.DataColumn("XESchlissungenID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnXESchlissungenID)
      Me.columnXEGruppenID = New Global.System.Data.DataColumn("XEGruppenID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnXEGruppenID)
      Me.columnYESchliessungenID = New Global.System.Data.DataColumn("YESchliessungenID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnYESchliessungenID)
      Me.columnVerbot = New Global.System.Data.DataColumn("Verbot", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnVerbot)
      Me.columnSchliesstInnen = New Global.System.Data.DataColumn("SchliesstInnen", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnSchliesstInnen)
      Me.columnSchliesstAussen = New Global.System.Data.DataColumn("SchliesstAussen", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnSchliesstAussen)
      Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnCreateUser)
      Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnChangeUser)
      ' The True argument makes Constraint1 the primary key on ID, which FindByID depends on.
      Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
      Me.columnID.AllowDBNull = false
      Me.columnID.Unique = true
      ' Only ID, YESchliessungenID and the three flags reject DBNull; XESchlissungenID,
      ' XEGruppenID and both user columns may stay empty.
      Me.columnYESchliessungenID.AllowDBNull = false
      Me.columnVerbot.AllowDBNull = false
      ' A new row starts with Verbot False and both SchliesstInnen and SchliesstAussen True until
      ' set otherwise.
      Me.columnVerbot.DefaultValue = CType(false, Boolean)
      Me.columnSchliesstInnen.AllowDBNull = false
      Me.columnSchliesstInnen.DefaultValue = CType(true, Boolean)
      Me.columnSchliesstAussen.AllowDBNull = false
      Me.columnSchliesstAussen.DefaultValue = CType(true, Boolean)
      ' A CreateUser or ChangeUser value longer than 255 characters is rejected when assigned.
      Me.columnCreateUser.MaxLength = 255
      Me.columnChangeUser.MaxLength = 255
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Function NewEFunktionenRow() As EFunktionenRow
      ' The row comes back detached with column defaults applied; it joins the table only through
      ' AddEFunktionenRow.
      Return CType(Me.NewRow, EFunktionenRow)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
      ' Every row made by NewRow is an EFunktionenRow, which keeps the casts in Item,
      ' AddEFunktionenRow, NewEFunktionenRow and the event overrides valid.
      Return New EFunktionenRow(builder)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Function GetRowType() As Global.System.Type
      ' Tells the base table which row type this table stores.
      Return GetType(EFunktionenRow)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
      ' Base RowChanged subscribers run first, then the typed handlers, if any are attached.
      MyBase.OnRowChanged(e)
      If (Not (Me.EFunktionenRowChangedEvent) Is Nothing) Then
        RaiseEvent EFunktionenRowChanged(Me, New EFunktionenRowChangeEvent(CType(e.Row, EFunktionenRow), e.Action))
      End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
      ' A typed RowChanging handler sees the proposed change after the base event; an exception it
      ' throws reaches the caller that made the change.
      MyBase.OnRowChanging(e)
      If (Not (Me.EFunktionenRowChangingEvent) Is Nothing) Then
        RaiseEvent EFunktionenRowChanging(Me, New EFunktionenRowChangeEvent(CType(e.Row, EFunktionenRow), e.Action))
      End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
      ' Raised after base RowDeleted handlers; the row passed on is already in the Deleted state.
      MyBase.OnRowDeleted(e)
      If (Not (Me.EFunktionenRowDeletedEvent) Is Nothing) Then
        RaiseEvent EFunktionenRowDeleted(Me, New EFunktionenRowChangeEvent(CType(e.Row, EFunktionenRow), e.Action))
      End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
      ' Typed deleting handlers run after base RowDeleting subscribers and before the deletion
      ' completes.
      MyBase.OnRowDeleting(e)
      If (Not (Me.EFunktionenRowDeletingEvent) Is Nothing) Then
        RaiseEvent EFunktionenRowDeleting(Me, New EFunktionenRowChangeEvent(CType(e.Row, EFunktionenRow), e.Action))
      End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Sub RemoveEFunktionenRow(ByVal row As EFunktionenRow)
      ' Removes the row outright instead of marking it Deleted, so no pending delete is recorded;
      ' row.Delete keeps one for a later update.
      Me.Rows.Remove(row)
    End Sub

  End Class

End Class
