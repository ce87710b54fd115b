Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AuftragsAdressenDataTable
        Inherits Global.System.Data.TypedTableBase(Of AuftragsAdressenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnBenutzerAnrede = New Global.System.Data.DataColumn("BenutzerAnrede", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerAnrede)
            Me.columnBenutzerVorname = New Global.System.Data.DataColumn("BenutzerVorname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerVorname)
            Me.columnBenutzerNachname = New Global.System.Data.DataColumn("BenutzerNachname", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerNachname)
            Me.columnBenutzerKurzZeichen = New Global.System.Data.DataColumn("BenutzerKurzZeichen", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerKurzZeichen)
            Me.columnBenutzerFirmenname1 = New Global.System.Data.DataColumn("BenutzerFirmenname1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerFirmenname1)
            Me.columnBenutzerFirmenname2 = New Global.System.Data.DataColumn("BenutzerFirmenname2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerFirmenname2)
            Me.columnBenutzerFirmenname3 = New Global.System.Data.DataColumn("BenutzerFirmenname3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerFirmenname3)
            Me.columnBenutzerStrasse = New Global.System.Data.DataColumn("BenutzerStrasse", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerStrasse)
            Me.columnBenutzerPLZ = New Global.System.Data.DataColumn("BenutzerPLZ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerPLZ)
            Me.columnBenutzerOrt = New Global.System.Data.DataColumn("BenutzerOrt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerOrt)
            Me.columnBenutzerLand = New Global.System.Data.DataColumn("BenutzerLand", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerLand)
            Me.columnBenutzerTel = New Global.System.Data.DataColumn("BenutzerTel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerTel)
            Me.columnBenutzerFax = New Global.System.Data.DataColumn("BenutzerFax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerFax)
            Me.columnBenutzerMail = New Global.System.Data.DataColumn("BenutzerMail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerMail)
            Me.columnBenutzerMobil = New Global.System.Data.DataColumn("BenutzerMobil", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerMobil)
            Me.columnFirmierungsFirmenname1 = New Global.System.Data.DataColumn("FirmierungsFirmenname1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungsFirmenname1)
            Me.columnFirmierungsFirmenname2 = New Global.System.Data.DataColumn("FirmierungsFirmenname2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungsFirmenname2)
            Me.columnFirmierungsFirmenname3 = New Global.System.Data.DataColumn("FirmierungsFirmenname3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungsFirmenname3)
            Me.columnFirmierungsStrasse = New Global.System.Data.DataColumn("FirmierungsStrasse", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungsStrasse)
            Me.columnFirmierungsPLZ = New Global.System.Data.DataColumn("FirmierungsPLZ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungsPLZ)
            Me.columnFirmierungsOrt = New Global.System.Data.DataColumn("FirmierungsOrt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungsOrt)
            Me.columnFirmierungsLand = New Global.System.Data.DataColumn("FirmierungsLand", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungsLand)
            Me.columnFirmierungsTel = New Global.System.Data.DataColumn("FirmierungsTel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungsTel)
            Me.columnFirmierungsFax = New Global.System.Data.DataColumn("FirmierungsFax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungsFax)
            Me.columnFimierungsMail = New Global.System.Data.DataColumn("FimierungsMail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFimierungsMail)
            Me.columnFimierungsWeb = New Global.System.Data.DataColumn("FimierungsWeb", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFimierungsWeb)
            Me.columnBestellRolle = New Global.System.Data.DataColumn("BestellRolle", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBestellRolle)
            Me.columnKundeBekannt = New Global.System.Data.DataColumn("KundeBekannt", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKundeBekannt)
            Me.columnAdresseMerken = New Global.System.Data.DataColumn("AdresseMerken", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdresseMerken)
            Me.columnBenutzerID = New Global.System.Data.DataColumn("BenutzerID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBenutzerID)
            Me.columnFilialenID = New Global.System.Data.DataColumn("FilialenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilialenID)
            Me.columnFirmierungID = New Global.System.Data.DataColumn("FirmierungID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFirmierungID)
            Me.columnAdressenID = New Global.System.Data.DataColumn("AdressenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdressenID)
            Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreateUser)
            Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeUser)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnBenutzerAnrede.MaxLength = 50
            Me.columnBenutzerVorname.MaxLength = 50
            Me.columnBenutzerNachname.MaxLength = 50
            Me.columnBenutzerKurzZeichen.MaxLength = 50
            Me.columnBenutzerFirmenname1.MaxLength = 50
            Me.columnBenutzerFirmenname2.MaxLength = 50
            Me.columnBenutzerFirmenname3.MaxLength = 50
            Me.columnBenutzerStrasse.MaxLength = 50
            Me.columnBenutzerPLZ.MaxLength = 50
            Me.columnBenutzerOrt.MaxLength = 50
            Me.columnBenutzerLand.MaxLength = 50
            Me.columnBenutzerTel.MaxLength = 50
            Me.columnBenutzerFax.MaxLength = 50
            Me.columnBenutzerMail.MaxLength = 50
            Me.columnBenutzerMobil.MaxLength = 50
            Me.columnFirmierungsFirmenname1.MaxLength = 50
            Me.columnFirmierungsFirmenname2.MaxLength = 50
            Me.columnFirmierungsFirmenname3.MaxLength = 50
            Me.columnFirmierungsStrasse.MaxLength = 50
            Me.columnFirmierungsPLZ.MaxLength = 50
            Me.columnFirmierungsOrt.MaxLength = 50
            Me.columnFirmierungsLand.MaxLength = 50
            Me.columnFirmierungsTel.MaxLength = 50
            Me.columnFirmierungsFax.MaxLength = 50
            Me.columnFimierungsMail.MaxLength = 50
            Me.columnFimierungsWeb.MaxLength = 255
            Me.columnAdresseMerken.AllowDBNull = false
            Me.columnAdresseMerken.DefaultValue = false
            Me.columnCreateUser.MaxLength = 50
            Me.columnChangeUser.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewAuftragsAdressenRow() As AuftragsAdressenRow
            Return CType(Me.NewRow,AuftragsAdressenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AuftragsAdressenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AuftragsAdressenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AuftragsAdressenRowChangedEvent) Is Nothing) Then
                RaiseEvent AuftragsAdressenRowChanged(Me, New AuftragsAdressenRowChangeEvent(CType(e.Row,AuftragsAdressenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AuftragsAdressenRowChangingEvent) Is Nothing) Then
                RaiseEvent AuftragsAdressenRowChanging(Me, New AuftragsAdressenRowChangeEvent(CType(e.Row,AuftragsAdressenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AuftragsAdressenRowDeletedEvent) Is Nothing) Then
                RaiseEvent AuftragsAdressenRowDeleted(Me, New AuftragsAdressenRowChangeEvent(CType(e.Row,AuftragsAdressenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AuftragsAdressenRowDeletingEvent) Is Nothing) Then
                RaiseEvent AuftragsAdressenRowDeleting(Me, New AuftragsAdressenRowChangeEvent(CType(e.Row,AuftragsAdressenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveAuftragsAdressenRow(ByVal row As AuftragsAdressenRow)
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
            attribute2.FixedValue = "AuftragsAdressenDataTable"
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
        
        Public ReadOnly Property IdColumns() As List(Of String)
            Get
                If _idColumns Is Nothing Then
                    _idColumns = New List(Of String) From {IDColumn.ColumnName, FilialenIDColumn.ColumnName, FirmierungIDColumn.ColumnName, BenutzerIDColumn.ColumnName, BenutzerMailColumn.ColumnName}
                End If
                Return _idColumns
            End Get
        End Property
        
        Public ReadOnly Property AlaMandatoryFields() As List(Of String)
            Get
                If _alaMandatoryFields Is Nothing Then
                    _alaMandatoryFields = New List(Of String) From {BenutzerOrtColumn.ColumnName, BenutzerLandColumn.ColumnName, BenutzerStrasseColumn.ColumnName, BenutzerPLZColumn.ColumnName}
                End If
                Return _alaMandatoryFields
            End Get
        End Property
        
        Public Function AddNewAuftragsAdressenRow(ByVal isAddressBookAddress As Boolean) As AuftragsAdressenRow
            Dim row As AuftragsAdressenRow = NewAuftragsAdressenRow()
            row.ID = Guid.NewGuid()
            row.AdresseMerken = isAddressBookAddress
            AddAuftragsAdressenRow(row)
            Return row
        End Function
        
        Public Function RemoveUnconnectedAdresses() As Integer
            Dim removedCount As Integer = 0
            For Each adresse As AuftragsAdressenRow In Me.Where(Function(adr) adr.IsValid()).ToList()
                If MyDataSet.Kopf.IsBearbeiterAdressenIDNull() OrElse Not (adresse.ID = MyDataSet.Kopf.BearbeiterAdressenID) Then
                    If MyDataSet.Kopf.IsRechnungsAdressenIDNull() OrElse Not (adresse.ID = MyDataSet.Kopf.RechnungsAdressenID) Then
                        If MyDataSet.Kopf.IsALAAdressenIDNull() OrElse Not (adresse.ID = MyDataSet.Kopf.ALAAdressenID) Then
                            If MyDataSet.Kopf.IsAbsenderAdressenIDNull() OrElse Not (adresse.ID = MyDataSet.Kopf.AbsenderAdressenID) Then
                                If MyDataSet.Kopf.IsFuerKundeAdressenIDNull() OrElse Not (adresse.ID = MyDataSet.Kopf.FuerKundeAdressenID) Then
                                    If Not MyDataSet.Positionen.Any(Function(p) p.IsValid() AndAlso Not p.IsAdressenIDNull() AndAlso p.AdressenID = adresse.ID) AndAlso Not MyDataSet.AnlagenKopf.Any(Function(anlage) anlage.IsValid() AndAlso Not anlage.IsAdressenIDNull() AndAlso anlage.AdressenID = adresse.ID) Then
                                        adresse.Delete()
                                        removedCount += 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            Return removedCount
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class AuftragsDatenDataTable
        Inherits Global.System.Data.TypedTableBase(Of AuftragsDatenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnAuftragsID As Global.System.Data.DataColumn
        
        Private columnSchluessel As Global.System.Data.DataColumn
        
        Private columnWert As Global.System.Data.DataColumn
        
        Private columnCreateUser As Global.System.Data.DataColumn
        
        Private columnChangeUser As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "AuftragsDaten"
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
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AuftragsIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuftragsID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SchluesselColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSchluessel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property WertColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWert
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As AuftragsDatenRow
            Get
                Return CType(Me.Rows(index),AuftragsDatenRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsDatenRowChanging As AuftragsDatenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AuftragsDatenRowChanged As AuftragsDatenRowChangeEventHandler
        
    End Class
    
End Class
