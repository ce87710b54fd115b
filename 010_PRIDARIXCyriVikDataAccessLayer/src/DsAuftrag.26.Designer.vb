Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class EFunktionenDataTable
        Inherits Global.System.Data.TypedTableBase(Of EFunktionenRow)
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ESchliessungenDataTable
        Inherits Global.System.Data.TypedTableBase(Of ESchliessungenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnSchliessungenID As Global.System.Data.DataColumn
        
        Private columnEGruppenID As Global.System.Data.DataColumn
        
        Private columnESPos As Global.System.Data.DataColumn
        
        Private columnESPosKennzeichen As Global.System.Data.DataColumn
        
        Private columnZylinderTyp As Global.System.Data.DataColumn
        
        Private columnSchliessungsNr As Global.System.Data.DataColumn
        
        Private columnSLA As Global.System.Data.DataColumn
        
        Private columnESchliessungsArt As Global.System.Data.DataColumn
        
        Private columnBezeichnung As Global.System.Data.DataColumn
        
        Private columnSobez As Global.System.Data.DataColumn
        
        Private columnCreateUser As Global.System.Data.DataColumn
        
        Private columnChangeUser As Global.System.Data.DataColumn
        
        Private columnEGruppenPos As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            Me.New(false)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal initExpressions As Boolean)
            MyBase.New
            Me.TableName = "ESchliessungen"
            Me.BeginInit
            Me.InitClass
            If (initExpressions = true) Then
                Me.InitExpressions
            End If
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
        Public ReadOnly Property EGruppenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEGruppenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ESPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ESPosKennzeichenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESPosKennzeichen
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ZylinderTypColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZylinderTyp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SchliessungsNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSchliessungsNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SLAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSLA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ESchliessungsArtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESchliessungsArt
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
        Public ReadOnly Property SobezColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSobez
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property EGruppenPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEGruppenPos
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As ESchliessungenRow
            Get
                Return CType(Me.Rows(index),ESchliessungenRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ESchliessungenRowChanging As ESchliessungenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ESchliessungenRowChanged As ESchliessungenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ESchliessungenRowDeleting As ESchliessungenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event ESchliessungenRowDeleted As ESchliessungenRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddESchliessungenRow(ByVal row As ESchliessungenRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddESchliessungenRow( _
                    ByVal ID As System.Guid,  _
                    ByVal parentSchliessungenRowByFK_Schliessungen_ESchliessungen As SchliessungenRow,  _
                    ByVal parentEGruppenRowByFK_EGruppen_ESchliessungen As EGruppenRow,  _
                    ByVal ESPos As Integer,  _
                    ByVal ESPosKennzeichen As String,  _
                    ByVal ZylinderTyp As Integer,  _
                    ByVal SchliessungsNr As String,  _
                    ByVal SLA As Integer,  _
                    ByVal ESchliessungsArt As Integer,  _
                    ByVal Bezeichnung As String,  _
                    ByVal Sobez As String,  _
                    ByVal CreateUser As String,  _
                    ByVal ChangeUser As String,  _
                    ByVal EGruppenPos As Integer) As ESchliessungenRow
            Dim rowESchliessungenRow As ESchliessungenRow = CType(Me.NewRow,ESchliessungenRow)
            Dim columnValuesArray() As Object = New Object() {ID, Nothing, Nothing, ESPos, ESPosKennzeichen, ZylinderTyp, SchliessungsNr, SLA, ESchliessungsArt, Bezeichnung, Sobez, CreateUser, ChangeUser, EGruppenPos}
            If (Not (parentSchliessungenRowByFK_Schliessungen_ESchliessungen) Is Nothing) Then
                columnValuesArray(1) = parentSchliessungenRowByFK_Schliessungen_ESchliessungen(0)
            End If
            If (Not (parentEGruppenRowByFK_EGruppen_ESchliessungen) Is Nothing) Then
                columnValuesArray(2) = parentEGruppenRowByFK_EGruppen_ESchliessungen(0)
            End If
            rowESchliessungenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowESchliessungenRow)
            Return rowESchliessungenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddESchliessungenRow( _
                    ByVal ID As System.Guid,  _
                    ByVal parentSchliessungenRowByFK_Schliessungen_ESchliessungen As SchliessungenRow,  _
                    ByVal parentEGruppenRowByFK_EGruppen_ESchliessungen As EGruppenRow,  _
                    ByVal ESPos As Integer,  _
                    ByVal ESPosKennzeichen As String,  _
                    ByVal ZylinderTyp As Integer,  _
                    ByVal SchliessungsNr As String,  _
                    ByVal SLA As Integer,  _
                    ByVal ESchliessungsArt As Integer,  _
                    ByVal Bezeichnung As String,  _
                    ByVal Sobez As String,  _
                    ByVal CreateUser As String,  _
                    ByVal ChangeUser As String) As ESchliessungenRow
            Dim rowESchliessungenRow As ESchliessungenRow = CType(Me.NewRow,ESchliessungenRow)
            Dim columnValuesArray() As Object = New Object() {ID, Nothing, Nothing, ESPos, ESPosKennzeichen, ZylinderTyp, SchliessungsNr, SLA, ESchliessungsArt, Bezeichnung, Sobez, CreateUser, ChangeUser, Nothing}
            If (Not (parentSchliessungenRowByFK_Schliessungen_ESchliessungen) Is Nothing) Then
                columnValuesArray(1) = parentSchliessungenRowByFK_Schliessungen_ESchliessungen(0)
            End If
            If (Not (parentEGruppenRowByFK_EGruppen_ESchliessungen) Is Nothing) Then
                columnValuesArray(2) = parentEGruppenRowByFK_EGruppen_ESchliessungen(0)
            End If
            rowESchliessungenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowESchliessungenRow)
            Return rowESchliessungenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByID(ByVal ID As System.Guid) As ESchliessungenRow
            Return CType(Me.Rows.Find(New Object() {ID}),ESchliessungenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
         Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ESchliessungenDataTable = CType(MyBase.Clone,ESchliessungenDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ESchliessungenDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnSchliessungenID = MyBase.Columns("SchliessungenID")
            Me.columnEGruppenID = MyBase.Columns("EGruppenID")
            Me.columnESPos = MyBase.Columns("ESPos")
            Me.columnESPosKennzeichen = MyBase.Columns("ESPosKennzeichen")
            Me.columnZylinderTyp = MyBase.Columns("ZylinderTyp")
            Me.columnSchliessungsNr = MyBase.Columns("SchliessungsNr")
            Me.columnSLA = MyBase.Columns("SLA")
            Me.columnESchliessungsArt = MyBase.Columns("ESchliessungsArt")
            Me.columnBezeichnung = MyBase.Columns("Bezeichnung")
            Me.columnSobez = MyBase.Columns("Sobez")
            Me.columnCreateUser = MyBase.Columns("CreateUser")
            Me.columnChangeUser = MyBase.Columns("ChangeUser")
            Me.columnEGruppenPos = MyBase.Columns("EGruppenPos")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnSchliessungenID = New Global.System.Data.DataColumn("SchliessungenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSchliessungenID)
            Me.columnEGruppenID = New Global.System.Data.DataColumn("EGruppenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEGruppenID)
            Me.columnESPos = New Global.System.Data.DataColumn("ESPos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnESPos)
            Me.columnESPosKennzeichen = New Global.System.Data.DataColumn("ESPosKennzeichen", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnESPosKennzeichen)
            Me.columnZylinderTyp = New Global.System.Data.DataColumn("ZylinderTyp", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZylinderTyp)
            Me.columnSchliessungsNr = New Global.System.Data.DataColumn("SchliessungsNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSchliessungsNr)
            Me.columnSLA = New Global.System.Data.DataColumn("SLA", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSLA)
            Me.columnESchliessungsArt = New Global.System.Data.DataColumn("ESchliessungsArt", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnESchliessungsArt)
            Me.columnBezeichnung = New Global.System.Data.DataColumn("Bezeichnung", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBezeichnung)
            Me.columnSobez = New Global.System.Data.DataColumn("Sobez", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSobez)
            Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreateUser)
            Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeUser)
            Me.columnEGruppenPos = New Global.System.Data.DataColumn("EGruppenPos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEGruppenPos)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnSchliessungenID.AllowDBNull = false
            Me.columnESPosKennzeichen.MaxLength = 5
            Me.columnZylinderTyp.AllowDBNull = false
            Me.columnZylinderTyp.DefaultValue = CType(0,Integer)
            Me.columnSchliessungsNr.MaxLength = 10
            Me.columnSLA.AllowDBNull = false
            Me.columnSLA.DefaultValue = CType(0,Integer)
            Me.columnESchliessungsArt.AllowDBNull = false
            Me.columnESchliessungsArt.DefaultValue = CType(0,Integer)
            Me.columnBezeichnung.MaxLength = 18
            Me.columnSobez.MaxLength = 12
            Me.columnCreateUser.MaxLength = 255
            Me.columnChangeUser.MaxLength = 255
            Me.columnEGruppenPos.ReadOnly = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewESchliessungenRow() As ESchliessungenRow
            Return CType(Me.NewRow,ESchliessungenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ESchliessungenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ESchliessungenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitExpressions()
            Me.EGruppenPosColumn.Expression = "Parent(FK_EGruppen_ESchliessungen).PositionNr"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ESchliessungenRowChangedEvent) Is Nothing) Then
                RaiseEvent ESchliessungenRowChanged(Me, New ESchliessungenRowChangeEvent(CType(e.Row,ESchliessungenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ESchliessungenRowChangingEvent) Is Nothing) Then
                RaiseEvent ESchliessungenRowChanging(Me, New ESchliessungenRowChangeEvent(CType(e.Row,ESchliessungenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ESchliessungenRowDeletedEvent) Is Nothing) Then
                RaiseEvent ESchliessungenRowDeleted(Me, New ESchliessungenRowChangeEvent(CType(e.Row,ESchliessungenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ESchliessungenRowDeletingEvent) Is Nothing) Then
                RaiseEvent ESchliessungenRowDeleting(Me, New ESchliessungenRowChangeEvent(CType(e.Row,ESchliessungenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveESchliessungenRow(ByVal row As ESchliessungenRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
