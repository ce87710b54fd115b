Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AuftragsAdressenDataTable
        Inherits Global.System.Data.TypedTableBase(Of AuftragsAdressenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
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
        Public ReadOnly Property BenutzerAnredeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerAnrede
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerVornameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerVorname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerNachnameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerNachname
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerKurzZeichenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerKurzZeichen
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerFirmenname1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerFirmenname1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerFirmenname2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerFirmenname2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerFirmenname3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerFirmenname3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerStrasseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerStrasse
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerPLZColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerPLZ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerOrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerOrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerLandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerLand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerTelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerTel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerFaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerFax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerMailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerMail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerMobilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerMobil
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungsFirmenname1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungsFirmenname1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungsFirmenname2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungsFirmenname2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungsFirmenname3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungsFirmenname3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungsStrasseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungsStrasse
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungsPLZColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungsPLZ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungsOrtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungsOrt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungsLandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungsLand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungsTelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungsTel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungsFaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungsFax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FimierungsMailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFimierungsMail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FimierungsWebColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFimierungsWeb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BestellRolleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBestellRolle
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property KundeBekanntColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKundeBekannt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property AdresseMerkenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdresseMerken
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property BenutzerIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBenutzerID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FilialenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilialenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property FirmierungIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFirmierungID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public ReadOnly Property AdressenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdressenID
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
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As AuftragsAdressenRow
            Get
                Return CType(Me.Rows(index),AuftragsAdressenRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Event AuftragsAdressenRowChanging As AuftragsAdressenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Event AuftragsAdressenRowChanged As AuftragsAdressenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Event AuftragsAdressenRowDeleting As AuftragsAdressenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Event AuftragsAdressenRowDeleted As AuftragsAdressenRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Overloads Sub AddAuftragsAdressenRow(ByVal row As AuftragsAdressenRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Overloads Function AddAuftragsAdressenRow( _
                    ByVal ID As System.Guid,  _
                    ByVal BenutzerAnrede As String,  _
                    ByVal BenutzerVorname As String,  _
                    ByVal BenutzerNachname As String,  _
                    ByVal BenutzerKurzZeichen As String,  _
                    ByVal BenutzerFirmenname1 As String,  _
                    ByVal BenutzerFirmenname2 As String,  _
                    ByVal BenutzerFirmenname3 As String,  _
                    ByVal BenutzerStrasse As String,  _
                    ByVal BenutzerPLZ As String,  _
                    ByVal BenutzerOrt As String,  _
                    ByVal BenutzerLand As String,  _
                    ByVal BenutzerTel As String,  _
                    ByVal BenutzerFax As String,  _
                    ByVal BenutzerMail As String,  _
                    ByVal BenutzerMobil As String,  _
                    ByVal FirmierungsFirmenname1 As String,  _
                    ByVal FirmierungsFirmenname2 As String,  _
                    ByVal FirmierungsFirmenname3 As String,  _
                    ByVal FirmierungsStrasse As String,  _
                    ByVal FirmierungsPLZ As String,  _
                    ByVal FirmierungsOrt As String,  _
                    ByVal FirmierungsLand As String,  _
                    ByVal FirmierungsTel As String,  _
                    ByVal FirmierungsFax As String,  _
                    ByVal FimierungsMail As String,  _
                    ByVal FimierungsWeb As String,  _
                    ByVal BestellRolle As Integer,  _
                    ByVal KundeBekannt As Boolean,  _
                    ByVal AdresseMerken As Boolean,  _
                    ByVal BenutzerID As System.Guid,  _
                    ByVal FilialenID As System.Guid,  _
                    ByVal FirmierungID As System.Guid,  _
                    ByVal AdressenID As System.Guid,  _
                    ByVal CreateUser As String,  _
                    ByVal ChangeUser As String) As AuftragsAdressenRow
            Dim rowAuftragsAdressenRow As AuftragsAdressenRow = CType(Me.NewRow,AuftragsAdressenRow)
            Dim columnValuesArray() As Object = New Object() {ID, BenutzerAnrede, BenutzerVorname, BenutzerNachname, BenutzerKurzZeichen, BenutzerFirmenname1, BenutzerFirmenname2, BenutzerFirmenname3, BenutzerStrasse, BenutzerPLZ, BenutzerOrt, BenutzerLand, BenutzerTel, BenutzerFax, BenutzerMail, BenutzerMobil, FirmierungsFirmenname1, FirmierungsFirmenname2, FirmierungsFirmenname3, FirmierungsStrasse, FirmierungsPLZ, FirmierungsOrt, FirmierungsLand, FirmierungsTel, FirmierungsFax, FimierungsMail, FimierungsWeb, BestellRolle, KundeBekannt, AdresseMerken, BenutzerID, FilialenID, FirmierungID, AdressenID, CreateUser, ChangeUser}
            rowAuftragsAdressenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAuftragsAdressenRow)
            Return rowAuftragsAdressenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Function FindByID(ByVal ID As System.Guid) As AuftragsAdressenRow
            Return CType(Me.Rows.Find(New Object() {ID}),AuftragsAdressenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AuftragsAdressenDataTable = CType(MyBase.Clone,AuftragsAdressenDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AuftragsAdressenDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnBenutzerAnrede = MyBase.Columns("BenutzerAnrede")
            Me.columnBenutzerVorname = MyBase.Columns("BenutzerVorname")
            Me.columnBenutzerNachname = MyBase.Columns("BenutzerNachname")
            Me.columnBenutzerKurzZeichen = MyBase.Columns("BenutzerKurzZeichen")
            Me.columnBenutzerFirmenname1 = MyBase.Columns("BenutzerFirmenname1")
            Me.columnBenutzerFirmenname2 = MyBase.Columns("BenutzerFirmenname2")
            Me.columnBenutzerFirmenname3 = MyBase.Columns("BenutzerFirmenname3")
            Me.columnBenutzerStrasse = MyBase.Columns("BenutzerStrasse")
            Me.columnBenutzerPLZ = MyBase.Columns("BenutzerPLZ")
            Me.columnBenutzerOrt = MyBase.Columns("BenutzerOrt")
            Me.columnBenutzerLand = MyBase.Columns("BenutzerLand")
            Me.columnBenutzerTel = MyBase.Columns("BenutzerTel")
            Me.columnBenutzerFax = MyBase.Columns("BenutzerFax")
            Me.columnBenutzerMail = MyBase.Columns("BenutzerMail")
            Me.columnBenutzerMobil = MyBase.Columns("BenutzerMobil")
            Me.columnFirmierungsFirmenname1 = MyBase.Columns("FirmierungsFirmenname1")
            Me.columnFirmierungsFirmenname2 = MyBase.Columns("FirmierungsFirmenname2")
            Me.columnFirmierungsFirmenname3 = MyBase.Columns("FirmierungsFirmenname3")
            Me.columnFirmierungsStrasse = MyBase.Columns("FirmierungsStrasse")
            Me.columnFirmierungsPLZ = MyBase.Columns("FirmierungsPLZ")
            Me.columnFirmierungsOrt = MyBase.Columns("FirmierungsOrt")
            Me.columnFirmierungsLand = MyBase.Columns("FirmierungsLand")
            Me.columnFirmierungsTel = MyBase.Columns("FirmierungsTel")
            Me.columnFirmierungsFax = MyBase.Columns("FirmierungsFax")
            Me.columnFimierungsMail = MyBase.Columns("FimierungsMail")
            Me.columnFimierungsWeb = MyBase.Columns("FimierungsWeb")
            Me.columnBestellRolle = MyBase.Columns("BestellRolle")
            Me.columnKundeBekannt = MyBase.Columns("KundeBekannt")
            Me.columnAdresseMerken = MyBase.Columns("AdresseMerken")
            Me.columnBenutzerID = MyBase.Columns("BenutzerID")
            Me.columnFilialenID = MyBase.Columns("FilialenID")
            Me.columnFirmierungID = MyBase.Columns("FirmierungID")
            Me.columnAdressenID = MyBase.Columns("AdressenID")
            Me.columnCreateUser = MyBase.Columns("CreateUser")
            Me.columnChangeUser = MyBase.Columns("ChangeUser")
        End Sub
        
    End Class
    
End Class
