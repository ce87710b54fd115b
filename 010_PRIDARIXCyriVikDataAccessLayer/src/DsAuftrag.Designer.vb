'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DsAuftrag"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Private tableAuftragsKopf As AuftragsKopfDataTable
    
    Private tableAnlagenKopf As AnlagenKopfdataTable
    
    Private tableAuftragsKopf_AnlagenKopf As AuftragsKopf_AnlagenKopfDataTable
    
    Private tableMerkmale As MerkmaleDataTable
    
    Private tableSchliessungen As SchliessungenDataTable
    
    Private tableFunktionen As FunktionenDataTable
    
    Private tableAuftragskennzeichen As AuftragskennzeichenDataTable
    
    Private tableSchliessungsArt As SchliessungsArtDataTable
    
    Private tableEGruppen As EGruppenDataTable
    
    Private tableAuftragsAdressen As AuftragsAdressenDataTable
    
    Private tableAuftragsDaten As AuftragsDatenDataTable
    
    Private tableSikaStrings As SikaStringsDataTable
    
    Private tableAuftragsStatus As AuftragsStatusDataTable
    
    Private tableVersandArt As VersandArtDataTable
    
    Private tableAuftragsArt As AuftragsArtDataTable
    
    Private tableKundenAuftragsStatus As KundenAuftragsStatusDataTable
    
    Private tableImportFehler As ImportFehlerDataTable
    
    Private tableEFunktionen As EFunktionenDataTable
    
    Private tableESchliessungen As ESchliessungenDataTable
    
    Private tablePositionen As PositionenDataTable
    
    Private tableTechnischenWerte As TechnischenWerteDataTable
    
    Private tableLaender As LaenderDataTable
    
    Private relationFK_AbsenderAdresse As Global.System.Data.DataRelation
    
    Private relationFK_ALAAdresse As Global.System.Data.DataRelation
    
    Private relationFK_RechnungsAdresse As Global.System.Data.DataRelation
    
    Private relationFK_FuerKundeAdresse As Global.System.Data.DataRelation
    
    Private relationFK_BearbeiterAdresse As Global.System.Data.DataRelation
    
    Private relationFK_VersandArt_AuftragsKopf As Global.System.Data.DataRelation
    
    Private relationFK_AuftragsStatus_AuftragsKopf As Global.System.Data.DataRelation
    
    Private relationFK_KundenAuftragsStatus_AuftragsKopf As Global.System.Data.DataRelation
    
    Private relationFK_AuftragsArt_AuftragsKopf As Global.System.Data.DataRelation
    
    Private relationFK_AuftragsAdressen_AnlagenKopf As Global.System.Data.DataRelation
    
    Private relationFK_AnlagenKopf_AuftragsKopf_AnlagenKopf As Global.System.Data.DataRelation
    
    Private relationFK_AuftragsKopf_AuftragsKopf_AnlagenKopf As Global.System.Data.DataRelation
    
    Private relationFK_Merkmale_ESchliessungen As Global.System.Data.DataRelation
    
    Private relationFK_Merkmale_EGruppen As Global.System.Data.DataRelation
    
    Private relationFK_Merkmale_Schliessungen As Global.System.Data.DataRelation
    
    Private relationFK_Merkmale_AnlagenKopf As Global.System.Data.DataRelation
    
    Private relationFK_Merkmale_AuftragsKopf As Global.System.Data.DataRelation
    
    Private relationFK_Positionen_Merkmale As Global.System.Data.DataRelation
    
    Private relationFK_Auftragskennzeichen_Schliessungen As Global.System.Data.DataRelation
    
    Private relationFK_AnlagenKopf_Schliessungen As Global.System.Data.DataRelation
    
    Private relationFK_SchliessungsArt_Schliessungen As Global.System.Data.DataRelation
    
    Private relationFK_Schliessungen_FunktionenYSchlId As Global.System.Data.DataRelation
    
    Private relationFK_Schliessungen_FunktionenXSchlId As Global.System.Data.DataRelation
    
    Private relationFK_SchliessungsArt_Funktionen As Global.System.Data.DataRelation
    
    Private relationFK_Schliessungen_EGruppen As Global.System.Data.DataRelation
    
    Private relationFK_AuftragsDaten_AuftragsKopf As Global.System.Data.DataRelation
    
    Private relationFK_SikaStrings_AuftragsKopf As Global.System.Data.DataRelation
    
    Private relationFK_ESchliessungen_XESchliessungenID As Global.System.Data.DataRelation
    
    Private relationFK_ESchliessungen_YESchliessungenID As Global.System.Data.DataRelation
    
    Private relationFK_EGruppen_EFunktionen As Global.System.Data.DataRelation
    
    Private relationFK_EGruppen_ESchliessungen As Global.System.Data.DataRelation
    
    Private relationFK_Schliessungen_ESchliessungen As Global.System.Data.DataRelation
    
    Private relationFK_AuftragsAdressen_Positionen As Global.System.Data.DataRelation
    
    Private relationFK_ESchliessungen_Positionen As Global.System.Data.DataRelation
    
    Private relationFK_AuftragsKopf_Positionen As Global.System.Data.DataRelation
    
    Private relationFK_AnlagenKopf_Positionen As Global.System.Data.DataRelation
    
    Private relationFK_Schliessungen_Positionen As Global.System.Data.DataRelation
    
    Private relationFK_Auftragskennzeichen_Positionen As Global.System.Data.DataRelation
    
    Private relationFK_Schliessungen_TechnischenWerte As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    Public Const Nein As String = "N"

    Public Const Ja As String = "J"

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Sub New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
        Me.InitExpressions()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.ExcludeSchema) Then
                Me.InitExpressions()
            End If
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("AuftragsKopf")) Is Nothing) Then
                MyBase.Tables.Add(New AuftragsKopfDataTable(ds.Tables("AuftragsKopf")))
            End If
            If (Not (ds.Tables("AnlagenKopf")) Is Nothing) Then
                MyBase.Tables.Add(New AnlagenKopfdataTable(ds.Tables("AnlagenKopf")))
            End If
            If (Not (ds.Tables("AuftragsKopf_AnlagenKopf")) Is Nothing) Then
                MyBase.Tables.Add(New AuftragsKopf_AnlagenKopfDataTable(ds.Tables("AuftragsKopf_AnlagenKopf")))
            End If
            If (Not (ds.Tables("Merkmale")) Is Nothing) Then
                MyBase.Tables.Add(New MerkmaleDataTable(ds.Tables("Merkmale")))
            End If
            If (Not (ds.Tables("Schliessungen")) Is Nothing) Then
                MyBase.Tables.Add(New SchliessungenDataTable(ds.Tables("Schliessungen")))
            End If
            If (Not (ds.Tables("Funktionen")) Is Nothing) Then
                MyBase.Tables.Add(New FunktionenDataTable(ds.Tables("Funktionen")))
            End If
            If (Not (ds.Tables("Auftragskennzeichen")) Is Nothing) Then
                MyBase.Tables.Add(New AuftragskennzeichenDataTable(ds.Tables("Auftragskennzeichen")))
            End If
            If (Not (ds.Tables("SchliessungsArt")) Is Nothing) Then
                MyBase.Tables.Add(New SchliessungsArtDataTable(ds.Tables("SchliessungsArt")))
            End If
            If (Not (ds.Tables("EGruppen")) Is Nothing) Then
                MyBase.Tables.Add(New EGruppenDataTable(ds.Tables("EGruppen")))
            End If
            If (Not (ds.Tables("AuftragsAdressen")) Is Nothing) Then
                MyBase.Tables.Add(New AuftragsAdressenDataTable(ds.Tables("AuftragsAdressen")))
            End If
            If (Not (ds.Tables("AuftragsDaten")) Is Nothing) Then
                MyBase.Tables.Add(New AuftragsDatenDataTable(ds.Tables("AuftragsDaten")))
            End If
            If (Not (ds.Tables("SikaStrings")) Is Nothing) Then
                MyBase.Tables.Add(New SikaStringsDataTable(ds.Tables("SikaStrings")))
            End If
            If (Not (ds.Tables("AuftragsStatus")) Is Nothing) Then
                MyBase.Tables.Add(New AuftragsStatusDataTable(ds.Tables("AuftragsStatus")))
            End If
            If (Not (ds.Tables("VersandArt")) Is Nothing) Then
                MyBase.Tables.Add(New VersandArtDataTable(ds.Tables("VersandArt")))
            End If
            If (Not (ds.Tables("AuftragsArt")) Is Nothing) Then
                MyBase.Tables.Add(New AuftragsArtDataTable(ds.Tables("AuftragsArt")))
            End If
            If (Not (ds.Tables("KundenAuftragsStatus")) Is Nothing) Then
                MyBase.Tables.Add(New KundenAuftragsStatusDataTable(ds.Tables("KundenAuftragsStatus")))
            End If
            If (Not (ds.Tables("ImportFehler")) Is Nothing) Then
                MyBase.Tables.Add(New ImportFehlerDataTable(ds.Tables("ImportFehler")))
            End If
            If (Not (ds.Tables("EFunktionen")) Is Nothing) Then
                MyBase.Tables.Add(New EFunktionenDataTable(ds.Tables("EFunktionen")))
            End If
            If (Not (ds.Tables("ESchliessungen")) Is Nothing) Then
                MyBase.Tables.Add(New ESchliessungenDataTable(ds.Tables("ESchliessungen")))
            End If
            If (Not (ds.Tables("Positionen")) Is Nothing) Then
                MyBase.Tables.Add(New PositionenDataTable(ds.Tables("Positionen")))
            End If
            If (Not (ds.Tables("TechnischenWerte")) Is Nothing) Then
                MyBase.Tables.Add(New TechnischenWerteDataTable(ds.Tables("TechnischenWerte")))
            End If
            If (Not (ds.Tables("Laender")) Is Nothing) Then
                MyBase.Tables.Add(New LaenderDataTable(ds.Tables("Laender")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            Me.InitExpressions()
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

#Region "Eigenschaften"
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property AuftragsKopf() As AuftragsKopfDataTable
        Get
            Return Me.tableAuftragsKopf
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property AnlagenKopf() As AnlagenKopfdataTable
        Get
            Return Me.tableAnlagenKopf
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property AuftragsKopf_AnlagenKopf() As AuftragsKopf_AnlagenKopfDataTable
        Get
            Return Me.tableAuftragsKopf_AnlagenKopf
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Merkmale() As MerkmaleDataTable
        Get
            Return Me.tableMerkmale
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Schliessungen() As SchliessungenDataTable
        Get
            Return Me.tableSchliessungen
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Funktionen() As FunktionenDataTable
        Get
            Return Me.tableFunktionen
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Auftragskennzeichen() As AuftragskennzeichenDataTable
        Get
            Return Me.tableAuftragskennzeichen
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property SchliessungsArt() As SchliessungsArtDataTable
        Get
            Return Me.tableSchliessungsArt
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property EGruppen() As EGruppenDataTable
        Get
            Return Me.tableEGruppen
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property AuftragsAdressen() As AuftragsAdressenDataTable
        Get
            Return Me.tableAuftragsAdressen
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property AuftragsDaten() As AuftragsDatenDataTable
        Get
            Return Me.tableAuftragsDaten
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property SikaStrings() As SikaStringsDataTable
        Get
            Return Me.tableSikaStrings
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property AuftragsStatus() As AuftragsStatusDataTable
        Get
            Return Me.tableAuftragsStatus
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property VersandArt() As VersandArtDataTable
        Get
            Return Me.tableVersandArt
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property AuftragsArt() As AuftragsArtDataTable
        Get
            Return Me.tableAuftragsArt
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property KundenAuftragsStatus() As KundenAuftragsStatusDataTable
        Get
            Return Me.tableKundenAuftragsStatus
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property ImportFehler() As ImportFehlerDataTable
        Get
            Return Me.tableImportFehler
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property EFunktionen() As EFunktionenDataTable
        Get
            Return Me.tableEFunktionen
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property ESchliessungen() As ESchliessungenDataTable
        Get
            Return Me.tableESchliessungen
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Positionen() As PositionenDataTable
        Get
            Return Me.tablePositionen
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property TechnischenWerte() As TechnischenWerteDataTable
        Get
            Return Me.tableTechnischenWerte
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Laender() As LaenderDataTable
        Get
            Return Me.tableLaender
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.BrowsableAttribute(True), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
 Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
#End Region

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DsAuftrag = CType(MyBase.Clone, DsAuftrag)
        cln.InitVars()
        cln.InitExpressions()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

End Class
