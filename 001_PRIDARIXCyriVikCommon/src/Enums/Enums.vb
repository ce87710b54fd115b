Namespace Enums
    ''' <summary>
    ''' Values count up from 0, so Neuanlage is 1 and Freischaltantrag is 6. 7 is never assigned.
    ''' </summary>
    Public Enum AuftragsArt
        Schliessplan = 0
        ' The locking plan under its short name, read-only once sent (IsReadOnlySpl).
        Spl = Schliessplan
        Neuanlage
        ' The new installation, the first order of it and its order from the configurator.
        Neu = Neuanlage
        Erstbestellung = Neuanlage
        Erweiterung
        Ergaenzung = Erweiterung
        Nachbestellung
        ' The reorder, also as a follow-up order from the configurator.
        Wiederbestellung = Nachbestellung
        Update = Nachbestellung
        Serie
        Datenanforderung
        Freischaltantrag
        ''' <summary>
        ''' This member must stay at 8. Klonauftrag follows it as 9 and Reklamation as 10, so
        ''' removing it would renumber both.
        ''' </summary>
        <Obsolete("Keine Verwendung mehr ab Version 2.9.2!. Darf erst entfernt werden, wenn keine Versionen < 2.9.2 unterwegs sind. Ersetzt durch AuftragsKopfRow.MayExportSAM.")> SamSchliessplan = 8
        Klonauftrag
        Reklamation
        ' Kinds the order code uses by name.
        ' The order of one installation whose numbered closures keep their SPos while the new ones are numbered
        ' from the start SPos (DsAuftrag.SetNewStartSPos) is the stored extension kind; the kinds after it keep their values.
        Aw_Bestell = Erweiterung
        BasisPaket = 12
        Einzeln
        Ersatzauftrag
        Installation
        Keine
        Minusliste
        NeueAnlage
        NeueSerie
        PB
        Pluspostenliste
        ' The order a locking plan's planned items are fetched into is the stored reorder; the kinds after it keep their values.
        PP = Nachbestellung
        Prod = 23
        ProdErsatz
        Sonstige
        SplitInstallation
        Umlauf
        ' The copy of an order into a new one (DsAuftrag.CopyToNewOrder, the extensions made from items) is the
        ' stored extension kind; an own value failed the copy's check against the stored kinds.
        Umsteuerung = Erweiterung
        Wartung_Pur = 29
        Zeitschloss
        ' The order whose SPos gaps Renumber SPos closes (CloseSPosGaps, which then closes the group-key gaps
        ' only in the kinds that may get new closures) is the new installation, whose SPos all are its own; the
        ' kinds after it keep their values.
        VKB = Neuanlage
        ' Kinds the print code tells apart by name.
        AdditionalEKey = 32
        ContrEKey
        Angebot
        Auftrag
        BasicinfoManuell
        Ersatzschliessungen
        EsAustausch
        FunktionsArtikel
        MatrixErweiterung
        MatrixKopie
        MatrixNachbestellung
        Montageauftrag
        MultiSchliessung
        Rahmen
        Unbekannt
        ' Kinds the DTS imports and exports tell apart by name.
        SVA
        ' The Excel import with a customer template (ExcelManager.ImportOrderMitVorlage) takes the two kinds its wizard
        ' gives: a new order's head is the new installation's, an extension's specification the stored extension's; the
        ' kinds after them keep their values.
        Auftragskopf = Neuanlage
        Spezifikation = Erweiterung
        Kontrollstation = 50
        Schliessungsaenderung
        SicherungsKarte
        Orders
        Lieferung
        Janusoption
        ' A Taldetra file's request for data is the stored data request; the kinds after it keep their values.
        PLDIndienst = Datenanforderung
        ' Names the order logic (004) uses.
        OnlineReklamation = 57
        Anlagenbestellung
        Anlagenklausur
        AuftragsSchreiben
        ' The CLIQ Go order made of a plan's summary (OrderManager.PasteAsNewOrderFromSummary) is the stored reorder
        ' kind, as New order gives a CLIQ Go order; the kinds after it keep their values.
        AusMassermittlung = Nachbestellung
        Ausland = 62
        ' Bestellung, which stood here as 63, is the stored reorder kind (below); the kinds after it keep their values.
        Direktbestellung = 64
        ' The order that takes only closure numbers, not SPos (OrderManager.HandleEditOfSchliessungsInfo), is the
        ' stored reorder kind; the kinds after it keep their values.
        Exchange = Nachbestellung
        GraphicNavision_Auftrag = 66
        Inventur
        KABA
        ' The locking-plan request, whose XML export OrderManager.ExportMassDeterminationAsXml refuses, is the stored
        ' data request kind; the kinds after it keep their values.
        Lieferanfrage = Datenanforderung
        ' The orders that take only SPos, no closure numbers (OrderManager.HandleEditOfSchliessungsInfo), are the
        ' stored new installation and series; the kinds after them keep their values.
        MainOrderDepot = Neuanlage
        MainOrderOffice = Serie
        ' The data request an extension's card sends in the background (OrderManager.SendSilentDataRequest) is the
        ' stored data request kind; the kinds after it keep their values.
        Nachforderung = Datenanforderung
        NichtDefiniert = 73
        OHV
        OffenerAuftrag
        ' The reorder with closure that a locking plan's items become (OrderManager.PasteAsNewReOrder) is the
        ' stored reorder kind; the kinds after it keep their values.
        ReBestellung = Nachbestellung
        ReinigungCliq = 77
        Standardauftrag
        ' The orders whose closures are found in the installation's stock, else get a new SPos
        ' (OrderManager.HandleEditOfSchliessungsInfo), are the stored extension kind; the kinds after them keep their values.
        SubsequentDeliveryDepot = Erweiterung
        SubsequentDeliveryOffice = Erweiterung
        Vorgabe = 81
        WebHosting
        ' The locking plan, whose XML export OrderManager.ExportMassDeterminationAsXml refuses, is the stored locking
        ' plan kind; the kinds after it keep their values.
        Zugangskontrolle = Schliessplan
        ' Name the application context (013) uses.
        Ewa = 84
        ' Kinds the screens (009) tell apart by name.
        ABV
        Abrechnung
        AddtoInstallationOrue
        ArtA
        ArtHybrid
        AuftragsErfassung
        Bezahlt
        ChangeOrder
        Clockwork
        CreateNewOrderForSVA
        CreateNewOrderForScrapping
        DiseaseInstallation
        DokuAuftrag
        Dokumentation
        ElektronischeBestellung
        Free_Products
        GroupKey
        HereditaryBlockingsTurbo
        KlauselNeu
        MigrationIncompleteOrder
        Miscellaneous
        Neubestellung
        None
        Order
        Reparatur
        Reserviert3
        Ruecknahme
        StammAuftrag
        StandAlone
        Undefiniert
        Verschrottung
        Vuhr
        ' Kinds the main window (008) only compares against.
        Reserverung
        Cliq
        Standby
        Reorder = Nachbestellung
        ' The express wizard's cylinder order is a reorder of the stored kinds.
        Zylinder = Nachbestellung
        ' The plain order of an existing installation (new order from an installation, AE import) is the
        ' stored reorder kind too.
        Bestellung = Nachbestellung
        Extension = Erweiterung
        PlantExtension = Erweiterung
        NewInstallation = Neuanlage
        Complaint = Reklamation
        SerialSystem = Serie
        [ReadOnly] = Schliessplan
        ' The kinds the new-order and card-copy dialogs (009) create, under the stored kinds (IDs 0-10):
        ' the new installation, and the data request that a locking-plan/SAM request and a card copy are.
        NewPlantLocking = Neuanlage
        SAMData = Datenanforderung
        Wartung = Datenanforderung
        ' The names the main window (008) uses, under the stored kinds: the locking-plan request (the data
        ' request the order portal answers with a plan), the SAM data (special marking) order, the CLIQ
        ' additional (clone) order and the rework (return) order.
        LockingPlan = Datenanforderung
        Sonderkennzeichnung = Datenanforderung
        Zusatzbestellung = Klonauftrag
        Nacharbeit = Reklamation
        UnbekannterAuftrag = Unbekannt
        SVAIKONizerOhneStruktur = SVA
        SVA5IKONizerOhneStruktur = SVA
        ' The kind the main window (008) filters the orders list by after fetching locking plans.
        Template = Schliessplan
    End Enum

    Public Enum Technologie
        ''' <summary>
        ''' Unbekannt is 0, so an unassigned Technologie field reads as Unbekannt.
        ''' </summary>
        Unbekannt = 0
        Keine
        Mechanik
        PlusCliq
        VersoCliq
        ECliq
        CliqGo
        ' Kinds the order code uses by name.
        Zylinder
        Verso
        Elektronik
        Dynamic
        ' Kinds the print code tells apart by name.
        Drawn
        SDeltaP
        ' Names the order logic (004) uses.
        BUS
        WORKENVIRONMENT
        ' Electronic kinds the new-key-groups dialog (009) tells apart, under the kinds an order's
        ' Technology gives: eCliq (N109 keys), other electronics (S110) and Verso (V109).
        Eprom = ECliq
        ICS = Elektronik
        KDS = Verso
    End Enum

    Public Enum ReturnReason
        Unknown = 0
        CloneOrReplacement
        Faltyproduct
        Scraping
        WrongDelivery
        WrongOrdering
    End Enum

    Public Enum Lizenztyp
        ''' <summary>
        ''' Unbekannt is 0, the default of any unassigned Lizenztyp.
        ''' </summary>
        Unbekannt = 0
        Abgelehnt
        Freigeschaltet
        HvFreischaltung
        Endkunde
        Eingeschränkt
        Geloescht
        Training
        [Blacklisted]
        ' No confirmed licence type yet, under the names the screens of 008 test for.
        None = Unbekannt
        NOT_DEFINED = Unbekannt
    End Enum

    Public Enum Frequency
        Unknown = 0
        Daily
        Weekly
        Monthly
        Never
    End Enum

    ''' <summary>
    ''' The column flags of an installation (AnlagenTyp) under the names the positions view (009)
    ''' tests them by: the same bits, and SZ_Integration the installation it passes as 425.
    ''' </summary>
    <Flags()>
    Public Enum SystemTypes
        CYLINDER = AnlagenTyp.SpalteZyl
        KEY = AnlagenTyp.SpalteSchl
        GUARD = AnlagenTyp.SpalteSPos
        OrgNr = AnlagenTyp.SpalteOrg
        SZ_Integration = AnlagenTyp.Verso
    End Enum
End Namespace
