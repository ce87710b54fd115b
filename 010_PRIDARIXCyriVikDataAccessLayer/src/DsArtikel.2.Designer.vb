Option Strict Off
Option Explicit On

Partial Public Class DsArtikel
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableAnlagenArt = CType(MyBase.Tables("AnlagenArt"),AnlagenArtDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAnlagenArt) Is Nothing) Then
                Me.tableAnlagenArt.InitVars
            End If
        End If
        Me.tableAnlagenSystem = CType(MyBase.Tables("AnlagenSystem"),AnlagenSystemDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAnlagenSystem) Is Nothing) Then
                Me.tableAnlagenSystem.InitVars
            End If
        End If
        Me.tableProfilAusfuehrungen = CType(MyBase.Tables("ProfilAusfuehrungen"),ProfilAusfuehrungenDataTable)
        If (initTable = true) Then
            If (Not (Me.tableProfilAusfuehrungen) Is Nothing) Then
                Me.tableProfilAusfuehrungen.InitVars
            End If
        End If
        Me.tableSobezKennzahlenS = CType(MyBase.Tables("SobezKennzahlenS"),SobezKennzahlenSDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSobezKennzahlenS) Is Nothing) Then
                Me.tableSobezKennzahlenS.InitVars
            End If
        End If
        Me.tableSobezKennzahlenZ = CType(MyBase.Tables("SobezKennzahlenZ"),SobezKennzahlenZDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSobezKennzahlenZ) Is Nothing) Then
                Me.tableSobezKennzahlenZ.InitVars
            End If
        End If
        Me.tableAutokorrektur = CType(MyBase.Tables("Autokorrektur"),AutokorrekturDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAutokorrektur) Is Nothing) Then
                Me.tableAutokorrektur.InitVars
            End If
        End If
        Me.tableSubKapitel = CType(MyBase.Tables("SubKapitel"),SubKapitelDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSubKapitel) Is Nothing) Then
                Me.tableSubKapitel.InitVars
            End If
        End If
        Me.tableKapitel = CType(MyBase.Tables("Kapitel"),KapitelDataTable)
        If (initTable = true) Then
            If (Not (Me.tableKapitel) Is Nothing) Then
                Me.tableKapitel.InitVars
            End If
        End If
        Me.tableKundenArtikel = CType(MyBase.Tables("KundenArtikel"),KundenArtikelDataTable)
        If (initTable = true) Then
            If (Not (Me.tableKundenArtikel) Is Nothing) Then
                Me.tableKundenArtikel.InitVars
            End If
        End If
        Me.tablePreise = CType(MyBase.Tables("Preise"),PreiseDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePreise) Is Nothing) Then
                Me.tablePreise.InitVars
            End If
        End If
        Me.tableArtikelGruppen = CType(MyBase.Tables("ArtikelGruppen"),ArtikelGruppenDataTable)
        If (initTable = true) Then
            If (Not (Me.tableArtikelGruppen) Is Nothing) Then
                Me.tableArtikelGruppen.InitVars
            End If
        End If
        Me.tableArtikelGruppen_Artikel = CType(MyBase.Tables("ArtikelGruppen_Artikel"),ArtikelGruppen_ArtikelDataTable)
        If (initTable = true) Then
            If (Not (Me.tableArtikelGruppen_Artikel) Is Nothing) Then
                Me.tableArtikelGruppen_Artikel.InitVars
            End If
        End If
        Me.tableArtikel = CType(MyBase.Tables("Artikel"),ArtikelDataTable)
        If (initTable = true) Then
            If (Not (Me.tableArtikel) Is Nothing) Then
                Me.tableArtikel.InitVars
            End If
        End If
        Me.tableAlternativeArtikelGruppen = CType(MyBase.Tables("AlternativeArtikelGruppen"),AlternativeArtikelGruppenDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAlternativeArtikelGruppen) Is Nothing) Then
                Me.tableAlternativeArtikelGruppen.InitVars
            End If
        End If
        Me.tableArtikelMerkmalsBezeichnungen = CType(MyBase.Tables("ArtikelMerkmalsBezeichnungen"),ArtikelMerkmalsBezeichnungenDataTable)
        If (initTable = true) Then
            If (Not (Me.tableArtikelMerkmalsBezeichnungen) Is Nothing) Then
                Me.tableArtikelMerkmalsBezeichnungen.InitVars
            End If
        End If
        Me.tableArtikelMerkmale = CType(MyBase.Tables("ArtikelMerkmale"),ArtikelMerkmaleDataTable)
        If (initTable = true) Then
            If (Not (Me.tableArtikelMerkmale) Is Nothing) Then
                Me.tableArtikelMerkmale.InitVars
            End If
        End If
        Me.tableEANAliasse = CType(MyBase.Tables("EANAliasse"),EANAliasseDataTable)
        If (initTable = true) Then
            If (Not (Me.tableEANAliasse) Is Nothing) Then
                Me.tableEANAliasse.InitVars
            End If
        End If
        Me.tableAnlagenMerkmale = CType(MyBase.Tables("AnlagenMerkmale"),AnlagenMerkmaleDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAnlagenMerkmale) Is Nothing) Then
                Me.tableAnlagenMerkmale.InitVars
            End If
        End If
        Me.relationFK_Kapitel_SubKapitel = Me.Relations("FK_Kapitel_SubKapitel")
        Me.relationFK_Artikel_Preise = Me.Relations("FK_Artikel_Preise")
        Me.relationFK_AnlagenArt_Preise = Me.Relations("FK_AnlagenArt_Preise")
        Me.relationFK_AnlagenSystem_Preise = Me.Relations("FK_AnlagenSystem_Preise")
        Me.relationFK_ProfilAusfuehrungen_Preise = Me.Relations("FK_ProfilAusfuehrungen_Preise")
        Me.relationFK_SubKapitel_ArtikelGruppen = Me.Relations("FK_SubKapitel_ArtikelGruppen")
        Me.relationFK_Kapitel_ArtikelGruppen = Me.Relations("FK_Kapitel_ArtikelGruppen")
        Me.relationFK_ArtikelGruppen_ArtikelGruppen_Artikel = Me.Relations("FK_ArtikelGruppen_ArtikelGruppen_Artikel")
        Me.relationFK_Artikel_ArtikelGruppen_Artikel = Me.Relations("FK_Artikel_ArtikelGruppen_Artikel")
        Me.relationFK_AlternativeArtikelGruppen_Artikel = Me.Relations("FK_AlternativeArtikelGruppen_Artikel")
        Me.relationFK_Artikel_ArtikelMerkmalsBezeichnungen = Me.Relations("FK_Artikel_ArtikelMerkmalsBezeichnungen")
        Me.relationFK_Artikel_ArtikelMerkmale = Me.Relations("FK_Artikel_ArtikelMerkmale")
        Me.relationFK_Artikel_EANAliasse = Me.Relations("FK_Artikel_EANAliasse")
        Me.relationFK_ArtikelMerkmale_EANAliasse = Me.Relations("FK_ArtikelMerkmale_EANAliasse")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DsArtikel"
        Me.Prefix = ""
        Me.Namespace = "http://catalog.example/DsArtikel.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableAnlagenArt = New AnlagenArtDataTable()
        MyBase.Tables.Add(Me.tableAnlagenArt)
        Me.tableAnlagenSystem = New AnlagenSystemDataTable()
        MyBase.Tables.Add(Me.tableAnlagenSystem)
        Me.tableProfilAusfuehrungen = New ProfilAusfuehrungenDataTable()
        MyBase.Tables.Add(Me.tableProfilAusfuehrungen)
        Me.tableSobezKennzahlenS = New SobezKennzahlenSDataTable()
        MyBase.Tables.Add(Me.tableSobezKennzahlenS)
        Me.tableSobezKennzahlenZ = New SobezKennzahlenZDataTable()
        MyBase.Tables.Add(Me.tableSobezKennzahlenZ)
        Me.tableAutokorrektur = New AutokorrekturDataTable()
        MyBase.Tables.Add(Me.tableAutokorrektur)
        Me.tableSubKapitel = New SubKapitelDataTable()
        MyBase.Tables.Add(Me.tableSubKapitel)
        Me.tableKapitel = New KapitelDataTable()
        MyBase.Tables.Add(Me.tableKapitel)
        Me.tableKundenArtikel = New KundenArtikelDataTable()
        MyBase.Tables.Add(Me.tableKundenArtikel)
        Me.tablePreise = New PreiseDataTable()
        MyBase.Tables.Add(Me.tablePreise)
        Me.tableArtikelGruppen = New ArtikelGruppenDataTable()
        MyBase.Tables.Add(Me.tableArtikelGruppen)
        Me.tableArtikelGruppen_Artikel = New ArtikelGruppen_ArtikelDataTable()
        MyBase.Tables.Add(Me.tableArtikelGruppen_Artikel)
        Me.tableArtikel = New ArtikelDataTable()
        MyBase.Tables.Add(Me.tableArtikel)
        Me.tableAlternativeArtikelGruppen = New AlternativeArtikelGruppenDataTable()
        MyBase.Tables.Add(Me.tableAlternativeArtikelGruppen)
        Me.tableArtikelMerkmalsBezeichnungen = New ArtikelMerkmalsBezeichnungenDataTable()
        MyBase.Tables.Add(Me.tableArtikelMerkmalsBezeichnungen)
        Me.tableArtikelMerkmale = New ArtikelMerkmaleDataTable()
        MyBase.Tables.Add(Me.tableArtikelMerkmale)
        Me.tableEANAliasse = New EANAliasseDataTable()
        MyBase.Tables.Add(Me.tableEANAliasse)
        Me.tableAnlagenMerkmale = New AnlagenMerkmaleDataTable()
        MyBase.Tables.Add(Me.tableAnlagenMerkmale)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Kapitel_SubKapitel", New Global.System.Data.DataColumn() {Me.tableKapitel.NrColumn}, New Global.System.Data.DataColumn() {Me.tableSubKapitel.KapitelNrColumn})
        Me.tableSubKapitel.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Artikel_Preise", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tablePreise.ArtikelIdColumn, Me.tablePreise.ArtikelBuColumn})
        Me.tablePreise.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AnlagenArt_Preise", New Global.System.Data.DataColumn() {Me.tableAnlagenArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePreise.AnlagenArtIdColumn})
        Me.tablePreise.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AnlagenSystem_Preise", New Global.System.Data.DataColumn() {Me.tableAnlagenSystem.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePreise.AnlagenSystemIdColumn})
        Me.tablePreise.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_ProfilAusfuehrungen_Preise", New Global.System.Data.DataColumn() {Me.tableProfilAusfuehrungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePreise.ProfilAusfuehrungenIdColumn})
        Me.tablePreise.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_SubKapitel_ArtikelGruppen", New Global.System.Data.DataColumn() {Me.tableSubKapitel.NrColumn, Me.tableSubKapitel.KapitelNrColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelGruppen.SubKapitelColumn, Me.tableArtikelGruppen.KapitelColumn})
        Me.tableArtikelGruppen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Kapitel_ArtikelGruppen", New Global.System.Data.DataColumn() {Me.tableKapitel.NrColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelGruppen.KapitelColumn})
        Me.tableArtikelGruppen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_ArtikelGruppen_ArtikelGruppen_Artikel", New Global.System.Data.DataColumn() {Me.tableArtikelGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelGruppen_Artikel.ArtikelGruppenIdColumn})
        Me.tableArtikelGruppen_Artikel.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Artikel_ArtikelGruppen_Artikel", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelGruppen_Artikel.ArtikelIdColumn, Me.tableArtikelGruppen_Artikel.ArtikelBuColumn})
        Me.tableArtikelGruppen_Artikel.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AlternativeArtikelGruppen_Artikel", New Global.System.Data.DataColumn() {Me.tableAlternativeArtikelGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableArtikel.AlternativeArtikelGruppenIDColumn})
        Me.tableArtikel.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Artikel_ArtikelMerkmalsBezeichnungen", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelMerkmalsBezeichnungen.ArtikelIDColumn, Me.tableArtikelMerkmalsBezeichnungen.ArtikelBUColumn})
        Me.tableArtikelMerkmalsBezeichnungen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Artikel_ArtikelMerkmale", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelMerkmale.ArtikelIDColumn, Me.tableArtikelMerkmale.ArtikelBUColumn})
        Me.tableArtikelMerkmale.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Artikel_EANAliasse", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tableEANAliasse.ArtikelIdColumn, Me.tableEANAliasse.ArtikelBuColumn})
        Me.tableEANAliasse.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        Me.relationFK_Kapitel_SubKapitel = New Global.System.Data.DataRelation("FK_Kapitel_SubKapitel", New Global.System.Data.DataColumn() {Me.tableKapitel.NrColumn}, New Global.System.Data.DataColumn() {Me.tableSubKapitel.KapitelNrColumn}, false)
        Me.Relations.Add(Me.relationFK_Kapitel_SubKapitel)
        Me.relationFK_Artikel_Preise = New Global.System.Data.DataRelation("FK_Artikel_Preise", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tablePreise.ArtikelIdColumn, Me.tablePreise.ArtikelBuColumn}, false)
        Me.Relations.Add(Me.relationFK_Artikel_Preise)
        Me.relationFK_AnlagenArt_Preise = New Global.System.Data.DataRelation("FK_AnlagenArt_Preise", New Global.System.Data.DataColumn() {Me.tableAnlagenArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePreise.AnlagenArtIdColumn}, false)
        Me.Relations.Add(Me.relationFK_AnlagenArt_Preise)
        Me.relationFK_AnlagenSystem_Preise = New Global.System.Data.DataRelation("FK_AnlagenSystem_Preise", New Global.System.Data.DataColumn() {Me.tableAnlagenSystem.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePreise.AnlagenSystemIdColumn}, false)
        Me.Relations.Add(Me.relationFK_AnlagenSystem_Preise)
        Me.relationFK_ProfilAusfuehrungen_Preise = New Global.System.Data.DataRelation("FK_ProfilAusfuehrungen_Preise", New Global.System.Data.DataColumn() {Me.tableProfilAusfuehrungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePreise.ProfilAusfuehrungenIdColumn}, false)
        Me.Relations.Add(Me.relationFK_ProfilAusfuehrungen_Preise)
        Me.relationFK_SubKapitel_ArtikelGruppen = New Global.System.Data.DataRelation("FK_SubKapitel_ArtikelGruppen", New Global.System.Data.DataColumn() {Me.tableSubKapitel.NrColumn, Me.tableSubKapitel.KapitelNrColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelGruppen.SubKapitelColumn, Me.tableArtikelGruppen.KapitelColumn}, false)
        Me.Relations.Add(Me.relationFK_SubKapitel_ArtikelGruppen)
        Me.relationFK_Kapitel_ArtikelGruppen = New Global.System.Data.DataRelation("FK_Kapitel_ArtikelGruppen", New Global.System.Data.DataColumn() {Me.tableKapitel.NrColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelGruppen.KapitelColumn}, false)
        Me.Relations.Add(Me.relationFK_Kapitel_ArtikelGruppen)
        Me.relationFK_ArtikelGruppen_ArtikelGruppen_Artikel = New Global.System.Data.DataRelation("FK_ArtikelGruppen_ArtikelGruppen_Artikel", New Global.System.Data.DataColumn() {Me.tableArtikelGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelGruppen_Artikel.ArtikelGruppenIdColumn}, false)
        Me.Relations.Add(Me.relationFK_ArtikelGruppen_ArtikelGruppen_Artikel)
        Me.relationFK_Artikel_ArtikelGruppen_Artikel = New Global.System.Data.DataRelation("FK_Artikel_ArtikelGruppen_Artikel", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelGruppen_Artikel.ArtikelIdColumn, Me.tableArtikelGruppen_Artikel.ArtikelBuColumn}, false)
        Me.Relations.Add(Me.relationFK_Artikel_ArtikelGruppen_Artikel)
        Me.relationFK_AlternativeArtikelGruppen_Artikel = New Global.System.Data.DataRelation("FK_AlternativeArtikelGruppen_Artikel", New Global.System.Data.DataColumn() {Me.tableAlternativeArtikelGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableArtikel.AlternativeArtikelGruppenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_AlternativeArtikelGruppen_Artikel)
        Me.relationFK_Artikel_ArtikelMerkmalsBezeichnungen = New Global.System.Data.DataRelation("FK_Artikel_ArtikelMerkmalsBezeichnungen", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelMerkmalsBezeichnungen.ArtikelIDColumn, Me.tableArtikelMerkmalsBezeichnungen.ArtikelBUColumn}, false)
        Me.Relations.Add(Me.relationFK_Artikel_ArtikelMerkmalsBezeichnungen)
        Me.relationFK_Artikel_ArtikelMerkmale = New Global.System.Data.DataRelation("FK_Artikel_ArtikelMerkmale", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tableArtikelMerkmale.ArtikelIDColumn, Me.tableArtikelMerkmale.ArtikelBUColumn}, false)
        Me.Relations.Add(Me.relationFK_Artikel_ArtikelMerkmale)
        Me.relationFK_Artikel_EANAliasse = New Global.System.Data.DataRelation("FK_Artikel_EANAliasse", New Global.System.Data.DataColumn() {Me.tableArtikel.IdColumn, Me.tableArtikel.BuColumn}, New Global.System.Data.DataColumn() {Me.tableEANAliasse.ArtikelIdColumn, Me.tableEANAliasse.ArtikelBuColumn}, false)
        Me.Relations.Add(Me.relationFK_Artikel_EANAliasse)
        Me.relationFK_ArtikelMerkmale_EANAliasse = New Global.System.Data.DataRelation("FK_ArtikelMerkmale_EANAliasse", New Global.System.Data.DataColumn() {Me.tableArtikelMerkmale.ArtikelBUColumn, Me.tableArtikelMerkmale.ArtikelIDColumn, Me.tableArtikelMerkmale.WertColumn, Me.tableArtikelMerkmale.MerkmalColumn}, New Global.System.Data.DataColumn() {Me.tableEANAliasse.ArtikelBuColumn, Me.tableEANAliasse.ArtikelIdColumn, Me.tableEANAliasse.WertColumn, Me.tableEANAliasse.MerkmalColumn}, false)
        Me.Relations.Add(Me.relationFK_ArtikelMerkmale_EANAliasse)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAnlagenArt() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAnlagenSystem() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeProfilAusfuehrungen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeSobezKennzahlenS() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeSobezKennzahlenZ() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAutokorrektur() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeSubKapitel() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeKapitel() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeKundenArtikel() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializePreise() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeArtikelGruppen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeArtikelGruppen_Artikel() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeArtikel() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAlternativeArtikelGruppen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeArtikelMerkmalsBezeichnungen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeArtikelMerkmale() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeEANAliasse() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAnlagenMerkmale() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DsArtikel = New DsArtikel()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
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
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class AnlagenArtDataTable
        Inherits Global.System.Data.TypedTableBase(Of AnlagenArtRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnBezeichnung As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AnlagenArtRowChanging As AnlagenArtRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AnlagenArtRowChanged As AnlagenArtRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AnlagenArtRowDeleting As AnlagenArtRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AnlagenArtRowDeleted As AnlagenArtRowChangeEventHandler
        
    End Class
    
End Class
