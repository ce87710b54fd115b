Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class EGruppenDataTable
        Inherits Global.System.Data.TypedTableBase(Of EGruppenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SchliessungenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSchliessungenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BezeichnungColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBezeichnung
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PositionNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CreateUserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreateUser
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ChangeUserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeUser
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As EGruppenRow
            Get
                Return CType(Me.Rows(index),EGruppenRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event EGruppenRowChanging As EGruppenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event EGruppenRowChanged As EGruppenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event EGruppenRowDeleting As EGruppenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event EGruppenRowDeleted As EGruppenRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddEGruppenRow(ByVal row As EGruppenRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddEGruppenRow(ByVal ID As System.Guid, ByVal parentSchliessungenRowByFK_Schliessungen_EGruppen As SchliessungenRow, ByVal Bezeichnung As String, ByVal PositionNr As Integer, ByVal CreateUser As String, ByVal ChangeUser As String) As EGruppenRow
            Dim rowEGruppenRow As EGruppenRow = CType(Me.NewRow,EGruppenRow)
            Dim columnValuesArray() As Object = New Object() {ID, Nothing, Bezeichnung, PositionNr, CreateUser, ChangeUser}
            If (Not (parentSchliessungenRowByFK_Schliessungen_EGruppen) Is Nothing) Then
                columnValuesArray(1) = parentSchliessungenRowByFK_Schliessungen_EGruppen(0)
            End If
            rowEGruppenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowEGruppenRow)
            Return rowEGruppenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByID(ByVal ID As System.Guid) As EGruppenRow
            Return CType(Me.Rows.Find(New Object() {ID}),EGruppenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As EGruppenDataTable = CType(MyBase.Clone,EGruppenDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New EGruppenDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnSchliessungenID = MyBase.Columns("SchliessungenID")
            Me.columnBezeichnung = MyBase.Columns("Bezeichnung")
            Me.columnPositionNr = MyBase.Columns("PositionNr")
            Me.columnCreateUser = MyBase.Columns("CreateUser")
            Me.columnChangeUser = MyBase.Columns("ChangeUser")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnSchliessungenID = New Global.System.Data.DataColumn("SchliessungenID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSchliessungenID)
            Me.columnBezeichnung = New Global.System.Data.DataColumn("Bezeichnung", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBezeichnung)
            Me.columnPositionNr = New Global.System.Data.DataColumn("PositionNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPositionNr)
            Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreateUser)
            Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeUser)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnSchliessungenID.AllowDBNull = false
            Me.columnBezeichnung.MaxLength = 20
            Me.columnPositionNr.AllowDBNull = false
            Me.columnPositionNr.DefaultValue = CType(0,Integer)
            Me.columnCreateUser.MaxLength = 255
            Me.columnChangeUser.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewEGruppenRow() As EGruppenRow
            Return CType(Me.NewRow,EGruppenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New EGruppenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(EGruppenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.EGruppenRowChangedEvent) Is Nothing) Then
                RaiseEvent EGruppenRowChanged(Me, New EGruppenRowChangeEvent(CType(e.Row,EGruppenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.EGruppenRowChangingEvent) Is Nothing) Then
                RaiseEvent EGruppenRowChanging(Me, New EGruppenRowChangeEvent(CType(e.Row,EGruppenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.EGruppenRowDeletedEvent) Is Nothing) Then
                RaiseEvent EGruppenRowDeleted(Me, New EGruppenRowChangeEvent(CType(e.Row,EGruppenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.EGruppenRowDeletingEvent) Is Nothing) Then
                RaiseEvent EGruppenRowDeleting(Me, New EGruppenRowChangeEvent(CType(e.Row,EGruppenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveEGruppenRow(ByVal row As EGruppenRow)
            Me.Rows.Remove(row)
        End Sub
        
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
            attribute2.FixedValue = "EGruppenDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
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
            xs.Add(dsSchema)
            Return type
        End Function
        
        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                Return CType(Me.DataSet, DsAuftrag)
            End Get
        End Property
        
        Public Function AddNewEGruppenRow(ByVal closureRow As SchliessungenRow, ByVal description As String) As EGruppenRow
            Dim groupRow As EGruppenRow = NewEGruppenRow()
            groupRow.ID = Guid.NewGuid()
            groupRow.SchliessungenID = closureRow.ID
            Dim maxValue As Object = DataTableExtensions.FindMaxValue(Me, PositionNrColumn.Ordinal, -1, Nothing, False)
            If maxValue Is Nothing Then
                groupRow.PositionNr = 1
            Else
                groupRow.PositionNr = CInt(maxValue) + 1
            End If
            If Not String.IsNullOrEmpty(description) Then
                groupRow.Bezeichnung = description
            End If
            AddEGruppenRow(groupRow)
            closureRow.AnlagenKopfRow.SetElectronic()
            Return groupRow
        End Function
        
        Public Function FindKeyGroupByPositionNr(ByVal positionNr As Integer) As EGruppenRow
            Return Me.Where(Function(eg As EGruppenRow) DataRowExtensions.IsValid(eg) AndAlso eg.PositionNr = positionNr AndAlso Not eg.IsCylinderGroup).FirstOrDefault()
        End Function
        
        Public Function CreateCylinderGroup(ByVal closureRow As SchliessungenRow, ByRef pseudoPos As PositionenRow) As EGruppenRow
            If IsNothing(closureRow) Then
                Return Nothing
            Else
                Dim groupRow As EGruppenRow = NewEGruppenRow()
                groupRow.ID = Guid.NewGuid()
                groupRow.SchliessungenRow = closureRow
                groupRow.PositionNr = Me.Where(Function(cg As EGruppenRow) DataRowExtensions.IsValid(cg) AndAlso cg.IsCylinderGroup).Count() + 1
                groupRow.Bezeichnung = Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.CylinderGroup_CylinderGroup & CStr(groupRow.PositionNr)
                AddEGruppenRow(groupRow)
                pseudoPos = groupRow.CreatePseudoPosition()
                pseudoPos.Bezeichnung1 = groupRow.Bezeichnung
                Return groupRow
            End If
        End Function
        
        Public Function GetCylinderGroups() As PositionenRow()
            Return MyDataSet.Positionen.Where(Function(p As PositionenRow) DataRowExtensions.IsValid(p) AndAlso p.IsCylinderGroupPseudoposition).ToArray()
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class AuftragsAdressenDataTable
        Inherits Global.System.Data.TypedTableBase(Of AuftragsAdressenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnBenutzerAnrede As Global.System.Data.DataColumn
        
        Private columnBenutzerVorname As Global.System.Data.DataColumn
        
        Private columnBenutzerNachname As Global.System.Data.DataColumn
        
        Private columnBenutzerKurzZeichen As Global.System.Data.DataColumn
        
        Private columnBenutzerFirmenname1 As Global.System.Data.DataColumn
        
        Private columnBenutzerFirmenname2 As Global.System.Data.DataColumn
        
        Private columnBenutzerFirmenname3 As Global.System.Data.DataColumn
        
        Private columnBenutzerStrasse As Global.System.Data.DataColumn
        
        Private columnBenutzerPLZ As Global.System.Data.DataColumn
        
        Private columnBenutzerOrt As Global.System.Data.DataColumn
        
        Private columnBenutzerLand As Global.System.Data.DataColumn
        
        Private columnBenutzerTel As Global.System.Data.DataColumn
        
        Private columnBenutzerFax As Global.System.Data.DataColumn
        
        Private columnBenutzerMail As Global.System.Data.DataColumn
        
        Private columnBenutzerMobil As Global.System.Data.DataColumn
        
        Private columnFirmierungsFirmenname1 As Global.System.Data.DataColumn
        
        Private columnFirmierungsFirmenname2 As Global.System.Data.DataColumn
        
        Private columnFirmierungsFirmenname3 As Global.System.Data.DataColumn
        
        Private columnFirmierungsStrasse As Global.System.Data.DataColumn
        
        Private columnFirmierungsPLZ As Global.System.Data.DataColumn
        
        Private columnFirmierungsOrt As Global.System.Data.DataColumn
        
        Private columnFirmierungsLand As Global.System.Data.DataColumn
        
        Private columnFirmierungsTel As Global.System.Data.DataColumn
        
        Private columnFirmierungsFax As Global.System.Data.DataColumn
        
        Private columnFimierungsMail As Global.System.Data.DataColumn
        
        Private columnFimierungsWeb As Global.System.Data.DataColumn
        
        Private columnBestellRolle As Global.System.Data.DataColumn
        
        Private columnKundeBekannt As Global.System.Data.DataColumn
        
        Private columnAdresseMerken As Global.System.Data.DataColumn
        
        Private columnBenutzerID As Global.System.Data.DataColumn
        
        Private columnFilialenID As Global.System.Data.DataColumn
        
        Private columnFirmierungID As Global.System.Data.DataColumn
        
        Private columnAdressenID As Global.System.Data.DataColumn
        
        Private columnCreateUser As Global.System.Data.DataColumn
        
        Private columnChangeUser As Global.System.Data.DataColumn
        
        Private _idColumns As Global.System.Collections.Generic.List(Of String)
        
        Private _alaMandatoryFields As Global.System.Collections.Generic.List(Of String)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "AuftragsAdressen"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
    End Class
    
End Class
