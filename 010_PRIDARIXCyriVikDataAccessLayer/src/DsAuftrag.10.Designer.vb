Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AuftragsKopfDataTable
        Inherits Global.System.Data.TypedTableBase(Of AuftragsKopfRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PRIDARIXAuftrStatusIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPRIDARIXAuftrStatusID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PRIDARIXAuftragsNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPRIDARIXAuftragsNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PridarixStatusDatumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPridarixStatusDatum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PridarixStatusHinweisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPridarixStatusHinweis
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ErledigtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErledigt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property KundenNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKundenNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AbweichendeKdNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAbweichendeKdNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property KundeBekanntColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKundeBekannt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BestellRolleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBestellRolle
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BearbeiterAdressenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBearbeiterAdressenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AbsenderAdressenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAbsenderAdressenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ALAAdressenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnALAAdressenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property RechnungsAdressenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRechnungsAdressenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property FuerKundeAdressenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFuerKundeAdressenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property InstallNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInstallNr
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As AuftragsKopfRow
            Get
                Return CType(Me.Rows(index),AuftragsKopfRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsKopfRowChanging As AuftragsKopfRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsKopfRowChanged As AuftragsKopfRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsKopfRowDeleting As AuftragsKopfRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsKopfRowDeleted As AuftragsKopfRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddAuftragsKopfRow(ByVal row As AuftragsKopfRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddAuftragsKopfRow( _
                    ByVal ID As Global.System.Guid,  _
                    ByVal MatrixAuftragsNr As Integer,  _
                    ByVal Kommission As String,  _
                    ByVal HBN As String,  _
                    ByVal AuftragsDatum As Date,  _
                    ByVal BestellDatum As Date,  _
                    ByVal WunschTermin As Date,  _
                    ByVal Hinweis As String,  _
                    ByVal parentVersandArtRowByFK_VersandArt_AuftragsKopf As VersandArtRow,  _
                    ByVal parentAuftragsArtRowByFK_AuftragsArt_AuftragsKopf As AuftragsArtRow,  _
                    ByVal parentKundenAuftragsStatusRowByFK_KundenAuftragsStatus_AuftragsKopf As KundenAuftragsStatusRow,  _
                    ByVal parentAuftragsStatusRowByFK_AuftragsStatus_AuftragsKopf As AuftragsStatusRow,  _
                    ByVal PRIDARIXAuftragsNr As Integer,  _
                    ByVal PridarixStatusDatum As Date,  _
                    ByVal PridarixStatusHinweis As String,  _
                    ByVal Erledigt As Boolean,  _
                    ByVal KundenNr As String,  _
                    ByVal AbweichendeKdNr As String,  _
                    ByVal KundeBekannt As Boolean,  _
                    ByVal BestellRolle As Integer,  _
                    ByVal parentAuftragsAdressenRowByFK_BearbeiterAdresse As AuftragsAdressenRow,  _
                    ByVal parentAuftragsAdressenRowByFK_AbsenderAdresse As AuftragsAdressenRow,  _
                    ByVal parentAuftragsAdressenRowByFK_ALAAdresse As AuftragsAdressenRow,  _
                    ByVal parentAuftragsAdressenRowByFK_RechnungsAdresse As AuftragsAdressenRow,  _
                    ByVal parentAuftragsAdressenRowByFK_FuerKundeAdresse As AuftragsAdressenRow,  _
                    ByVal InstallNr As Global.System.Guid,  _
                    ByVal CreateUser As String,  _
                    ByVal ChangeUser As String) As AuftragsKopfRow
            Dim rowAuftragsKopfRow As AuftragsKopfRow = CType(Me.NewRow,AuftragsKopfRow)
            Dim columnValuesArray() As Object = New Object() {ID, MatrixAuftragsNr, Kommission, HBN, AuftragsDatum, BestellDatum, WunschTermin, Hinweis, Nothing, Nothing, Nothing, Nothing, PRIDARIXAuftragsNr, PridarixStatusDatum, PridarixStatusHinweis, Erledigt, KundenNr, AbweichendeKdNr, KundeBekannt, BestellRolle, Nothing, Nothing, Nothing, Nothing, Nothing, InstallNr, CreateUser, ChangeUser}
            If (Not (parentVersandArtRowByFK_VersandArt_AuftragsKopf) Is Nothing) Then
                columnValuesArray(8) = parentVersandArtRowByFK_VersandArt_AuftragsKopf(0)
            End If
            If (Not (parentAuftragsArtRowByFK_AuftragsArt_AuftragsKopf) Is Nothing) Then
                columnValuesArray(9) = parentAuftragsArtRowByFK_AuftragsArt_AuftragsKopf(0)
            End If
            If (Not (parentKundenAuftragsStatusRowByFK_KundenAuftragsStatus_AuftragsKopf) Is Nothing) Then
                columnValuesArray(10) = parentKundenAuftragsStatusRowByFK_KundenAuftragsStatus_AuftragsKopf(0)
            End If
            If (Not (parentAuftragsStatusRowByFK_AuftragsStatus_AuftragsKopf) Is Nothing) Then
                columnValuesArray(11) = parentAuftragsStatusRowByFK_AuftragsStatus_AuftragsKopf(0)
            End If
            If (Not (parentAuftragsAdressenRowByFK_BearbeiterAdresse) Is Nothing) Then
                columnValuesArray(20) = parentAuftragsAdressenRowByFK_BearbeiterAdresse(0)
            End If
            If (Not (parentAuftragsAdressenRowByFK_AbsenderAdresse) Is Nothing) Then
                columnValuesArray(21) = parentAuftragsAdressenRowByFK_AbsenderAdresse(0)
            End If
            If (Not (parentAuftragsAdressenRowByFK_ALAAdresse) Is Nothing) Then
                columnValuesArray(22) = parentAuftragsAdressenRowByFK_ALAAdresse(0)
            End If
            If (Not (parentAuftragsAdressenRowByFK_RechnungsAdresse) Is Nothing) Then
                columnValuesArray(23) = parentAuftragsAdressenRowByFK_RechnungsAdresse(0)
            End If
            If (Not (parentAuftragsAdressenRowByFK_FuerKundeAdresse) Is Nothing) Then
                columnValuesArray(24) = parentAuftragsAdressenRowByFK_FuerKundeAdresse(0)
            End If
            rowAuftragsKopfRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAuftragsKopfRow)
            Return rowAuftragsKopfRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByID(ByVal ID As Global.System.Guid) As AuftragsKopfRow
            Return CType(Me.Rows.Find(New Object() {ID}),AuftragsKopfRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AuftragsKopfDataTable = CType(MyBase.Clone,AuftragsKopfDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AuftragsKopfDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnMatrixAuftragsNr = MyBase.Columns("MatrixAuftragsNr")
            Me.columnKommission = MyBase.Columns("Kommission")
            Me.columnHBN = MyBase.Columns("HBN")
            Me.columnAuftragsDatum = MyBase.Columns("AuftragsDatum")
            Me.columnBestellDatum = MyBase.Columns("BestellDatum")
            Me.columnWunschTermin = MyBase.Columns("WunschTermin")
            Me.columnHinweis = MyBase.Columns("Hinweis")
            Me.columnVersandArtID = MyBase.Columns("VersandArtID")
            Me.columnAuftragsArtID = MyBase.Columns("AuftragsArtID")
            Me.columnKDAuftrStatusID = MyBase.Columns("KDAuftrStatusID")
            Me.columnPRIDARIXAuftrStatusID = MyBase.Columns("PRIDARIXAuftrStatusID")
            Me.columnPRIDARIXAuftragsNr = MyBase.Columns("PRIDARIXAuftragsNr")
            Me.columnPridarixStatusDatum = MyBase.Columns("PridarixStatusDatum")
            Me.columnPridarixStatusHinweis = MyBase.Columns("PridarixStatusHinweis")
            Me.columnErledigt = MyBase.Columns("Erledigt")
            Me.columnKundenNr = MyBase.Columns("KundenNr")
            Me.columnAbweichendeKdNr = MyBase.Columns("AbweichendeKdNr")
            Me.columnKundeBekannt = MyBase.Columns("KundeBekannt")
            Me.columnBestellRolle = MyBase.Columns("BestellRolle")
            Me.columnBearbeiterAdressenID = MyBase.Columns("BearbeiterAdressenID")
            Me.columnAbsenderAdressenID = MyBase.Columns("AbsenderAdressenID")
            Me.columnALAAdressenID = MyBase.Columns("ALAAdressenID")
            Me.columnRechnungsAdressenID = MyBase.Columns("RechnungsAdressenID")
            Me.columnFuerKundeAdressenID = MyBase.Columns("FuerKundeAdressenID")
            Me.columnInstallNr = MyBase.Columns("InstallNr")
            Me.columnCreateUser = MyBase.Columns("CreateUser")
            Me.columnChangeUser = MyBase.Columns("ChangeUser")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnMatrixAuftragsNr = New Global.System.Data.DataColumn("MatrixAuftragsNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatrixAuftragsNr)
            Me.columnKommission = New Global.System.Data.DataColumn("Kommission", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKommission)
            Me.columnHBN = New Global.System.Data.DataColumn("HBN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHBN)
            Me.columnAuftragsDatum = New Global.System.Data.DataColumn("AuftragsDatum", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAuftragsDatum)
            Me.columnBestellDatum = New Global.System.Data.DataColumn("BestellDatum", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBestellDatum)
            Me.columnWunschTermin = New Global.System.Data.DataColumn("WunschTermin", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWunschTermin)
            Me.columnHinweis = New Global.System.Data.DataColumn("Hinweis", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHinweis)
            Me.columnVersandArtID = New Global.System.Data.DataColumn("VersandArtID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersandArtID)
            Me.columnAuftragsArtID = New Global.System.Data.DataColumn("AuftragsArtID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAuftragsArtID)
            Me.columnKDAuftrStatusID = New Global.System.Data.DataColumn("KDAuftrStatusID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKDAuftrStatusID)
            Me.columnPRIDARIXAuftrStatusID = New Global.System.Data.DataColumn("PRIDARIXAuftrStatusID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPRIDARIXAuftrStatusID)
            Me.columnPRIDARIXAuftragsNr = New Global.System.Data.DataColumn("PRIDARIXAuftragsNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPRIDARIXAuftragsNr)
            Me.columnPridarixStatusDatum = New Global.System.Data.DataColumn("PridarixStatusDatum", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPridarixStatusDatum)
            Me.columnPridarixStatusHinweis = New Global.System.Data.DataColumn("PridarixStatusHinweis", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPridarixStatusHinweis)
            Me.columnErledigt = New Global.System.Data.DataColumn("Erledigt", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErledigt)
            Me.columnKundenNr = New Global.System.Data.DataColumn("KundenNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKundenNr)
            Me.columnAbweichendeKdNr = New Global.System.Data.DataColumn("AbweichendeKdNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAbweichendeKdNr)
            Me.columnKundeBekannt = New Global.System.Data.DataColumn("KundeBekannt", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKundeBekannt)
            Me.columnBestellRolle = New Global.System.Data.DataColumn("BestellRolle", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBestellRolle)
            Me.columnBearbeiterAdressenID = New Global.System.Data.DataColumn("BearbeiterAdressenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBearbeiterAdressenID)
            Me.columnAbsenderAdressenID = New Global.System.Data.DataColumn("AbsenderAdressenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAbsenderAdressenID)
            Me.columnALAAdressenID = New Global.System.Data.DataColumn("ALAAdressenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnALAAdressenID)
            Me.columnRechnungsAdressenID = New Global.System.Data.DataColumn("RechnungsAdressenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRechnungsAdressenID)
            Me.columnFuerKundeAdressenID = New Global.System.Data.DataColumn("FuerKundeAdressenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFuerKundeAdressenID)
            Me.columnInstallNr = New Global.System.Data.DataColumn("InstallNr", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInstallNr)
            Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreateUser)
            Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeUser)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnKommission.MaxLength = 30
            Me.columnHBN.MaxLength = 20
            Me.columnAuftragsDatum.AllowDBNull = false
            Me.columnHinweis.MaxLength = 130
            Me.columnVersandArtID.MaxLength = 10
            Me.columnAuftragsArtID.AllowDBNull = false
            Me.columnAuftragsArtID.MaxLength = 2
            Me.columnPRIDARIXAuftrStatusID.AllowDBNull = false
            Me.columnPRIDARIXAuftrStatusID.MaxLength = 4
            Me.columnPridarixStatusHinweis.MaxLength = 200
            Me.columnErledigt.DefaultValue = false
            Me.columnKundenNr.MaxLength = 8
            Me.columnAbweichendeKdNr.MaxLength = 10
            Me.columnKundeBekannt.AllowDBNull = false
            Me.columnKundeBekannt.DefaultValue = false
            Me.columnCreateUser.MaxLength = 255
            Me.columnChangeUser.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewAuftragsKopfRow() As AuftragsKopfRow
            Return CType(Me.NewRow,AuftragsKopfRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AuftragsKopfRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AuftragsKopfRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AuftragsKopfRowChangedEvent) Is Nothing) Then
                RaiseEvent AuftragsKopfRowChanged(Me, New AuftragsKopfRowChangeEvent(CType(e.Row,AuftragsKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AuftragsKopfRowChangingEvent) Is Nothing) Then
                RaiseEvent AuftragsKopfRowChanging(Me, New AuftragsKopfRowChangeEvent(CType(e.Row,AuftragsKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AuftragsKopfRowDeletedEvent) Is Nothing) Then
                RaiseEvent AuftragsKopfRowDeleted(Me, New AuftragsKopfRowChangeEvent(CType(e.Row,AuftragsKopfRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
