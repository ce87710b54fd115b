Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AuftragsKopfRow
        Inherits Global.System.Data.DataRow
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class AuftragsKopf_AnlagenKopfDataTable
        Inherits Global.System.Data.TypedTableBase(Of AuftragsKopf_AnlagenKopfRow)
        
        Private columnAuftragsKopfId As Global.System.Data.DataColumn
        
        Private columnAnlagenKopfId As Global.System.Data.DataColumn
        
        Private columnCreateUser As Global.System.Data.DataColumn
        
        Private columnChangeUser As Global.System.Data.DataColumn
        
        Public Function AddNewAuftragsKopf_AnlagenKopfRow(ByVal auftragsKopfId As System.Guid, ByVal anlagenKopfId As System.Guid) As AuftragsKopf_AnlagenKopfRow
            Dim rowAuftragsKopf_AnlagenKopfRow As AuftragsKopf_AnlagenKopfRow = Me.NewAuftragsKopf_AnlagenKopfRow()
            rowAuftragsKopf_AnlagenKopfRow.AuftragsKopfId = auftragsKopfId
            rowAuftragsKopf_AnlagenKopfRow.AnlagenKopfId = anlagenKopfId
            Me.AddAuftragsKopf_AnlagenKopfRow(rowAuftragsKopf_AnlagenKopfRow)
            Return rowAuftragsKopf_AnlagenKopfRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "AuftragsKopf_AnlagenKopf"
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AuftragsKopfIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuftragsKopfId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AnlagenKopfIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnlagenKopfId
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As AuftragsKopf_AnlagenKopfRow
            Get
                Return CType(Me.Rows(index),AuftragsKopf_AnlagenKopfRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsKopf_AnlagenKopfRowChanging As AuftragsKopf_AnlagenKopfRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsKopf_AnlagenKopfRowChanged As AuftragsKopf_AnlagenKopfRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsKopf_AnlagenKopfRowDeleting As AuftragsKopf_AnlagenKopfRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsKopf_AnlagenKopfRowDeleted As AuftragsKopf_AnlagenKopfRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddAuftragsKopf_AnlagenKopfRow(ByVal row As AuftragsKopf_AnlagenKopfRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddAuftragsKopf_AnlagenKopfRow(ByVal parentAuftragsKopfRowByFK_AuftragsKopf_AuftragsKopf_AnlagenKopf As AuftragsKopfRow, ByVal parentAnlagenKopfRowByFK_AnlagenKopf_AuftragsKopf_AnlagenKopf As AnlagenKopfRow, ByVal CreateUser As String, ByVal ChangeUser As String) As AuftragsKopf_AnlagenKopfRow
            Dim rowAuftragsKopf_AnlagenKopfRow As AuftragsKopf_AnlagenKopfRow = CType(Me.NewRow,AuftragsKopf_AnlagenKopfRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, CreateUser, ChangeUser}
            If (parentAuftragsKopfRowByFK_AuftragsKopf_AuftragsKopf_AnlagenKopf Is Nothing) = false Then
                columnValuesArray(0) = parentAuftragsKopfRowByFK_AuftragsKopf_AuftragsKopf_AnlagenKopf(0)
            End If
            If (parentAnlagenKopfRowByFK_AnlagenKopf_AuftragsKopf_AnlagenKopf Is Nothing) = false Then
                columnValuesArray(1) = parentAnlagenKopfRowByFK_AnlagenKopf_AuftragsKopf_AnlagenKopf(0)
            End If
            rowAuftragsKopf_AnlagenKopfRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAuftragsKopf_AnlagenKopfRow)
            Return rowAuftragsKopf_AnlagenKopfRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByAuftragsKopfIdAnlagenKopfId(ByVal AuftragsKopfId As System.Guid, ByVal AnlagenKopfId As System.Guid) As AuftragsKopf_AnlagenKopfRow
            Return CType(Me.Rows.Find(New Object() {AuftragsKopfId, AnlagenKopfId}),AuftragsKopf_AnlagenKopfRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AuftragsKopf_AnlagenKopfDataTable = CType(MyBase.Clone,AuftragsKopf_AnlagenKopfDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AuftragsKopf_AnlagenKopfDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnAuftragsKopfId = MyBase.Columns("AuftragsKopfId")
            Me.columnAnlagenKopfId = MyBase.Columns("AnlagenKopfId")
            Me.columnCreateUser = MyBase.Columns("CreateUser")
            Me.columnChangeUser = MyBase.Columns("ChangeUser")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnAuftragsKopfId = New Global.System.Data.DataColumn("AuftragsKopfId", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAuftragsKopfId)
            Me.columnAnlagenKopfId = New Global.System.Data.DataColumn("AnlagenKopfId", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnlagenKopfId)
            Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreateUser)
            Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeUser)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnAuftragsKopfId, Me.columnAnlagenKopfId}, true))
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint3", New Global.System.Data.DataColumn() {Me.columnAnlagenKopfId}, false))
            Me.columnAuftragsKopfId.AllowDBNull = false
            Me.columnAnlagenKopfId.AllowDBNull = false
            Me.columnAnlagenKopfId.Unique = true
            Me.columnCreateUser.MaxLength = 255
            Me.columnChangeUser.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewAuftragsKopf_AnlagenKopfRow() As AuftragsKopf_AnlagenKopfRow
            Return CType(Me.NewRow,AuftragsKopf_AnlagenKopfRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AuftragsKopf_AnlagenKopfRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AuftragsKopf_AnlagenKopfRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AuftragsKopf_AnlagenKopfRowChangedEvent) Is Nothing) Then
                RaiseEvent AuftragsKopf_AnlagenKopfRowChanged(Me, New AuftragsKopf_AnlagenKopfRowChangeEvent(CType(e.Row,AuftragsKopf_AnlagenKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AuftragsKopf_AnlagenKopfRowChangingEvent) Is Nothing) Then
                RaiseEvent AuftragsKopf_AnlagenKopfRowChanging(Me, New AuftragsKopf_AnlagenKopfRowChangeEvent(CType(e.Row,AuftragsKopf_AnlagenKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AuftragsKopf_AnlagenKopfRowDeletedEvent) Is Nothing) Then
                RaiseEvent AuftragsKopf_AnlagenKopfRowDeleted(Me, New AuftragsKopf_AnlagenKopfRowChangeEvent(CType(e.Row,AuftragsKopf_AnlagenKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AuftragsKopf_AnlagenKopfRowDeletingEvent) Is Nothing) Then
                RaiseEvent AuftragsKopf_AnlagenKopfRowDeleting(Me, New AuftragsKopf_AnlagenKopfRowChangeEvent(CType(e.Row,AuftragsKopf_AnlagenKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveAuftragsKopf_AnlagenKopfRow(ByVal row As AuftragsKopf_AnlagenKopfRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
