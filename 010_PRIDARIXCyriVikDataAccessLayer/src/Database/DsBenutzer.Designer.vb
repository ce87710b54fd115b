Option Strict Off
Option Explicit On

Namespace Database
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DsBenutzer"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DsBenutzer
    Inherits Global.System.Data.DataSet
    
    Private tableBenutzer As BenutzerDataTable
    
    Private tableBenutzer_Berechtigung As Benutzer_BerechtigungDataTable
    
    Private tableBerechtigungen As BerechtigungenDataTable
    
    Private tableLaender As LaenderDataTable
    
    Private tableFilialen As FilialenDataTable
    
    Private tableAdressen As AdressenDataTable
    
    Private tableFirmierungen As FirmierungenDataTable
    
    Private tableLand As LandDataTable
    
    Private tableVertreter_Haendler As Vertreter_HaendlerDataTable
    
    Private tableKundennummern As KundennummernDataTable
    
    Private relationFK_Benutzer_Benutzer_Berechtigung As Global.System.Data.DataRelation
    
    Private relationFK_Berechtigungen_Benutzer_Berechtigung As Global.System.Data.DataRelation
    
    Private relationAdressen_Firmierungen As Global.System.Data.DataRelation
    
    Private relationLand_Adressen As Global.System.Data.DataRelation
    
    Private relationFilialen_Benutzer As Global.System.Data.DataRelation
    
    Private relationFirmierungen_Filialen As Global.System.Data.DataRelation
    
    Private relationFirmierungen_Vertreter_Haendler As Global.System.Data.DataRelation
    
    Private relationFirmierungen_Vertreter_Haendler1 As Global.System.Data.DataRelation
    
    Private relationAdressen_FilialLieferAdresse As Global.System.Data.DataRelation
    
    Private relationAdressen_FilialRechnungsAdresse As Global.System.Data.DataRelation
    
    Private relationAdressen_FilialAdresse As Global.System.Data.DataRelation
    
    Private relationFirmierungen_Kundennummern As Global.System.Data.DataRelation
    
    Private relationBerechtigungen_Kundennummern As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
        Me.InitExpressions
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.ExcludeSchema) Then
                Me.InitExpressions
            End If
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Benutzer")) Is Nothing) Then
                MyBase.Tables.Add(New BenutzerDataTable(ds.Tables("Benutzer")))
            End If
            If (Not (ds.Tables("Benutzer_Berechtigung")) Is Nothing) Then
                MyBase.Tables.Add(New Benutzer_BerechtigungDataTable(ds.Tables("Benutzer_Berechtigung")))
            End If
            If (Not (ds.Tables("Berechtigungen")) Is Nothing) Then
                MyBase.Tables.Add(New BerechtigungenDataTable(ds.Tables("Berechtigungen")))
            End If
            If (Not (ds.Tables("Laender")) Is Nothing) Then
                MyBase.Tables.Add(New LaenderDataTable(ds.Tables("Laender")))
            End If
            If (Not (ds.Tables("Filialen")) Is Nothing) Then
                MyBase.Tables.Add(New FilialenDataTable(ds.Tables("Filialen")))
            End If
            If (Not (ds.Tables("Adressen")) Is Nothing) Then
                MyBase.Tables.Add(New AdressenDataTable(ds.Tables("Adressen")))
            End If
            If (Not (ds.Tables("Firmierungen")) Is Nothing) Then
                MyBase.Tables.Add(New FirmierungenDataTable(ds.Tables("Firmierungen")))
            End If
            If (Not (ds.Tables("Land")) Is Nothing) Then
                MyBase.Tables.Add(New LandDataTable(ds.Tables("Land")))
            End If
            If (Not (ds.Tables("Vertreter_Haendler")) Is Nothing) Then
                MyBase.Tables.Add(New Vertreter_HaendlerDataTable(ds.Tables("Vertreter_Haendler")))
            End If
            If (Not (ds.Tables("Kundennummern")) Is Nothing) Then
                MyBase.Tables.Add(New KundennummernDataTable(ds.Tables("Kundennummern")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            Me.InitExpressions
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Benutzer() As BenutzerDataTable
        Get
            Return Me.tableBenutzer
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Benutzer_Berechtigung() As Benutzer_BerechtigungDataTable
        Get
            Return Me.tableBenutzer_Berechtigung
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Berechtigungen() As BerechtigungenDataTable
        Get
            Return Me.tableBerechtigungen
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Laender() As LaenderDataTable
        Get
            Return Me.tableLaender
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Filialen() As FilialenDataTable
        Get
            Return Me.tableFilialen
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Adressen() As AdressenDataTable
        Get
            Return Me.tableAdressen
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Firmierungen() As FirmierungenDataTable
        Get
            Return Me.tableFirmierungen
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Land() As LandDataTable
        Get
            Return Me.tableLand
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Vertreter_Haendler() As Vertreter_HaendlerDataTable
        Get
            Return Me.tableVertreter_Haendler
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Kundennummern() As KundennummernDataTable
        Get
            Return Me.tableKundennummern
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DsBenutzer = CType(MyBase.Clone,DsBenutzer)
        cln.InitVars
        cln.InitExpressions
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("Benutzer")) Is Nothing) Then
                MyBase.Tables.Add(New BenutzerDataTable(ds.Tables("Benutzer")))
            End If
            If (Not (ds.Tables("Benutzer_Berechtigung")) Is Nothing) Then
                MyBase.Tables.Add(New Benutzer_BerechtigungDataTable(ds.Tables("Benutzer_Berechtigung")))
            End If
            If (Not (ds.Tables("Berechtigungen")) Is Nothing) Then
                MyBase.Tables.Add(New BerechtigungenDataTable(ds.Tables("Berechtigungen")))
            End If
            If (Not (ds.Tables("Laender")) Is Nothing) Then
                MyBase.Tables.Add(New LaenderDataTable(ds.Tables("Laender")))
            End If
            If (Not (ds.Tables("Filialen")) Is Nothing) Then
                MyBase.Tables.Add(New FilialenDataTable(ds.Tables("Filialen")))
            End If
            If (Not (ds.Tables("Adressen")) Is Nothing) Then
                MyBase.Tables.Add(New AdressenDataTable(ds.Tables("Adressen")))
            End If
            If (Not (ds.Tables("Firmierungen")) Is Nothing) Then
                MyBase.Tables.Add(New FirmierungenDataTable(ds.Tables("Firmierungen")))
            End If
            If (Not (ds.Tables("Land")) Is Nothing) Then
                MyBase.Tables.Add(New LandDataTable(ds.Tables("Land")))
            End If
            If (Not (ds.Tables("Vertreter_Haendler")) Is Nothing) Then
                MyBase.Tables.Add(New Vertreter_HaendlerDataTable(ds.Tables("Vertreter_Haendler")))
            End If
            If (Not (ds.Tables("Kundennummern")) Is Nothing) Then
                MyBase.Tables.Add(New KundennummernDataTable(ds.Tables("Kundennummern")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableBenutzer = CType(MyBase.Tables("Benutzer"),BenutzerDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBenutzer) Is Nothing) Then
                Me.tableBenutzer.InitVars
            End If
        End If
        Me.tableBenutzer_Berechtigung = CType(MyBase.Tables("Benutzer_Berechtigung"),Benutzer_BerechtigungDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBenutzer_Berechtigung) Is Nothing) Then
                Me.tableBenutzer_Berechtigung.InitVars
            End If
        End If
        Me.tableBerechtigungen = CType(MyBase.Tables("Berechtigungen"),BerechtigungenDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBerechtigungen) Is Nothing) Then
                Me.tableBerechtigungen.InitVars
            End If
        End If
        Me.tableLaender = CType(MyBase.Tables("Laender"),LaenderDataTable)
        If (initTable = true) Then
            If (Not (Me.tableLaender) Is Nothing) Then
                Me.tableLaender.InitVars
            End If
        End If
        Me.tableFilialen = CType(MyBase.Tables("Filialen"),FilialenDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFilialen) Is Nothing) Then
                Me.tableFilialen.InitVars
            End If
        End If
        Me.tableAdressen = CType(MyBase.Tables("Adressen"),AdressenDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAdressen) Is Nothing) Then
                Me.tableAdressen.InitVars
            End If
        End If
        Me.tableFirmierungen = CType(MyBase.Tables("Firmierungen"),FirmierungenDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFirmierungen) Is Nothing) Then
                Me.tableFirmierungen.InitVars
            End If
        End If
        Me.tableLand = CType(MyBase.Tables("Land"),LandDataTable)
        If (initTable = true) Then
            If (Not (Me.tableLand) Is Nothing) Then
                Me.tableLand.InitVars
            End If
        End If
        Me.tableVertreter_Haendler = CType(MyBase.Tables("Vertreter_Haendler"),Vertreter_HaendlerDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVertreter_Haendler) Is Nothing) Then
                Me.tableVertreter_Haendler.InitVars
            End If
        End If
        Me.tableKundennummern = CType(MyBase.Tables("Kundennummern"),KundennummernDataTable)
        If (initTable = true) Then
            If (Not (Me.tableKundennummern) Is Nothing) Then
                Me.tableKundennummern.InitVars
            End If
        End If
        Me.relationFK_Benutzer_Benutzer_Berechtigung = Me.Relations("FK_Benutzer_Benutzer_Berechtigung")
        Me.relationFK_Berechtigungen_Benutzer_Berechtigung = Me.Relations("FK_Berechtigungen_Benutzer_Berechtigung")
        Me.relationAdressen_Firmierungen = Me.Relations("Adressen_Firmierungen")
        Me.relationLand_Adressen = Me.Relations("Land_Adressen")
        Me.relationFilialen_Benutzer = Me.Relations("Filialen_Benutzer")
        Me.relationFirmierungen_Filialen = Me.Relations("Firmierungen_Filialen")
        Me.relationFirmierungen_Vertreter_Haendler = Me.Relations("Firmierungen_Vertreter_Haendler")
        Me.relationFirmierungen_Vertreter_Haendler1 = Me.Relations("Firmierungen_Vertreter_Haendler1")
        Me.relationAdressen_FilialLieferAdresse = Me.Relations("Adressen_FilialLieferAdresse")
        Me.relationAdressen_FilialRechnungsAdresse = Me.Relations("Adressen_FilialRechnungsAdresse")
        Me.relationAdressen_FilialAdresse = Me.Relations("Adressen_FilialAdresse")
        Me.relationFirmierungen_Kundennummern = Me.Relations("Firmierungen_Kundennummern")
        Me.relationBerechtigungen_Kundennummern = Me.Relations("Berechtigungen_Kundennummern")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DsBenutzer"
        Me.Prefix = ""
        Me.Namespace = "http://datenbank.example/DsBenutzer.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableBenutzer = New BenutzerDataTable(false)
        MyBase.Tables.Add(Me.tableBenutzer)
        Me.tableBenutzer_Berechtigung = New Benutzer_BerechtigungDataTable()
        MyBase.Tables.Add(Me.tableBenutzer_Berechtigung)
        Me.tableBerechtigungen = New BerechtigungenDataTable()
        MyBase.Tables.Add(Me.tableBerechtigungen)
        Me.tableLaender = New LaenderDataTable()
        MyBase.Tables.Add(Me.tableLaender)
        Me.tableFilialen = New FilialenDataTable()
        MyBase.Tables.Add(Me.tableFilialen)
        Me.tableAdressen = New AdressenDataTable()
        MyBase.Tables.Add(Me.tableAdressen)
        Me.tableFirmierungen = New FirmierungenDataTable()
        MyBase.Tables.Add(Me.tableFirmierungen)
        Me.tableLand = New LandDataTable()
        MyBase.Tables.Add(Me.tableLand)
        Me.tableVertreter_Haendler = New Vertreter_HaendlerDataTable()
        MyBase.Tables.Add(Me.tableVertreter_Haendler)
        Me.tableKundennummern = New KundennummernDataTable()
        MyBase.Tables.Add(Me.tableKundennummern)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Benutzer_Benutzer_Berechtigung", New Global.System.Data.DataColumn() {Me.tableBenutzer.IDColumn}, New Global.System.Data.DataColumn() {Me.tableBenutzer_Berechtigung.BenutzerIDColumn})
        Me.tableBenutzer_Berechtigung.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Berechtigungen_Benutzer_Berechtigung", New Global.System.Data.DataColumn() {Me.tableBerechtigungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableBenutzer_Berechtigung.BerechtigungsIDColumn})
        Me.tableBenutzer_Berechtigung.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.None
        Me.relationFK_Benutzer_Benutzer_Berechtigung = New Global.System.Data.DataRelation("FK_Benutzer_Benutzer_Berechtigung", New Global.System.Data.DataColumn() {Me.tableBenutzer.IDColumn}, New Global.System.Data.DataColumn() {Me.tableBenutzer_Berechtigung.BenutzerIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Benutzer_Benutzer_Berechtigung)
        Me.relationFK_Berechtigungen_Benutzer_Berechtigung = New Global.System.Data.DataRelation("FK_Berechtigungen_Benutzer_Berechtigung", New Global.System.Data.DataColumn() {Me.tableBerechtigungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableBenutzer_Berechtigung.BerechtigungsIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Berechtigungen_Benutzer_Berechtigung)
        Me.relationAdressen_Firmierungen = New Global.System.Data.DataRelation("Adressen_Firmierungen", New Global.System.Data.DataColumn() {Me.tableAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFirmierungen.AdressenIDColumn}, false)
        Me.Relations.Add(Me.relationAdressen_Firmierungen)
        Me.relationLand_Adressen = New Global.System.Data.DataRelation("Land_Adressen", New Global.System.Data.DataColumn() {Me.tableLand.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAdressen.LandIDColumn}, false)
        Me.Relations.Add(Me.relationLand_Adressen)
        Me.relationFilialen_Benutzer = New Global.System.Data.DataRelation("Filialen_Benutzer", New Global.System.Data.DataColumn() {Me.tableFilialen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableBenutzer.FilialenIDColumn}, false)
        Me.Relations.Add(Me.relationFilialen_Benutzer)
        Me.relationFirmierungen_Filialen = New Global.System.Data.DataRelation("Firmierungen_Filialen", New Global.System.Data.DataColumn() {Me.tableFirmierungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFilialen.FirmierungIDColumn}, false)
        Me.Relations.Add(Me.relationFirmierungen_Filialen)
        Me.relationFirmierungen_Vertreter_Haendler = New Global.System.Data.DataRelation("Firmierungen_Vertreter_Haendler", New Global.System.Data.DataColumn() {Me.tableFirmierungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableVertreter_Haendler.VertreterIDColumn}, false)
        Me.Relations.Add(Me.relationFirmierungen_Vertreter_Haendler)
        Me.relationFirmierungen_Vertreter_Haendler1 = New Global.System.Data.DataRelation("Firmierungen_Vertreter_Haendler1", New Global.System.Data.DataColumn() {Me.tableFirmierungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableVertreter_Haendler.HandlerIDColumn}, false)
        Me.Relations.Add(Me.relationFirmierungen_Vertreter_Haendler1)
        Me.relationAdressen_FilialLieferAdresse = New Global.System.Data.DataRelation("Adressen_FilialLieferAdresse", New Global.System.Data.DataColumn() {Me.tableAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFilialen.LieferAdressenIDColumn}, false)
        Me.Relations.Add(Me.relationAdressen_FilialLieferAdresse)
        Me.relationAdressen_FilialRechnungsAdresse = New Global.System.Data.DataRelation("Adressen_FilialRechnungsAdresse", New Global.System.Data.DataColumn() {Me.tableAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFilialen.RechnungsAdressenIDColumn}, false)
        Me.Relations.Add(Me.relationAdressen_FilialRechnungsAdresse)
        Me.relationAdressen_FilialAdresse = New Global.System.Data.DataRelation("Adressen_FilialAdresse", New Global.System.Data.DataColumn() {Me.tableAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFilialen.AdressenIDColumn}, false)
        Me.Relations.Add(Me.relationAdressen_FilialAdresse)
        Me.relationFirmierungen_Kundennummern = New Global.System.Data.DataRelation("Firmierungen_Kundennummern", New Global.System.Data.DataColumn() {Me.tableFirmierungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableKundennummern.FirmierungIDColumn}, false)
        Me.Relations.Add(Me.relationFirmierungen_Kundennummern)
        Me.relationBerechtigungen_Kundennummern = New Global.System.Data.DataRelation("Berechtigungen_Kundennummern", New Global.System.Data.DataColumn() {Me.tableBerechtigungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableKundennummern.BerechtigungIDColumn}, false)
        Me.Relations.Add(Me.relationBerechtigungen_Kundennummern)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeBenutzer() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeBenutzer_Berechtigung() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeBerechtigungen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeLaender() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeFilialen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAdressen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeFirmierungen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeLand() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeVertreter_Haendler() As Boolean
        Return false
    End Function
    
End Class

End Namespace
