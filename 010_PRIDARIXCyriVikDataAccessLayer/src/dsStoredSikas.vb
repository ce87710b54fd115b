''' <summary>
''' Typed DataSet of the security-card (Sika) strings stored in the database (table StoredSikas,
''' procedures dbo.StoredSikas_*), as the DataSet designer would generate it for its callers.
''' </summary>
<Global.System.Serializable(),
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),
 Global.System.Xml.Serialization.XmlRootAttribute("dsStoredSikas")>
Partial Public Class dsStoredSikas
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Points at the one table the constructor adds to Tables. Clone sets it again, so a copy never
    ''' reaches into this DataSet's table.
    ''' </summary>
    Private tableStoredSikas As StoredSikasDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsStoredSikas"
        Me.tableStoredSikas = New StoredSikasDataTable()
        ' Tables takes the table here, so the typed StoredSikas property and the untyped
        ' Tables("StoredSikas") give the same object.
        MyBase.Tables.Add(Me.tableStoredSikas)
    End Sub

    Public ReadOnly Property StoredSikas() As StoredSikasDataTable
        Get
            Return Me.tableStoredSikas
        End Get
    End Property

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsStoredSikas = CType(MyBase.Clone, dsStoredSikas)
        ' The copy's field is found by name in the copy's own Tables. It then points at the copy's
        ' table, not at this DataSet's one.
        cln.tableStoredSikas = CType(cln.Tables("StoredSikas"), StoredSikasDataTable)
        Return cln
    End Function

    Public Class StoredSikasDataTable
        Inherits Global.System.Data.TypedTableBase(Of StoredSikasRow)

        Private columnID As Global.System.Data.DataColumn
        Private columnAnlagennummer As Global.System.Data.DataColumn
        Private columnSikaString As Global.System.Data.DataColumn
        Private columnEinleseDatum As Global.System.Data.DataColumn
        Private columnVerbraucht As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "StoredSikas"
            ' ID is a Guid with no default value. A new row's ID stays DBNull until the caller
            ' sets it.
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Global.System.Guid))
            Me.columnAnlagennummer = New Global.System.Data.DataColumn("Anlagennummer", GetType(String))
            Me.columnSikaString = New Global.System.Data.DataColumn("SikaString", GetType(String))
            Me.columnEinleseDatum = New Global.System.Data.DataColumn("EinleseDatum", GetType(Global.System.DateTime))
            Me.columnVerbraucht = New Global.System.Data.DataColumn("Verbraucht", GetType(Boolean))
            ' The column order is ID, Anlagennummer, SikaString, EinleseDatum, Verbraucht. Loading
            ' by result-set position follows this order.
            MyBase.Columns.AddRange(New Global.System.Data.DataColumn() {Me.columnID, Me.columnAnlagennummer, Me.columnSikaString, Me.columnEinleseDatum, Me.columnVerbraucht})
            ' The True marks this unique constraint as the primary key. ID becomes the table's
            ' PrimaryKey, and adding a row whose ID repeats another row's ID throws
            ' ConstraintException.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, True))
            ' Without an ID, adding a row throws NoNullAllowedException, since no default fills
            ' the column.
            Me.columnID.AllowDBNull = False
            Me.columnID.Unique = True
        End Sub

        ''' <summary>
        ''' Reads each column field by name from this table's Columns. Clone calls it, so the copy's
        ''' typed column properties return the copy's own columns.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnAnlagennummer = MyBase.Columns("Anlagennummer")
            Me.columnSikaString = MyBase.Columns("SikaString")
            Me.columnEinleseDatum = MyBase.Columns("EinleseDatum")
            Me.columnVerbraucht = MyBase.Columns("Verbraucht")
        End Sub

        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property AnlagennummerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnlagennummer
            End Get
        End Property

        Public ReadOnly Property SikaStringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSikaString
            End Get
        End Property

        Public ReadOnly Property EinleseDatumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEinleseDatum
            End Get
        End Property

        Public ReadOnly Property VerbrauchtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVerbraucht
            End Get
        End Property

        Public Function NewStoredSikasRow() As StoredSikasRow
            ' NewRow builds the row through NewRowFromBuilder, so the cast always holds. The row
            ' stays detached until AddStoredSikasRow.
            Return CType(Me.NewRow, StoredSikasRow)
        End Function

        Public Sub AddStoredSikasRow(ByVal row As StoredSikasRow)
            ' The null and unique rules on ID are checked here. A row without an ID, or with a
            ' repeated one, is refused with an exception.
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As StoredSikasDataTable = CType(MyBase.Clone, StoredSikasDataTable)
            ' Without this call, the copy's column fields would not match the columns its Columns
            ' collection holds.
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' The base Clone creates the copy through this method. That is why the cast in Clone
            ' succeeds.
            Return New StoredSikasDataTable()
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' Every row this table creates is a StoredSikasRow, and its constructor takes the
            ' table from the builder.
            Return New StoredSikasRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(StoredSikasRow)
        End Function
    End Class

    Partial Public Class StoredSikasRow
        Inherits Global.System.Data.DataRow

        Private tableStoredSikas As StoredSikasDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Caches the owning table so the properties can reach its column objects. The cast
            ' holds because only StoredSikasDataTable creates these rows.
            Me.tableStoredSikas = CType(Me.Table, StoredSikasDataTable)
        End Sub

        Public Property ID() As Global.System.Guid
            Get
                Return CType(Me(Me.tableStoredSikas.IDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As Global.System.Guid)
                ' On a row already in the table, a value another row holds throws
                ' ConstraintException at once.
                Me(Me.tableStoredSikas.IDColumn) = value
            End Set
        End Property

        Public Property Anlagennummer() As String
            Get
                ' CType from DBNull fails, so reading a column that was never set, or was loaded
                ' as NULL, throws InvalidCastException. The same holds for every getter below.
                Return CType(Me(Me.tableStoredSikas.AnlagennummerColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableStoredSikas.AnlagennummerColumn) = value
            End Set
        End Property

        Public Property SikaString() As String
            Get
                Return CType(Me(Me.tableStoredSikas.SikaStringColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableStoredSikas.SikaStringColumn) = value
            End Set
        End Property

        Public Property EinleseDatum() As Date
            Get
                Return CType(Me(Me.tableStoredSikas.EinleseDatumColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.tableStoredSikas.EinleseDatumColumn) = value
            End Set
        End Property

        Public Property Verbraucht() As Boolean
            Get
                ' No default value is set, so a new row's Verbraucht is DBNull until it is
                ' assigned or loaded. Reading it before then throws.
                Return CType(Me(Me.tableStoredSikas.VerbrauchtColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableStoredSikas.VerbrauchtColumn) = value
            End Set
        End Property
    End Class

End Class
