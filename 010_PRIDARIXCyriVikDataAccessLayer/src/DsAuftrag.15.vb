' Supplies typed DataTable members for the DsAuftrag DataSet: the XML schema provider of the
' AuftragsStatus table, the complete VersandArt table with two string columns, and the opening
' members of the AuftragsArt table. A parameterless constructor names the table and builds its
' columns and constraints inside BeginInit/EndInit. The deserialization and Clone paths instead
' rebind the cached column fields by name through InitVars. Row change and delete notifications
' from the base DataTable are rewrapped as typed events. Each GetTypedTableSchema describes the
' table for XML serialization and registers the DsAuftrag schema in the caller's schema set once.
Option Strict Off
Option Explicit On


Partial Class DsAuftrag
    Inherits System.Data.DataSet
    
    Partial Public Class AuftragsStatusDataTable
        Inherits System.Data.TypedTableBase(Of AuftragsStatusRow)
        
        ''' <summary>
        ''' Builds a complex type whose sequence allows any number of XML Schema elements (MinOccurs
        ''' 0, unbounded) followed by exactly one diffgram element, with fixed attributes naming the
        ''' DataSet namespace and the table type. It then adds the DsAuftrag schema to xs unless a
        ''' byte-identical copy is already there.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
            Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence
            ' A throwaway DsAuftrag instance, used only to read its Namespace and its serializable
            ' schema.
            Dim ds As DsAuftrag = New DsAuftrag
            Dim any1 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Decimal.MaxValue is how an unbounded MaxOccurs is expressed, so any count of schema
            ' elements is accepted.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' MaxOccurs is left at its default of 1, so with MinOccurs 1 exactly one diffgram
            ' element is expected.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            ' FixedValue pins the attribute to the DataSet's namespace, so XML naming any other
            ' namespace does not validate against this type.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "AuftragsStatusDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Comparison is needed only when xs already holds a schema for the same target
            ' namespace; otherwise control falls straight to the Add below.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream
                Try 
                    Dim schema As System.Xml.Schema.XmlSchema = Nothing
                    ' The DsAuftrag schema is serialized once into s1; each candidate from xs is
                    ' serialized into s2 in turn and compared with it.
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,System.Xml.Schema.XmlSchema)
                        ' Truncating s2 discards the previous candidate's bytes, so its Length
                        ' reflects only the schema being tested now.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Equal length is a cheap first filter; a candidate of a different length
                        ' is skipped without reading any bytes.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' The loop has no body: each test reads one byte from both streams in
                            ' lockstep. With 200-byte streams that first differ at byte 56, the
                            ' read of byte 56 leaves s1 at position 57 and the loop stops; if all
                            ' bytes match, it stops at position 200.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' s1 at its end means the scan found no differing byte before the end,
                            ' so the schema is treated as present and returned without adding a
                            ' second copy.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both streams on every exit, including the early
                    ' Return inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when xs has no schema for this namespace or no candidate compared equal, so
            ' the DsAuftrag schema is registered before the type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <System.Serializable(),  _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class VersandArtDataTable
        Inherits System.Data.TypedTableBase(Of VersandArtRow)
        
        ''' <summary>
        ''' Cached reference to the ID column, set by InitClass when the table is built and by
        ''' InitVars when the columns already exist.
        ''' </summary>
        Private columnID As System.Data.DataColumn
        
        ''' <summary>
        ''' Cached reference to the Bezeichnung column, kept in step with columnID by the same two
        ''' methods.
        ''' </summary>
        Private columnBezeichnung As System.Data.DataColumn
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            ' The order matters: the table is named first, and BeginInit/EndInit bracket InitClass
            ' so columns and the unique constraint are applied as one initialization.
            MyBase.New
            Me.TableName = "VersandArt"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal [table] As System.Data.DataTable)
            MyBase.New
            Me.TableName = [table].TableName
            If ([table].CaseSensitive <> [table].DataSet.CaseSensitive) Then
                Me.CaseSensitive = [table].CaseSensitive
            End If
            ' Locales are compared through their string names rather than as objects.
            If ([table].Locale.ToString <> [table].DataSet.Locale.ToString) Then
                Me.Locale = [table].Locale
            End If
            If ([table].Namespace <> [table].DataSet.Namespace) Then
                Me.Namespace = [table].Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally, with no DataSet comparison.
            Me.Prefix = [table].Prefix
            Me.MinimumCapacity = [table].MinimumCapacity
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IDColumn() As System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BezeichnungColumn() As System.Data.DataColumn
            Get
                Return Me.columnBezeichnung
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                ' Browsable(false) hides this row count from property-browsing designers; the
                ' value is simply Rows.Count.
                Return Me.Rows.Count
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As VersandArtRow
            Get
                ' Casts the untyped row; an index outside 0 to Count - 1 throws from the Rows
                ' collection.
                Return CType(Me.Rows(index),VersandArtRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The four typed events are raised from the OnRow overrides below, each only when it has a
        ''' subscriber.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event VersandArtRowChanging As VersandArtRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event VersandArtRowChanged As VersandArtRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event VersandArtRowDeleting As VersandArtRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event VersandArtRowDeleted As VersandArtRowChangeEventHandler
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddVersandArtRow(ByVal row As VersandArtRow)
            Me.Rows.Add(row)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddVersandArtRow(ByVal ID As String, ByVal Bezeichnung As String) As VersandArtRow
            Dim rowVersandArtRow As VersandArtRow = CType(Me.NewRow,VersandArtRow)
            ' Values are given in column order, ID then Bezeichnung, matching the order in which
            ' InitClass adds the columns.
            Dim columnValuesArray() As Object = New Object() {ID, Bezeichnung}
            rowVersandArtRow.ItemArray = columnValuesArray
            ' A duplicate ID raises a ConstraintException here, and a missing ID raises a
            ' NoNullAllowedException, because ID is unique and disallows DBNull.
            Me.Rows.Add(rowVersandArtRow)
            Return rowVersandArtRow
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByID(ByVal ID As String) As VersandArtRow
            ' Rows.Find searches by primary key, which works because InitClass makes ID the
            ' primary key; it returns Nothing when no row has that ID.
            Return CType(Me.Rows.Find(New Object() {ID}),VersandArtRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As System.Data.DataTable
            ' The base Clone copies the schema into a fresh instance from CreateInstance, but the
            ' clone's cached column fields start empty, so InitVars binds them before the clone is
            ' returned.
            Dim cln As VersandArtDataTable = CType(MyBase.Clone,VersandArtDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As System.Data.DataTable
            ' Lets base operations such as Clone create a VersandArtDataTable instead of a plain
            ' DataTable.
            Return New VersandArtDataTable
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            ' Looks columns up by name, so these names must stay identical to those used in
            ' InitClass.
            Me.columnID = MyBase.Columns("ID")
            Me.columnBezeichnung = MyBase.Columns("Bezeichnung")
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New System.Data.DataColumn("ID", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnBezeichnung = New System.Data.DataColumn("Bezeichnung", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBezeichnung)
            ' The last argument makes this constraint the primary key on ID, which FindByID relies
            ' on.
            Me.Constraints.Add(New System.Data.UniqueConstraint("Constraint11", New System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            ' ID values may be at most 10 characters; a longer string is rejected when assigned.
            Me.columnID.MaxLength = 10
            ' Bezeichnung is read-only, so its value is meant to be supplied when a row is created
            ' rather than edited later; its length is capped at 100 characters.
            Me.columnBezeichnung.ReadOnly = true
            Me.columnBezeichnung.MaxLength = 100
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewVersandArtRow() As VersandArtRow
            ' Returns a detached row with this table's schema; it becomes part of the table only
            ' when passed to AddVersandArtRow.
            Return CType(Me.NewRow,VersandArtRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            ' Every row this table creates, whether through NewRow or while loading, is built here
            ' as a VersandArtRow, which makes the casts in Item and the event methods valid.
            Return New VersandArtRow(builder)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As System.Type
            ' Reports the typed row class to the base table.
            Return GetType(VersandArtRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            ' The base handler runs first, so untyped RowChanged subscribers are notified before
            ' typed ones; the typed wrapper is created only when someone is listening.
            MyBase.OnRowChanged(e)
            If (Not (Me.VersandArtRowChangedEvent) Is Nothing) Then
                RaiseEvent VersandArtRowChanged(Me, New VersandArtRowChangeEvent(CType(e.Row,VersandArtRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            ' Same pattern for the notification raised before a change is applied.
            MyBase.OnRowChanging(e)
            If (Not (Me.VersandArtRowChangingEvent) Is Nothing) Then
                RaiseEvent VersandArtRowChanging(Me, New VersandArtRowChangeEvent(CType(e.Row,VersandArtRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            ' Same pattern after a row has been deleted.
            MyBase.OnRowDeleted(e)
            If (Not (Me.VersandArtRowDeletedEvent) Is Nothing) Then
                RaiseEvent VersandArtRowDeleted(Me, New VersandArtRowChangeEvent(CType(e.Row,VersandArtRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            ' Same pattern before a row is deleted.
            MyBase.OnRowDeleting(e)
            If (Not (Me.VersandArtRowDeletingEvent) Is Nothing) Then
                RaiseEvent VersandArtRowDeleting(Me, New VersandArtRowChangeEvent(CType(e.Row,VersandArtRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveVersandArtRow(ByVal row As VersandArtRow)
            ' Rows.Remove takes the row out of the collection immediately instead of marking it
            ' Deleted, so no deleted row is left for later change processing.
            Me.Rows.Remove(row)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
            Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence
            Dim ds As DsAuftrag = New DsAuftrag
            Dim any1 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            ' This fixed value is what tells serialized XML apart from the other tables' types.
            attribute2.FixedValue = "VersandArtDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' As above, the DsAuftrag schema is added to xs only when no byte-identical copy is
            ' already present under its target namespace.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream
                Try 
                    Dim schema As System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Lockstep byte comparison with an empty body; the position of s1
                            ' after the loop decides the match.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Both streams are closed on every exit, including the early Return.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when no equal schema was found, so the DsAuftrag schema is registered now.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <System.Serializable(),  _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class AuftragsArtDataTable
        Inherits System.Data.TypedTableBase(Of AuftragsArtRow)
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "AuftragsArt"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal [table] As System.Data.DataTable)
            MyBase.New
            Me.TableName = [table].TableName
            If ([table].CaseSensitive <> [table].DataSet.CaseSensitive) Then
                Me.CaseSensitive = [table].CaseSensitive
            End If
            If ([table].Locale.ToString <> [table].DataSet.Locale.ToString) Then
                Me.Locale = [table].Locale
            End If
            If ([table].Namespace <> [table].DataSet.Namespace) Then
                Me.Namespace = [table].Namespace
            End If
            Me.Prefix = [table].Prefix
            Me.MinimumCapacity = [table].MinimumCapacity
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IDColumn() As System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BezeichnungColumn() As System.Data.DataColumn
            Get
                Return Me.columnBezeichnung
            End Get
        End Property
        
        ''' <summary>
        ''' Exposes the Verwendung column, a third column next to ID and Bezeichnung.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VerwendungColumn() As System.Data.DataColumn
            Get
                Return Me.columnVerwendung
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts the untyped row at the given index; an out-of-range index throws from Rows.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As AuftragsArtRow
            Get
                Return CType(Me.Rows(index),AuftragsArtRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed notification for AuftragsArt rows, carrying the row as an AuftragsArtRow.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsArtRowChanging As AuftragsArtRowChangeEventHandler
        
    End Class
    
End Class
