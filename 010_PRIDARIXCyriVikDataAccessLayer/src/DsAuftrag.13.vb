' Adds hand-written lookup and creation logic to the Schliessungen table of the DsAuftrag dataset,
' alongside the typed table for Funktionen. A caller passes two position strings to
' AddNewMechFunction. It parses them, resolves each to a closure row, lets the Funktionen table
' validate the pair, picks a type code and appends a new Funktionen row. FindClosure matches rows
' by the parsed position's main part, its prefix or missing prefix, and the AnlagenNr of the row's
' AnlagenKopfRow. CheckForIdenticalFunctions compares a set of closures against the first one. The
' Funktionen table keeps cached column fields in step with its column collection, and
' construction, deserialization and cloning each rebuild them.
Option Explicit On
Option Strict On

Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAbstractionLayer.Utils

Partial Public Class DsAuftrag
  Inherits Global.System.Data.DataSet

  Partial Public Class SchliessungenDataTable
    Inherits Global.System.Data.TypedTableBase(Of SchliessungenRow)

#Region "non-generated Methods"

    ''' <summary>
    ''' ermittelt die Schliessung im Dataset
    ''' </summary>
    ''' <returns> 
    ''' <c>null</c> wenn die Schliessung nicht abgerufen wurde, <br/>
    ''' dann könnte man versuchen die anfehlenden daten nachzuladen
    ''' </returns>
    Public Function FindClosure(ByVal spos As PRIDARIX.CyriVik.Common.Logging.Helper.SPos, ByVal anlNr As String) As SchliessungenRow
      ' A missing position returns Nothing rather than throwing, so callers handle it the same way
      ' as a closure that is not loaded into the dataset.
      If spos Is Nothing Then
        Return Nothing
      End If

      ' Group-key positions must match their prefix exactly against SposKennzeichen, while other
      ' positions match only rows whose SposKennzeichen is null, so a prefixed row never answers a
      ' plain position. Example: main part 12 with prefix "A" finds the row with SPos 12 and
      ' SposKennzeichen "A"; plain 12 finds only the row with SPos 12 and no SposKennzeichen.
      If spos.IsGroupKeyClosure Then
        ' Both branches skip rows failing IsValid and rows under another AnlagenNr. FirstOrDefault
        ' takes the first match in row order, ignores later duplicates and gives Nothing when
        ' nothing matches.
        Return Me.FirstOrDefault(Function(s) s.IsValid AndAlso s.SPos = spos.MainPart AndAlso s.SposKennzeichen = spos.Prefix AndAlso s.AnlagenKopfRow.AnlagenNr = anlNr)
      Else
        Return Me.FirstOrDefault(Function(s) s.IsValid AndAlso s.SPos = spos.MainPart AndAlso s.IsSposKennzeichenNull() AndAlso s.AnlagenKopfRow.AnlagenNr = anlNr)
      End If
    End Function


    ''' <summary>
    ''' Anlegen einer neuen Funkion nach Typ Schliessung/Schlüssel
    ''' </summary>
    ''' <param name="keySpos">
    ''' Schlüssel/Tür: Key-Spos <br/> 
    ''' T/T:           Spos des Passgliedes 
    ''' </param>
    ''' <param name="lockSpos">
    ''' Schlüssel/Tür: Lock-Spos <br/> 
    ''' T/T:           Spos des "Unterkreises" 
    ''' </param>
    Public Function AddNewMechFunction(ByVal keySpos As String, ByVal lockSpos As String) As FunktionenRow
      ' Parse the key and lock strings into SPos values whose main part and prefix drive the
      ' closure lookup below.
      Dim s1 As Helper.SPos = Helper.SPos.Parse(keySpos)
      Dim s2 As Helper.SPos = Helper.SPos.Parse(lockSpos)

      Dim sr1 As SchliessungenRow = FindClosure(s1)
      Dim sr2 As SchliessungenRow = FindClosure(s2)

      ' The key side is checked first, so when both closures are missing only the key position
      ' appears in the localized not-found message. That message is formatted with the raw input
      ' string, not the parsed value.
      If sr1 Is Nothing Then
        Throw New UserErrorException(String.Format(PRIDARIX.CyriVik.Localisation.Properties.Resources.Validation_ClosureNotFound, keySpos))
      End If

      If sr2 Is Nothing Then
        Throw New UserErrorException(String.Format(PRIDARIX.CyriVik.Localisation.Properties.Resources.Validation_ClosureNotFound, lockSpos))
      End If


      ' Validation of the pair runs before any row is added, on the Funktionen table of the
      ' dataset that owns the key closure.
      sr1.MyDataSet.Funktionen.CheckKeyLockCombination(sr1, sr2)

      ' Example: if both positions resolve to the same row ID, the type is that closure's
      ' SchliessungsArtID, or "Z" when it has none. For two different rows the type is "X" when
      ' the key closure's SchliessungsArtVerwendung is 1, otherwise "I".
      Dim SchliessungsType As String
      If sr1.ID = sr2.ID Then
        If sr1.IsSchliessungsArtIDNull Then
          SchliessungsType = "Z"
        Else
          SchliessungsType = sr1.SchliessungsArtID
        End If
      ElseIf sr1.SchliessungsArtVerwendung = 1 Then
        SchliessungsType = "X"
      Else
        SchliessungsType = "I"
      End If

      ' The key closure's ID goes in as the first argument and the lock closure's ID as the
      ' second; the created row is returned to the caller.
      Return Me.MyDataSet.Funktionen.AddNewFunktionenRow(sr1.ID, sr2.ID, SchliessungsType)
    End Function


