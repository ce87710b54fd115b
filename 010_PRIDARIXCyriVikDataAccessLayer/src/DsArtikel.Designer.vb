'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DsArtikel"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DsArtikel
    Inherits Global.System.Data.DataSet
    
    Private tableAnlagenArt As AnlagenArtDataTable
    
    Private tableAnlagenSystem As AnlagenSystemDataTable
    
    Private tableProfilAusfuehrungen As ProfilAusfuehrungenDataTable
    
    Private tableSobezKennzahlenS As SobezKennzahlenSDataTable
    
    Private tableSobezKennzahlenZ As SobezKennzahlenZDataTable
    
    Private tableAutokorrektur As AutokorrekturDataTable
    
    Private tableSubKapitel As SubKapitelDataTable
    
    Private tableKapitel As KapitelDataTable
    
    Private tableKundenArtikel As KundenArtikelDataTable
    
    Private tablePreise As PreiseDataTable
    
    Private tableArtikelGruppen As ArtikelGruppenDataTable
    
    Private tableArtikelGruppen_Artikel As ArtikelGruppen_ArtikelDataTable
    
    Private tableArtikel As ArtikelDataTable
    
    Private tableAlternativeArtikelGruppen As AlternativeArtikelGruppenDataTable
    
    Private tableArtikelMerkmalsBezeichnungen As ArtikelMerkmalsBezeichnungenDataTable
    
    Private tableArtikelMerkmale As ArtikelMerkmaleDataTable
    
    Private tableEANAliasse As EANAliasseDataTable
    
    Private tableAnlagenMerkmale As AnlagenMerkmaleDataTable
    
    Private relationFK_Kapitel_SubKapitel As Global.System.Data.DataRelation
    
    Private relationFK_Artikel_Preise As Global.System.Data.DataRelation
    
    Private relationFK_AnlagenArt_Preise As Global.System.Data.DataRelation
    
    Private relationFK_AnlagenSystem_Preise As Global.System.Data.DataRelation
    
    Private relationFK_ProfilAusfuehrungen_Preise As Global.System.Data.DataRelation
    
    Private relationFK_SubKapitel_ArtikelGruppen As Global.System.Data.DataRelation
    
    Private relationFK_Kapitel_ArtikelGruppen As Global.System.Data.DataRelation
    
    Private relationFK_ArtikelGruppen_ArtikelGruppen_Artikel As Global.System.Data.DataRelation
    
    Private relationFK_Artikel_ArtikelGruppen_Artikel As Global.System.Data.DataRelation
    
    Private relationFK_AlternativeArtikelGruppen_Artikel As Global.System.Data.DataRelation
    
    Private relationFK_Artikel_ArtikelMerkmalsBezeichnungen As Global.System.Data.DataRelation
    
    Private relationFK_Artikel_ArtikelMerkmale As Global.System.Data.DataRelation
    
    Private relationFK_Artikel_EANAliasse As Global.System.Data.DataRelation
    
    Private relationFK_ArtikelMerkmale_EANAliasse As Global.System.Data.DataRelation
    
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
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("AnlagenArt")) Is Nothing) Then
                MyBase.Tables.Add(New AnlagenArtDataTable(ds.Tables("AnlagenArt")))
            End If
            If (Not (ds.Tables("AnlagenSystem")) Is Nothing) Then
                MyBase.Tables.Add(New AnlagenSystemDataTable(ds.Tables("AnlagenSystem")))
            End If
            If (Not (ds.Tables("ProfilAusfuehrungen")) Is Nothing) Then
                MyBase.Tables.Add(New ProfilAusfuehrungenDataTable(ds.Tables("ProfilAusfuehrungen")))
            End If
            If (Not (ds.Tables("SobezKennzahlenS")) Is Nothing) Then
                MyBase.Tables.Add(New SobezKennzahlenSDataTable(ds.Tables("SobezKennzahlenS")))
            End If
            If (Not (ds.Tables("SobezKennzahlenZ")) Is Nothing) Then
                MyBase.Tables.Add(New SobezKennzahlenZDataTable(ds.Tables("SobezKennzahlenZ")))
            End If
            If (Not (ds.Tables("Autokorrektur")) Is Nothing) Then
                MyBase.Tables.Add(New AutokorrekturDataTable(ds.Tables("Autokorrektur")))
            End If
            If (Not (ds.Tables("SubKapitel")) Is Nothing) Then
                MyBase.Tables.Add(New SubKapitelDataTable(ds.Tables("SubKapitel")))
            End If
            If (Not (ds.Tables("Kapitel")) Is Nothing) Then
                MyBase.Tables.Add(New KapitelDataTable(ds.Tables("Kapitel")))
            End If
            If (Not (ds.Tables("KundenArtikel")) Is Nothing) Then
                MyBase.Tables.Add(New KundenArtikelDataTable(ds.Tables("KundenArtikel")))
            End If
            If (Not (ds.Tables("Preise")) Is Nothing) Then
                MyBase.Tables.Add(New PreiseDataTable(ds.Tables("Preise")))
            End If
            If (Not (ds.Tables("ArtikelGruppen")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelGruppenDataTable(ds.Tables("ArtikelGruppen")))
            End If
            If (Not (ds.Tables("ArtikelGruppen_Artikel")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelGruppen_ArtikelDataTable(ds.Tables("ArtikelGruppen_Artikel")))
            End If
            If (Not (ds.Tables("Artikel")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelDataTable(ds.Tables("Artikel")))
            End If
            If (Not (ds.Tables("AlternativeArtikelGruppen")) Is Nothing) Then
                MyBase.Tables.Add(New AlternativeArtikelGruppenDataTable(ds.Tables("AlternativeArtikelGruppen")))
            End If
            If (Not (ds.Tables("ArtikelMerkmalsBezeichnungen")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelMerkmalsBezeichnungenDataTable(ds.Tables("ArtikelMerkmalsBezeichnungen")))
            End If
            If (Not (ds.Tables("ArtikelMerkmale")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelMerkmaleDataTable(ds.Tables("ArtikelMerkmale")))
            End If
            If (Not (ds.Tables("EANAliasse")) Is Nothing) Then
                MyBase.Tables.Add(New EANAliasseDataTable(ds.Tables("EANAliasse")))
            End If
            If (Not (ds.Tables("AnlagenMerkmale")) Is Nothing) Then
                MyBase.Tables.Add(New AnlagenMerkmaleDataTable(ds.Tables("AnlagenMerkmale")))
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
    Public ReadOnly Property AnlagenArt() As AnlagenArtDataTable
        Get
            Return Me.tableAnlagenArt
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property AnlagenSystem() As AnlagenSystemDataTable
        Get
            Return Me.tableAnlagenSystem
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ProfilAusfuehrungen() As ProfilAusfuehrungenDataTable
        Get
            Return Me.tableProfilAusfuehrungen
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property SobezKennzahlenS() As SobezKennzahlenSDataTable
        Get
            Return Me.tableSobezKennzahlenS
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property SobezKennzahlenZ() As SobezKennzahlenZDataTable
        Get
            Return Me.tableSobezKennzahlenZ
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Autokorrektur() As AutokorrekturDataTable
        Get
            Return Me.tableAutokorrektur
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property SubKapitel() As SubKapitelDataTable
        Get
            Return Me.tableSubKapitel
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Kapitel() As KapitelDataTable
        Get
            Return Me.tableKapitel
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property KundenArtikel() As KundenArtikelDataTable
        Get
            Return Me.tableKundenArtikel
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Preise() As PreiseDataTable
        Get
            Return Me.tablePreise
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ArtikelGruppen() As ArtikelGruppenDataTable
        Get
            Return Me.tableArtikelGruppen
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ArtikelGruppen_Artikel() As ArtikelGruppen_ArtikelDataTable
        Get
            Return Me.tableArtikelGruppen_Artikel
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Artikel() As ArtikelDataTable
        Get
            Return Me.tableArtikel
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property AlternativeArtikelGruppen() As AlternativeArtikelGruppenDataTable
        Get
            Return Me.tableAlternativeArtikelGruppen
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ArtikelMerkmalsBezeichnungen() As ArtikelMerkmalsBezeichnungenDataTable
        Get
            Return Me.tableArtikelMerkmalsBezeichnungen
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ArtikelMerkmale() As ArtikelMerkmaleDataTable
        Get
            Return Me.tableArtikelMerkmale
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property EANAliasse() As EANAliasseDataTable
        Get
            Return Me.tableEANAliasse
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property AnlagenMerkmale() As AnlagenMerkmaleDataTable
        Get
            Return Me.tableAnlagenMerkmale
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
        Dim cln As DsArtikel = CType(MyBase.Clone,DsArtikel)
        cln.InitVars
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
            If (Not (ds.Tables("AnlagenArt")) Is Nothing) Then
                MyBase.Tables.Add(New AnlagenArtDataTable(ds.Tables("AnlagenArt")))
            End If
            If (Not (ds.Tables("AnlagenSystem")) Is Nothing) Then
                MyBase.Tables.Add(New AnlagenSystemDataTable(ds.Tables("AnlagenSystem")))
            End If
            If (Not (ds.Tables("ProfilAusfuehrungen")) Is Nothing) Then
                MyBase.Tables.Add(New ProfilAusfuehrungenDataTable(ds.Tables("ProfilAusfuehrungen")))
            End If
            If (Not (ds.Tables("SobezKennzahlenS")) Is Nothing) Then
                MyBase.Tables.Add(New SobezKennzahlenSDataTable(ds.Tables("SobezKennzahlenS")))
            End If
            If (Not (ds.Tables("SobezKennzahlenZ")) Is Nothing) Then
                MyBase.Tables.Add(New SobezKennzahlenZDataTable(ds.Tables("SobezKennzahlenZ")))
            End If
            If (Not (ds.Tables("Autokorrektur")) Is Nothing) Then
                MyBase.Tables.Add(New AutokorrekturDataTable(ds.Tables("Autokorrektur")))
            End If
            If (Not (ds.Tables("SubKapitel")) Is Nothing) Then
                MyBase.Tables.Add(New SubKapitelDataTable(ds.Tables("SubKapitel")))
            End If
            If (Not (ds.Tables("Kapitel")) Is Nothing) Then
                MyBase.Tables.Add(New KapitelDataTable(ds.Tables("Kapitel")))
            End If
            If (Not (ds.Tables("KundenArtikel")) Is Nothing) Then
                MyBase.Tables.Add(New KundenArtikelDataTable(ds.Tables("KundenArtikel")))
            End If
            If (Not (ds.Tables("Preise")) Is Nothing) Then
                MyBase.Tables.Add(New PreiseDataTable(ds.Tables("Preise")))
            End If
            If (Not (ds.Tables("ArtikelGruppen")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelGruppenDataTable(ds.Tables("ArtikelGruppen")))
            End If
            If (Not (ds.Tables("ArtikelGruppen_Artikel")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelGruppen_ArtikelDataTable(ds.Tables("ArtikelGruppen_Artikel")))
            End If
            If (Not (ds.Tables("Artikel")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelDataTable(ds.Tables("Artikel")))
            End If
            If (Not (ds.Tables("AlternativeArtikelGruppen")) Is Nothing) Then
                MyBase.Tables.Add(New AlternativeArtikelGruppenDataTable(ds.Tables("AlternativeArtikelGruppen")))
            End If
            If (Not (ds.Tables("ArtikelMerkmalsBezeichnungen")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelMerkmalsBezeichnungenDataTable(ds.Tables("ArtikelMerkmalsBezeichnungen")))
            End If
            If (Not (ds.Tables("ArtikelMerkmale")) Is Nothing) Then
                MyBase.Tables.Add(New ArtikelMerkmaleDataTable(ds.Tables("ArtikelMerkmale")))
            End If
            If (Not (ds.Tables("EANAliasse")) Is Nothing) Then
                MyBase.Tables.Add(New EANAliasseDataTable(ds.Tables("EANAliasse")))
            End If
            If (Not (ds.Tables("AnlagenMerkmale")) Is Nothing) Then
                MyBase.Tables.Add(New AnlagenMerkmaleDataTable(ds.Tables("AnlagenMerkmale")))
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
    
End Class
