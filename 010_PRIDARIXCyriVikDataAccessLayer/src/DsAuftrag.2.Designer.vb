Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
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
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableAuftragsKopf = CType(MyBase.Tables("AuftragsKopf"), AuftragsKopfDataTable)
        If (initTable = True) Then
            If (Not (Me.tableAuftragsKopf) Is Nothing) Then
                Me.tableAuftragsKopf.InitVars()
            End If
        End If
        Me.tableAnlagenKopf = CType(MyBase.Tables("AnlagenKopf"), AnlagenKopfdataTable)
        If (initTable = True) Then
            If (Not (Me.tableAnlagenKopf) Is Nothing) Then
                Me.tableAnlagenKopf.InitVars()
            End If
        End If
        Me.tableAuftragsKopf_AnlagenKopf = CType(MyBase.Tables("AuftragsKopf_AnlagenKopf"), AuftragsKopf_AnlagenKopfDataTable)
        If (initTable = True) Then
            If (Not (Me.tableAuftragsKopf_AnlagenKopf) Is Nothing) Then
                Me.tableAuftragsKopf_AnlagenKopf.InitVars()
            End If
        End If
        Me.tableMerkmale = CType(MyBase.Tables("Merkmale"), MerkmaleDataTable)
        If (initTable = True) Then
            If (Not (Me.tableMerkmale) Is Nothing) Then
                Me.tableMerkmale.InitVars()
            End If
        End If
        Me.tableSchliessungen = CType(MyBase.Tables("Schliessungen"), SchliessungenDataTable)
        If (initTable = True) Then
            If (Not (Me.tableSchliessungen) Is Nothing) Then
                Me.tableSchliessungen.InitVars()
            End If
        End If
        Me.tableFunktionen = CType(MyBase.Tables("Funktionen"), FunktionenDataTable)
        If (initTable = True) Then
            If (Not (Me.tableFunktionen) Is Nothing) Then
                Me.tableFunktionen.InitVars()
            End If
        End If
        Me.tableAuftragskennzeichen = CType(MyBase.Tables("Auftragskennzeichen"), AuftragskennzeichenDataTable)
        If (initTable = True) Then
            If (Not (Me.tableAuftragskennzeichen) Is Nothing) Then
                Me.tableAuftragskennzeichen.InitVars()
            End If
        End If
        Me.tableSchliessungsArt = CType(MyBase.Tables("SchliessungsArt"), SchliessungsArtDataTable)
        If (initTable = True) Then
            If (Not (Me.tableSchliessungsArt) Is Nothing) Then
                Me.tableSchliessungsArt.InitVars()
            End If
        End If
        Me.tableEGruppen = CType(MyBase.Tables("EGruppen"), EGruppenDataTable)
        If (initTable = True) Then
            If (Not (Me.tableEGruppen) Is Nothing) Then
                Me.tableEGruppen.InitVars()
            End If
        End If
        Me.tableAuftragsAdressen = CType(MyBase.Tables("AuftragsAdressen"), AuftragsAdressenDataTable)
        If (initTable = True) Then
            If (Not (Me.tableAuftragsAdressen) Is Nothing) Then
                Me.tableAuftragsAdressen.InitVars()
            End If
        End If
        Me.tableAuftragsDaten = CType(MyBase.Tables("AuftragsDaten"), AuftragsDatenDataTable)
        If (initTable = True) Then
            If (Not (Me.tableAuftragsDaten) Is Nothing) Then
                Me.tableAuftragsDaten.InitVars()
            End If
        End If
        Me.tableSikaStrings = CType(MyBase.Tables("SikaStrings"), SikaStringsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableSikaStrings) Is Nothing) Then
                Me.tableSikaStrings.InitVars()
            End If
        End If
        Me.tableAuftragsStatus = CType(MyBase.Tables("AuftragsStatus"), AuftragsStatusDataTable)
        If (initTable = True) Then
            If (Not (Me.tableAuftragsStatus) Is Nothing) Then
                Me.tableAuftragsStatus.InitVars()
            End If
        End If
        Me.tableVersandArt = CType(MyBase.Tables("VersandArt"), VersandArtDataTable)
        If (initTable = True) Then
            If (Not (Me.tableVersandArt) Is Nothing) Then
                Me.tableVersandArt.InitVars()
            End If
        End If
        Me.tableAuftragsArt = CType(MyBase.Tables("AuftragsArt"), AuftragsArtDataTable)
        If (initTable = True) Then
            If (Not (Me.tableAuftragsArt) Is Nothing) Then
                Me.tableAuftragsArt.InitVars()
            End If
        End If
        Me.tableKundenAuftragsStatus = CType(MyBase.Tables("KundenAuftragsStatus"), KundenAuftragsStatusDataTable)
        If (initTable = True) Then
            If (Not (Me.tableKundenAuftragsStatus) Is Nothing) Then
                Me.tableKundenAuftragsStatus.InitVars()
            End If
        End If
        Me.tableImportFehler = CType(MyBase.Tables("ImportFehler"), ImportFehlerDataTable)
        If (initTable = True) Then
            If (Not (Me.tableImportFehler) Is Nothing) Then
                Me.tableImportFehler.InitVars()
            End If
        End If
        Me.tableEFunktionen = CType(MyBase.Tables("EFunktionen"), EFunktionenDataTable)
        If (initTable = True) Then
            If (Not (Me.tableEFunktionen) Is Nothing) Then
                Me.tableEFunktionen.InitVars()
            End If
        End If
        Me.tableESchliessungen = CType(MyBase.Tables("ESchliessungen"), ESchliessungenDataTable)
        If (initTable = True) Then
            If (Not (Me.tableESchliessungen) Is Nothing) Then
                Me.tableESchliessungen.InitVars()
            End If
        End If
        Me.tablePositionen = CType(MyBase.Tables("Positionen"), PositionenDataTable)
        If (initTable = True) Then
            If (Not (Me.tablePositionen) Is Nothing) Then
                Me.tablePositionen.InitVars()
            End If
        End If
        Me.tableTechnischenWerte = CType(MyBase.Tables("TechnischenWerte"), TechnischenWerteDataTable)
        If (initTable = True) Then
            If (Not (Me.tableTechnischenWerte) Is Nothing) Then
                Me.tableTechnischenWerte.InitVars()
            End If
        End If
        Me.tableLaender = CType(MyBase.Tables("Laender"), LaenderDataTable)
        If (initTable = True) Then
            If (Not (Me.tableLaender) Is Nothing) Then
                Me.tableLaender.InitVars()
            End If
        End If
        Me.relationFK_AbsenderAdresse = Me.Relations("FK_AbsenderAdresse")
        Me.relationFK_ALAAdresse = Me.Relations("FK_ALAAdresse")
        Me.relationFK_RechnungsAdresse = Me.Relations("FK_RechnungsAdresse")
        Me.relationFK_FuerKundeAdresse = Me.Relations("FK_FuerKundeAdresse")
        Me.relationFK_BearbeiterAdresse = Me.Relations("FK_BearbeiterAdresse")
        Me.relationFK_VersandArt_AuftragsKopf = Me.Relations("FK_VersandArt_AuftragsKopf")
        Me.relationFK_AuftragsStatus_AuftragsKopf = Me.Relations("FK_AuftragsStatus_AuftragsKopf")
        Me.relationFK_KundenAuftragsStatus_AuftragsKopf = Me.Relations("FK_KundenAuftragsStatus_AuftragsKopf")
        Me.relationFK_AuftragsArt_AuftragsKopf = Me.Relations("FK_AuftragsArt_AuftragsKopf")
        Me.relationFK_AuftragsAdressen_AnlagenKopf = Me.Relations("FK_AuftragsAdressen_AnlagenKopf")
        Me.relationFK_AnlagenKopf_AuftragsKopf_AnlagenKopf = Me.Relations("FK_AnlagenKopf_AuftragsKopf_AnlagenKopf")
        Me.relationFK_AuftragsKopf_AuftragsKopf_AnlagenKopf = Me.Relations("FK_AuftragsKopf_AuftragsKopf_AnlagenKopf")
        Me.relationFK_Merkmale_ESchliessungen = Me.Relations("FK_Merkmale_ESchliessungen")
        Me.relationFK_Merkmale_EGruppen = Me.Relations("FK_Merkmale_EGruppen")
        Me.relationFK_Merkmale_Schliessungen = Me.Relations("FK_Merkmale_Schliessungen")
        Me.relationFK_Merkmale_AnlagenKopf = Me.Relations("FK_Merkmale_AnlagenKopf")
        Me.relationFK_Merkmale_AuftragsKopf = Me.Relations("FK_Merkmale_AuftragsKopf")
        Me.relationFK_Positionen_Merkmale = Me.Relations("FK_Positionen_Merkmale")
        Me.relationFK_Auftragskennzeichen_Schliessungen = Me.Relations("FK_Auftragskennzeichen_Schliessungen")
        Me.relationFK_AnlagenKopf_Schliessungen = Me.Relations("FK_AnlagenKopf_Schliessungen")
        Me.relationFK_SchliessungsArt_Schliessungen = Me.Relations("FK_SchliessungsArt_Schliessungen")
        Me.relationFK_Schliessungen_FunktionenYSchlId = Me.Relations("FK_Schliessungen_FunktionenYSchlId")
        Me.relationFK_Schliessungen_FunktionenXSchlId = Me.Relations("FK_Schliessungen_FunktionenXSchlId")
        Me.relationFK_SchliessungsArt_Funktionen = Me.Relations("FK_SchliessungsArt_Funktionen")
        Me.relationFK_Schliessungen_EGruppen = Me.Relations("FK_Schliessungen_EGruppen")
        Me.relationFK_AuftragsDaten_AuftragsKopf = Me.Relations("FK_AuftragsDaten_AuftragsKopf")
        Me.relationFK_SikaStrings_AuftragsKopf = Me.Relations("FK_SikaStrings_AuftragsKopf")
        Me.relationFK_ESchliessungen_XESchliessungenID = Me.Relations("FK_ESchliessungen_XESchliessungenID")
        Me.relationFK_ESchliessungen_YESchliessungenID = Me.Relations("FK_ESchliessungen_YESchliessungenID")
        Me.relationFK_EGruppen_EFunktionen = Me.Relations("FK_EGruppen_EFunktionen")
        Me.relationFK_EGruppen_ESchliessungen = Me.Relations("FK_EGruppen_ESchliessungen")
        Me.relationFK_Schliessungen_ESchliessungen = Me.Relations("FK_Schliessungen_ESchliessungen")
        Me.relationFK_AuftragsAdressen_Positionen = Me.Relations("FK_AuftragsAdressen_Positionen")
        Me.relationFK_ESchliessungen_Positionen = Me.Relations("FK_ESchliessungen_Positionen")
        Me.relationFK_AuftragsKopf_Positionen = Me.Relations("FK_AuftragsKopf_Positionen")
        Me.relationFK_AnlagenKopf_Positionen = Me.Relations("FK_AnlagenKopf_Positionen")
        Me.relationFK_Schliessungen_Positionen = Me.Relations("FK_Schliessungen_Positionen")
        Me.relationFK_Auftragskennzeichen_Positionen = Me.Relations("FK_Auftragskennzeichen_Positionen")
        Me.relationFK_Schliessungen_TechnischenWerte = Me.Relations("FK_Schliessungen_TechnischenWerte")
    End Sub

End Class