#End Region

#Region "Shared Methods"

    ''' <summary>
    ''' Prüft, ob sich in für die angegebene Schliesslung
    ''' mehrfache Funktionen gleichen Typs definiert sind.
    ''' </summary>
    ''' <returns>
    ''' <c>true</c>: Beide Schliessungen sind zwischen den Funktionen gleich <br/>
    ''' <c>false</c>: Funktion zwischen Schlüssel und Schliessung haben
    ''' innerhalb einer SchliessAnlage Unterschiede
    ''' </returns>
    ''' <remarks>
    ''' Die Regel bedeutet nicht, dass unterscheidliche Kombinationen
    ''' verboten sind, sondern soll dafür sorgen, dass z.B. der 
    ''' Z-Schlüssel der Anlage nur zu einem Z-Schliesser passt oder
    ''' 3 Ihr6-Schlüssel zu genau denselben 3 Ihr6-Schliessern passen.
    ''' </remarks>
    Public Shared Function CheckForIdenticalFunctions(ByVal schl As EnumerableRowCollection(Of SchliessungenRow)) As Boolean
      ' Fewer than two rows, including an empty collection, gives False because there is nothing
      ' to compare.
      If schl.Count <= 1 Then
        Return False
      End If

      ' A single invalid row makes the whole result False before any comparison runs.
      If schl.Where(Function(ss) Not ss.IsValid).Count > 0 Then
        Return False
      End If


      ' Each row from the second on is compared with the first through the row-level
      ' CheckForIdenticalFunctions, and the loop stops at the first mismatch. Example: for rows A,
      ' B, C the checks are A with B, then A with C; a False for A with B returns without testing
      ' C. Items are reached by position, so the collection's order decides which row is the
      ' reference.
      For i As Int32 = 1 To schl.Count - 1
        If Not schl(0).CheckForIdenticalFunctions(schl(i)) Then
          Return False
        End If
      Next


      ' Reached only when every other row matched the first.
      Return True
    End Function

#End Region

  End Class


  <Global.System.Serializable(), _
   Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")> _
  Partial Public Class FunktionenDataTable
    Inherits Global.System.Data.TypedTableBase(Of FunktionenRow)

    ''' <summary>
    ''' Cached column references, filled by InitClass or InitVars, back the typed column properties
    ''' below and stay Nothing until one of those runs.
    ''' </summary>
    Private columnID As Global.System.Data.DataColumn

    Private columnSchliessungsArtID As Global.System.Data.DataColumn

    Private columnXSchlID As Global.System.Data.DataColumn

    Private columnYSchlID As Global.System.Data.DataColumn

    Private columnCreateUser As Global.System.Data.DataColumn

    Private columnChangeUser As Global.System.Data.DataColumn

    ''' <summary>
    ''' BeginInit and EndInit bracket InitClass, so the columns and constraints are built as one
    ''' initialization.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Sub New()
      MyBase.New
      Me.TableName = "Funktionen"
      Me.BeginInit()
      Me.InitClass()
      Me.EndInit()
    End Sub

    ''' <summary>
    ''' Copies name, prefix and capacity, plus CaseSensitive, Locale and Namespace only where they
    ''' differ from the owning dataset. It builds no columns and sets no column fields. The table
    ''' passed in must belong to a dataset, because its DataSet is read for each comparison.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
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

    ''' <summary>
    ''' The base constructor restores the columns from the serialized data, so InitVars must rebind
    ''' the field references afterwards.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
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
    Public ReadOnly Property SchliessungsArtIDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnSchliessungsArtID
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property XSchlIDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnXSchlID
      End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public ReadOnly Property YSchlIDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.columnYSchlID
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

    ''' <summary>
    ''' Reads Rows.Count, so rows marked deleted but not yet accepted are counted too.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Count() As Integer
      Get
        Return Me.Rows.Count
      End Get
    End Property

    ''' <summary>
    ''' Casts the row at that position to the typed row; an index outside the row range fails inside
    ''' Rows.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Default Public ReadOnly Property Item(ByVal index As Integer) As FunktionenRow
      Get
        Return CType(Me.Rows(index), FunktionenRow)
      End Get
    End Property

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Event FunktionenRowChanging As FunktionenRowChangeEventHandler

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Event FunktionenRowChanged As FunktionenRowChangeEventHandler

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Event FunktionenRowDeleting As FunktionenRowChangeEventHandler

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Event FunktionenRowDeleted As FunktionenRowChangeEventHandler

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Overloads Sub AddFunktionenRow(ByVal row As FunktionenRow)
      Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Each non-null parent row contributes its first column value (index 0) to the
    ''' SchliessungsArtID, XSchlID or YSchlID slot; a null parent leaves Nothing in that slot. The
    ''' unique ID and non-null column rules from InitClass apply when Rows.Add runs.
    ''' </summary>
    Public Overloads Function AddFunktionenRow(ByVal ID As Guid, ByVal parentSchliessungsArtRowByFK_SchliessungsArt_Funktionen As SchliessungsArtRow, ByVal parentSchliessungenRowByFK_Schliessungen_FunktionenXSchlId As SchliessungenRow, ByVal parentSchliessungenRowByFK_Schliessungen_FunktionenYSchlId As SchliessungenRow, ByVal CreateUser As String, ByVal ChangeUser As String) As FunktionenRow
      Dim rowFunktionenRow As FunktionenRow = CType(Me.NewRow, FunktionenRow)
      Dim columnValuesArray() As Object = New Object() {ID, Nothing, Nothing, Nothing, CreateUser, ChangeUser}
      If (Not (parentSchliessungsArtRowByFK_SchliessungsArt_Funktionen) Is Nothing) Then
        columnValuesArray(1) = parentSchliessungsArtRowByFK_SchliessungsArt_Funktionen(0)
      End If
      If (Not (parentSchliessungenRowByFK_Schliessungen_FunktionenXSchlId) Is Nothing) Then
        columnValuesArray(2) = parentSchliessungenRowByFK_Schliessungen_FunktionenXSchlId(0)
      End If
      If (Not (parentSchliessungenRowByFK_Schliessungen_FunktionenYSchlId) Is Nothing) Then
        columnValuesArray(3) = parentSchliessungenRowByFK_Schliessungen_FunktionenYSchlId(0)
      End If
      rowFunktionenRow.ItemArray = columnValuesArray
      Me.Rows.Add(rowFunktionenRow)
      Return rowFunktionenRow
    End Function

    ''' <summary>
    ''' Rows.Find depends on the primary key that Constraint1 declares on ID in InitClass; it
    ''' returns Nothing when no row has that ID.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Function FindByID(ByVal ID As Global.System.Guid) As FunktionenRow
      Return CType(Me.Rows.Find(New Object() {ID}), FunktionenRow)
    End Function

    ''' <summary>
    ''' The base Clone builds the copy through CreateInstance and copies the schema. InitVars then
    ''' points the copy's fields at its own columns; without it, the copy's column properties would
    ''' return Nothing.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Overrides Function Clone() As Global.System.Data.DataTable
      Dim cln As FunktionenDataTable = CType(MyBase.Clone, FunktionenDataTable)
      cln.InitVars()
      Return cln
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
      Return New FunktionenDataTable()
    End Function

    ''' <summary>
    ''' Columns are looked up by name, so a column missing under that name leaves its field Nothing.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Friend Sub InitVars()
      Me.columnID = MyBase.Columns("ID")
      Me.columnSchliessungsArtID = MyBase.Columns("SchliessungsArtID")
      Me.columnXSchlID = MyBase.Columns("XSchlID")
      Me.columnYSchlID = MyBase.Columns("YSchlID")
      Me.columnCreateUser = MyBase.Columns("CreateUser")
      Me.columnChangeUser = MyBase.Columns("ChangeUser")
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Private Sub InitClass()
      Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnID)
      Me.columnSchliessungsArtID = New Global.System.Data.DataColumn("SchliessungsArtID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnSchliessungsArtID)
      Me.columnXSchlID = New Global.System.Data.DataColumn("XSchlID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnXSchlID)
      Me.columnYSchlID = New Global.System.Data.DataColumn("YSchlID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnYSchlID)
      Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnCreateUser)
      Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
      MyBase.Columns.Add(Me.columnChangeUser)
      ' The True argument makes Constraint1 the primary key on ID, which FindByID relies on. The
      ' lines after it require ID, SchliessungsArtID, XSchlID and YSchlID, cap SchliessungsArtID
      ' at 5 characters and cap the two user columns at 255.
      Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, True))
      Me.columnID.AllowDBNull = False
      Me.columnID.Unique = True
      Me.columnSchliessungsArtID.AllowDBNull = False
      Me.columnSchliessungsArtID.MaxLength = 5
      Me.columnXSchlID.AllowDBNull = False
      Me.columnYSchlID.AllowDBNull = False
      Me.columnCreateUser.MaxLength = 255
      Me.columnChangeUser.MaxLength = 255
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Function NewFunktionenRow() As FunktionenRow
      Return CType(Me.NewRow, FunktionenRow)
    End Function

    ''' <summary>
    ''' Makes NewRow produce FunktionenRow instances, which lets the CType casts in NewFunktionenRow
    ''' and AddFunktionenRow succeed.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
      Return New FunktionenRow(builder)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Function GetRowType() As Global.System.Type
      Return GetType(FunktionenRow)
    End Function

    ''' <summary>
    ''' The base handler runs first so the untyped RowChanged event still fires. The typed event is
    ''' raised only when at least one handler is attached, and it wraps the changed row and its
    ''' action.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
      MyBase.OnRowChanged(e)
      If (Not (Me.FunktionenRowChangedEvent) Is Nothing) Then
        RaiseEvent FunktionenRowChanged(Me, New FunktionenRowChangeEvent(CType(e.Row, FunktionenRow), e.Action))
      End If
    End Sub

  End Class

End Class
