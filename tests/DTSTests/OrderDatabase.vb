Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Install

' A fresh database on the SQL Server stand-in (started by .ci/run), made by the program's own
' installer; new orders come from it with their lookup tables, as the program gets them.
Public Class OrderDatabase

    ''' <summary>
    ''' Db uses the same connection string as the installer, so it works on the newly installed
    ''' catalog.
    ''' </summary>
    Public ReadOnly Db As DbManager
    Public ReadOnly ConnectionString As String

    Public Sub New()
        ' An environment variable overrides each default. If with two arguments falls back only
        ' when the variable is unset (Nothing).
        Dim server As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_DATASOURCE"), "127.0.0.1")
        Dim saPassword As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD"), "StandIn-sa-1")
        ' Eight characters of a new Guid give each fixture instance a catalog name of its own.
        Dim catalog As String = "DtsTest" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ConnectionString = String.Format("Data Source={0};Initial Catalog={1};User ID=DtsTestUser;Password=DtsTest-1", server, catalog)
        ' The admin connection opens master, because the test catalog does not exist yet.
        Dim sa = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", server, saPassword), False)
        ' Install must finish before Db is created on the next line, since DbManager connects to
        ' the catalog it makes.
        Call New DataBaseInstaller(CyriVikConnectionString.GetCustomConnection(ConnectionString, False), sa, True, True).Install()
        Db = New DbManager(ConnectionString, 1)
    End Sub

    ''' <summary>
    ''' A small locking plan: installation 4711 with two base cuts, a master key (SPos A1) that
    ''' opens two cylinders (SPos 1 and 2), a position for each, technical values and features.
    ''' </summary>
    Public Function SmallLockingPlan() As DsAuftrag
        ' GetNewOrder supplies the lookup tables. AuftragsStatus(0) on the next line therefore
        ' needs at least one status row.
        Dim order As DsAuftrag = Db.OrderManager.GetNewOrder()
        Dim kopf = order.AuftragsKopf.AddNewAuftragsKopfRow(Enums.AuftragsArt.Schliessplan, order.AuftragsStatus(0).ID)
        kopf.Kommission = "Town hall"
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        anlage.AnlagenSystem = "MC"
        anlage.ProfilAusfuehrung = "10"
        anlage.AnlagenArt = "ZA"
        anlage.AnlagenDatum = New Date(2024, 3, 1)
        anlage.Grundkerben = {"3", "12", "A"}

        ' The master and the front door both get number 1. Only the master has the "A" mark, which
        ' makes them SPos A1 and SPos 1.
        Dim master = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, "A", "GS1", "GS", "N")
        master.Bezeichnung = "Master key"
        master.SposKennzeichen = "A"
        Dim front = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, Nothing, "Z1", "Z", "N")
        front.Bezeichnung = "Front door"
        Dim cellar = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 2, Nothing, "Z2", "Z", "N")
        cellar.Bezeichnung = "Cellar"
        ' The master key gets an "X" function on each cylinder, two in all.
        order.Funktionen.AddNewFunktionenRow(master.ID, front.ID, "X")
        order.Funktionen.AddNewFunktionenRow(master.ID, cellar.ID, "X")

        ' nr runs 1, 2, 3 for master, front, cellar and drives each derived value. For the cellar,
        ' nr = 3 gives SeiteZeile "A1/3", order number 70003, day 3 of the month, KEY_4 "4" and
        ' KEY_5 "P3".
        Dim nr As Integer = 0
        For Each closure In {master, front, cellar}
            nr += 1
            Dim pos = order.Positionen.AddNewPositionenRow(kopf.ID, "N")
            pos.AnlagenKopfId = anlage.ID
            pos.SchliessungenID = closure.ID
            pos.Bezeichnung1 = closure.Bezeichnung
            ' The master gets S100 with 3 keys and no cylinder; each door gets Z200 with one key
            ' and one cylinder.
            pos.ArtikelNr = If(closure Is master, "S100", "Z200")
            pos.AnzahlS = If(closure Is master, 3, 1)
            pos.AnzahlZ = If(closure Is master, 0, 1)
            pos.SeiteZeile = "A1/" & nr
            pos.PRIDARIXAuftragsNr = "7000" & nr
            pos.PRIDARIXAuftragsDatum = New Date(2024, 3, nr)
            order.TechnischenWerte.AddTechnischenWerteRow(Guid.NewGuid(), closure, "KEY_4", "1", CStr(nr + 1))
            order.TechnischenWerte.AddTechnischenWerteRow(Guid.NewGuid(), closure, "KEY_5", "Name", "P" & nr)
        Next
        ' The feature goes to the position with the highest AuftragsPositionNr, which the export
        ' tests expect to be the cellar's.
        LastPosition(order).SetMerkmalUnique("L", "30/35")
        Return order
    End Function

    ''' <summary>
    ''' Last throws if the order has no positions.
    ''' </summary>
    Private Shared Function LastPosition(order As DsAuftrag) As DsAuftrag.PositionenRow
        Return order.Positionen.OrderBy(Function(p) p.AuftragsPositionNr).Last()
    End Function

End Class
