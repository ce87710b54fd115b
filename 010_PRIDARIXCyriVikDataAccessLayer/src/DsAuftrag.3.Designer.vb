Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "DsAuftrag"
        Me.Prefix = ""
        Me.Namespace = "http://CyriVik.de/DsAuftrag.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableAuftragsKopf = New AuftragsKopfDataTable()
        MyBase.Tables.Add(Me.tableAuftragsKopf)
        Me.tableAnlagenKopf = New AnlagenKopfdataTable()
        MyBase.Tables.Add(Me.tableAnlagenKopf)
        Me.tableAuftragsKopf_AnlagenKopf = New AuftragsKopf_AnlagenKopfDataTable()
        MyBase.Tables.Add(Me.tableAuftragsKopf_AnlagenKopf)
        Me.tableMerkmale = New MerkmaleDataTable()
        MyBase.Tables.Add(Me.tableMerkmale)
        Me.tableSchliessungen = New SchliessungenDataTable(false)
        MyBase.Tables.Add(Me.tableSchliessungen)
        Me.tableFunktionen = New FunktionenDataTable()
        MyBase.Tables.Add(Me.tableFunktionen)
        Me.tableAuftragskennzeichen = New AuftragskennzeichenDataTable()
        MyBase.Tables.Add(Me.tableAuftragskennzeichen)
        Me.tableSchliessungsArt = New SchliessungsArtDataTable()
        MyBase.Tables.Add(Me.tableSchliessungsArt)
        Me.tableEGruppen = New EGruppenDataTable()
        MyBase.Tables.Add(Me.tableEGruppen)
        Me.tableAuftragsAdressen = New AuftragsAdressenDataTable()
        MyBase.Tables.Add(Me.tableAuftragsAdressen)
        Me.tableAuftragsDaten = New AuftragsDatenDataTable()
        MyBase.Tables.Add(Me.tableAuftragsDaten)
        Me.tableSikaStrings = New SikaStringsDataTable()
        MyBase.Tables.Add(Me.tableSikaStrings)
        Me.tableAuftragsStatus = New AuftragsStatusDataTable()
        MyBase.Tables.Add(Me.tableAuftragsStatus)
        Me.tableVersandArt = New VersandArtDataTable()
        MyBase.Tables.Add(Me.tableVersandArt)
        Me.tableAuftragsArt = New AuftragsArtDataTable()
        MyBase.Tables.Add(Me.tableAuftragsArt)
        Me.tableKundenAuftragsStatus = New KundenAuftragsStatusDataTable()
        MyBase.Tables.Add(Me.tableKundenAuftragsStatus)
        Me.tableImportFehler = New ImportFehlerDataTable()
        MyBase.Tables.Add(Me.tableImportFehler)
        Me.tableEFunktionen = New EFunktionenDataTable()
        MyBase.Tables.Add(Me.tableEFunktionen)
        Me.tableESchliessungen = New ESchliessungenDataTable(false)
        MyBase.Tables.Add(Me.tableESchliessungen)
        Me.tablePositionen = New PositionenDataTable(false)
        MyBase.Tables.Add(Me.tablePositionen)
        Me.tableTechnischenWerte = New TechnischenWerteDataTable()
        MyBase.Tables.Add(Me.tableTechnischenWerte)
        Me.tableLaender = New LaenderDataTable()
        MyBase.Tables.Add(Me.tableLaender)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AbsenderAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.AbsenderAdressenIDColumn})
        Me.tableAuftragsKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_ALAAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.ALAAdressenIDColumn})
        Me.tableAuftragsKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_RechnungsAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.RechnungsAdressenIDColumn})
        Me.tableAuftragsKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_FuerKundeAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.FuerKundeAdressenIDColumn})
        Me.tableAuftragsKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_BearbeiterAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.BearbeiterAdressenIDColumn})
        Me.tableAuftragsKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_VersandArt_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableVersandArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.VersandArtIDColumn})
        Me.tableAuftragsKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AuftragsStatus_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsStatus.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.PRIDARIXAuftrStatusIDColumn})
        Me.tableAuftragsKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_KundenAuftragsStatus_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableKundenAuftragsStatus.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.KDAuftrStatusIDColumn})
        Me.tableAuftragsKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AuftragsArt_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.AuftragsArtIDColumn})
        Me.tableAuftragsKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AuftragsAdressen_AnlagenKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.AdressenIDColumn})
        Me.tableAnlagenKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AnlagenKopf_AuftragsKopf_AnlagenKopf", New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf_AnlagenKopf.AnlagenKopfIdColumn})
        Me.tableAuftragsKopf_AnlagenKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AuftragsKopf_AuftragsKopf_AnlagenKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf_AnlagenKopf.AuftragsKopfIdColumn})
        Me.tableAuftragsKopf_AnlagenKopf.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Merkmale_ESchliessungen", New Global.System.Data.DataColumn() {Me.tableESchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.ESchliessungenIDColumn})
        Me.tableMerkmale.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Merkmale_EGruppen", New Global.System.Data.DataColumn() {Me.tableEGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.EGruppenIDColumn})
        Me.tableMerkmale.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Merkmale_Schliessungen", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.SchliessungenIDColumn})
        Me.tableMerkmale.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Merkmale_AnlagenKopf", New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.AnlagenKopfIdColumn})
        Me.tableMerkmale.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Merkmale_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.AuftragsKopfIDColumn})
        Me.tableMerkmale.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Positionen_Merkmale", New Global.System.Data.DataColumn() {Me.tablePositionen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.AuftragsPositionenIDColumn})
        Me.tableMerkmale.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Auftragskennzeichen_Schliessungen", New Global.System.Data.DataColumn() {Me.tableAuftragskennzeichen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableSchliessungen.AuftragskennzeichenIDColumn})
        Me.tableSchliessungen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AnlagenKopf_Schliessungen", New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableSchliessungen.AnlagenKopfIDColumn})
        Me.tableSchliessungen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_SchliessungsArt_Schliessungen", New Global.System.Data.DataColumn() {Me.tableSchliessungsArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tableSchliessungen.SchliessungsArtIDColumn})
        Me.tableSchliessungen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Schliessungen_FunktionenYSchlId", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFunktionen.YSchlIDColumn})
        Me.tableFunktionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Schliessungen_FunktionenXSchlId", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFunktionen.XSchlIDColumn})
        Me.tableFunktionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_SchliessungsArt_Funktionen", New Global.System.Data.DataColumn() {Me.tableSchliessungsArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFunktionen.SchliessungsArtIDColumn})
        Me.tableFunktionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.None
        fkc.UpdateRule = Global.System.Data.Rule.None
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Schliessungen_EGruppen", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEGruppen.SchliessungenIDColumn})
        Me.tableEGruppen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AuftragsDaten_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsDaten.AuftragsIDColumn})
        Me.tableAuftragsDaten.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_SikaStrings_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableSikaStrings.AuftragsKopfIDColumn})
        Me.tableSikaStrings.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_ESchliessungen_XESchliessungenID", New Global.System.Data.DataColumn() {Me.tableESchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEFunktionen.XESchlissungenIDColumn})
        Me.tableEFunktionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_ESchliessungen_YESchliessungenID", New Global.System.Data.DataColumn() {Me.tableESchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEFunktionen.YESchliessungenIDColumn})
        Me.tableEFunktionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_EGruppen_EFunktionen", New Global.System.Data.DataColumn() {Me.tableEGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEFunktionen.XEGruppenIDColumn})
        Me.tableEFunktionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_EGruppen_ESchliessungen", New Global.System.Data.DataColumn() {Me.tableEGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableESchliessungen.EGruppenIDColumn})
        Me.tableESchliessungen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Schliessungen_ESchliessungen", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableESchliessungen.SchliessungenIDColumn})
        Me.tableESchliessungen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AuftragsAdressen_Positionen", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.AdressenIDColumn})
        Me.tablePositionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_ESchliessungen_Positionen", New Global.System.Data.DataColumn() {Me.tableESchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.ESchliessungenIDColumn})
        Me.tablePositionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.SetNull
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AuftragsKopf_Positionen", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.AuftragsKopfIDColumn})
        Me.tablePositionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_AnlagenKopf_Positionen", New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.AnlagenKopfIdColumn})
        Me.tablePositionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Schliessungen_Positionen", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.SchliessungenIDColumn})
        Me.tablePositionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Auftragskennzeichen_Positionen", New Global.System.Data.DataColumn() {Me.tableAuftragskennzeichen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.AuftragskennzeichenIDColumn})
        Me.tablePositionen.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_Schliessungen_TechnischenWerte", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableTechnischenWerte.SchliessungenIDColumn})
        Me.tableTechnischenWerte.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationFK_AbsenderAdresse = New Global.System.Data.DataRelation("FK_AbsenderAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.AbsenderAdressenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_AbsenderAdresse)
        Me.relationFK_ALAAdresse = New Global.System.Data.DataRelation("FK_ALAAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.ALAAdressenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_ALAAdresse)
        Me.relationFK_RechnungsAdresse = New Global.System.Data.DataRelation("FK_RechnungsAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.RechnungsAdressenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_RechnungsAdresse)
        Me.relationFK_FuerKundeAdresse = New Global.System.Data.DataRelation("FK_FuerKundeAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.FuerKundeAdressenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_FuerKundeAdresse)
        Me.relationFK_BearbeiterAdresse = New Global.System.Data.DataRelation("FK_BearbeiterAdresse", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.BearbeiterAdressenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_BearbeiterAdresse)
        Me.relationFK_VersandArt_AuftragsKopf = New Global.System.Data.DataRelation("FK_VersandArt_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableVersandArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.VersandArtIDColumn}, false)
        Me.Relations.Add(Me.relationFK_VersandArt_AuftragsKopf)
        Me.relationFK_AuftragsStatus_AuftragsKopf = New Global.System.Data.DataRelation("FK_AuftragsStatus_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsStatus.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.PRIDARIXAuftrStatusIDColumn}, false)
        Me.Relations.Add(Me.relationFK_AuftragsStatus_AuftragsKopf)
        Me.relationFK_KundenAuftragsStatus_AuftragsKopf = New Global.System.Data.DataRelation("FK_KundenAuftragsStatus_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableKundenAuftragsStatus.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.KDAuftrStatusIDColumn}, false)
        Me.Relations.Add(Me.relationFK_KundenAuftragsStatus_AuftragsKopf)
        Me.relationFK_AuftragsArt_AuftragsKopf = New Global.System.Data.DataRelation("FK_AuftragsArt_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.AuftragsArtIDColumn}, false)
        Me.Relations.Add(Me.relationFK_AuftragsArt_AuftragsKopf)
        Me.relationFK_AuftragsAdressen_AnlagenKopf = New Global.System.Data.DataRelation("FK_AuftragsAdressen_AnlagenKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.AdressenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_AuftragsAdressen_AnlagenKopf)
        Me.relationFK_AnlagenKopf_AuftragsKopf_AnlagenKopf = New Global.System.Data.DataRelation("FK_AnlagenKopf_AuftragsKopf_AnlagenKopf", New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf_AnlagenKopf.AnlagenKopfIdColumn}, false)
        Me.Relations.Add(Me.relationFK_AnlagenKopf_AuftragsKopf_AnlagenKopf)
        Me.relationFK_AuftragsKopf_AuftragsKopf_AnlagenKopf = New Global.System.Data.DataRelation("FK_AuftragsKopf_AuftragsKopf_AnlagenKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsKopf_AnlagenKopf.AuftragsKopfIdColumn}, false)
        Me.Relations.Add(Me.relationFK_AuftragsKopf_AuftragsKopf_AnlagenKopf)
        Me.relationFK_Merkmale_ESchliessungen = New Global.System.Data.DataRelation("FK_Merkmale_ESchliessungen", New Global.System.Data.DataColumn() {Me.tableESchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.ESchliessungenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Merkmale_ESchliessungen)
        Me.relationFK_Merkmale_EGruppen = New Global.System.Data.DataRelation("FK_Merkmale_EGruppen", New Global.System.Data.DataColumn() {Me.tableEGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.EGruppenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Merkmale_EGruppen)
        Me.relationFK_Merkmale_Schliessungen = New Global.System.Data.DataRelation("FK_Merkmale_Schliessungen", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.SchliessungenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Merkmale_Schliessungen)
        Me.relationFK_Merkmale_AnlagenKopf = New Global.System.Data.DataRelation("FK_Merkmale_AnlagenKopf", New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.AnlagenKopfIdColumn}, false)
        Me.Relations.Add(Me.relationFK_Merkmale_AnlagenKopf)
        Me.relationFK_Merkmale_AuftragsKopf = New Global.System.Data.DataRelation("FK_Merkmale_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.AuftragsKopfIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Merkmale_AuftragsKopf)
        Me.relationFK_Positionen_Merkmale = New Global.System.Data.DataRelation("FK_Positionen_Merkmale", New Global.System.Data.DataColumn() {Me.tablePositionen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableMerkmale.AuftragsPositionenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Positionen_Merkmale)
        Me.relationFK_Auftragskennzeichen_Schliessungen = New Global.System.Data.DataRelation("FK_Auftragskennzeichen_Schliessungen", New Global.System.Data.DataColumn() {Me.tableAuftragskennzeichen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableSchliessungen.AuftragskennzeichenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Auftragskennzeichen_Schliessungen)
        Me.relationFK_AnlagenKopf_Schliessungen = New Global.System.Data.DataRelation("FK_AnlagenKopf_Schliessungen", New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableSchliessungen.AnlagenKopfIDColumn}, false)
        Me.Relations.Add(Me.relationFK_AnlagenKopf_Schliessungen)
        Me.relationFK_SchliessungsArt_Schliessungen = New Global.System.Data.DataRelation("FK_SchliessungsArt_Schliessungen", New Global.System.Data.DataColumn() {Me.tableSchliessungsArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tableSchliessungen.SchliessungsArtIDColumn}, false)
        Me.Relations.Add(Me.relationFK_SchliessungsArt_Schliessungen)
        Me.relationFK_Schliessungen_FunktionenYSchlId = New Global.System.Data.DataRelation("FK_Schliessungen_FunktionenYSchlId", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFunktionen.YSchlIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Schliessungen_FunktionenYSchlId)
        Me.relationFK_Schliessungen_FunktionenXSchlId = New Global.System.Data.DataRelation("FK_Schliessungen_FunktionenXSchlId", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFunktionen.XSchlIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Schliessungen_FunktionenXSchlId)
        Me.relationFK_SchliessungsArt_Funktionen = New Global.System.Data.DataRelation("FK_SchliessungsArt_Funktionen", New Global.System.Data.DataColumn() {Me.tableSchliessungsArt.IDColumn}, New Global.System.Data.DataColumn() {Me.tableFunktionen.SchliessungsArtIDColumn}, false)
        Me.Relations.Add(Me.relationFK_SchliessungsArt_Funktionen)
        Me.relationFK_Schliessungen_EGruppen = New Global.System.Data.DataRelation("FK_Schliessungen_EGruppen", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEGruppen.SchliessungenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Schliessungen_EGruppen)
        Me.relationFK_AuftragsDaten_AuftragsKopf = New Global.System.Data.DataRelation("FK_AuftragsDaten_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableAuftragsDaten.AuftragsIDColumn}, false)
        Me.Relations.Add(Me.relationFK_AuftragsDaten_AuftragsKopf)
        Me.relationFK_SikaStrings_AuftragsKopf = New Global.System.Data.DataRelation("FK_SikaStrings_AuftragsKopf", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tableSikaStrings.AuftragsKopfIDColumn}, false)
        Me.Relations.Add(Me.relationFK_SikaStrings_AuftragsKopf)
        Me.relationFK_ESchliessungen_XESchliessungenID = New Global.System.Data.DataRelation("FK_ESchliessungen_XESchliessungenID", New Global.System.Data.DataColumn() {Me.tableESchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEFunktionen.XESchlissungenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_ESchliessungen_XESchliessungenID)
        Me.relationFK_ESchliessungen_YESchliessungenID = New Global.System.Data.DataRelation("FK_ESchliessungen_YESchliessungenID", New Global.System.Data.DataColumn() {Me.tableESchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEFunktionen.YESchliessungenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_ESchliessungen_YESchliessungenID)
        Me.relationFK_EGruppen_EFunktionen = New Global.System.Data.DataRelation("FK_EGruppen_EFunktionen", New Global.System.Data.DataColumn() {Me.tableEGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableEFunktionen.XEGruppenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_EGruppen_EFunktionen)
        Me.relationFK_EGruppen_ESchliessungen = New Global.System.Data.DataRelation("FK_EGruppen_ESchliessungen", New Global.System.Data.DataColumn() {Me.tableEGruppen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableESchliessungen.EGruppenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_EGruppen_ESchliessungen)
        Me.relationFK_Schliessungen_ESchliessungen = New Global.System.Data.DataRelation("FK_Schliessungen_ESchliessungen", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableESchliessungen.SchliessungenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Schliessungen_ESchliessungen)
        Me.relationFK_AuftragsAdressen_Positionen = New Global.System.Data.DataRelation("FK_AuftragsAdressen_Positionen", New Global.System.Data.DataColumn() {Me.tableAuftragsAdressen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.AdressenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_AuftragsAdressen_Positionen)
        Me.relationFK_ESchliessungen_Positionen = New Global.System.Data.DataRelation("FK_ESchliessungen_Positionen", New Global.System.Data.DataColumn() {Me.tableESchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.ESchliessungenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_ESchliessungen_Positionen)
        Me.relationFK_AuftragsKopf_Positionen = New Global.System.Data.DataRelation("FK_AuftragsKopf_Positionen", New Global.System.Data.DataColumn() {Me.tableAuftragsKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.AuftragsKopfIDColumn}, false)
        Me.Relations.Add(Me.relationFK_AuftragsKopf_Positionen)
        Me.relationFK_AnlagenKopf_Positionen = New Global.System.Data.DataRelation("FK_AnlagenKopf_Positionen", New Global.System.Data.DataColumn() {Me.tableAnlagenKopf.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.AnlagenKopfIdColumn}, false)
        Me.Relations.Add(Me.relationFK_AnlagenKopf_Positionen)
        Me.relationFK_Schliessungen_Positionen = New Global.System.Data.DataRelation("FK_Schliessungen_Positionen", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.SchliessungenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Schliessungen_Positionen)
        Me.relationFK_Auftragskennzeichen_Positionen = New Global.System.Data.DataRelation("FK_Auftragskennzeichen_Positionen", New Global.System.Data.DataColumn() {Me.tableAuftragskennzeichen.IDColumn}, New Global.System.Data.DataColumn() {Me.tablePositionen.AuftragskennzeichenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Auftragskennzeichen_Positionen)
        Me.relationFK_Schliessungen_TechnischenWerte = New Global.System.Data.DataRelation("FK_Schliessungen_TechnischenWerte", New Global.System.Data.DataColumn() {Me.tableSchliessungen.IDColumn}, New Global.System.Data.DataColumn() {Me.tableTechnischenWerte.SchliessungenIDColumn}, false)
        Me.Relations.Add(Me.relationFK_Schliessungen_TechnischenWerte)
    End Sub
    
End Class
