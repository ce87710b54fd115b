Imports PRIDARIX.CyriVik.Controls.ProgressBarDlg

''' <summary>
''' Orders context menu > Move orders: ProgressBarDialog.MoveOrders copies the chosen orders
''' of the logged-in user into a second database of the SQL Server stand-in and deletes them from the
''' first one.
''' </summary>
Public Class MoveOrdersTests
    Implements IClassFixture(Of LoggedInUserFixture)

    ''' <summary>
    ''' Taking the fixture makes xUnit build the shared LoggedInUserFixture for this class before
    ''' the test runs.
    ''' </summary>
    Public Sub New(fixture As LoggedInUserFixture)
    End Sub

    <Fact>
    Public Sub MovedOrdersAreInTheTargetDatabaseAndGoneFromTheSource()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        Dim server As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_DATASOURCE"), "127.0.0.1")
        Dim saPassword As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD"), "StandIn-sa-1")
        ' A random suffix gives each run its own target catalog: "MoveTarget" plus the first 8 of
        ' the 32 digits of the "N" format.
        Dim catalog As String = "MoveTarget" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim target = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog={1};User ID=MoveTargetUser;Password=MoveTarget-1", server, catalog), False)
        Dim sa = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", server, saPassword), False)
        ' The target database is built through the master connection before any order is moved
        ' into it.
        Call New DataBaseInstaller(target, sa, True, True).Install()
        ' Two fresh orders with distinct Kommission texts let the later check find both in the
        ' target.
        Dim ids As New List(Of Guid) From {
            LoggedInUserFixture.SaveNewOrder(AuftragsArt.Neuanlage, "0", "Moved first").AuftragsKopf(0).ID,
            LoggedInUserFixture.SaveNewOrder(AuftragsArt.Neuanlage, "0", "Moved second").AuftragsKopf(0).ID}

        Assert.Equal(MoveOrdersResult.Success, ProgressBarDialog.MoveOrders(ids, target))

        Dim moved As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        ' A separate DbManager on the target's connection string reads the moved rows by the same
        ' head IDs.
        Call New DbManager(target.ConnectionString, 1).OrderManager.LoadOrdersByAuftragsKopfIds(moved, ids)
        ' Sorting makes the comparison independent of the order in which the rows load.
        Assert.Equal({"Moved first", "Moved second"}, moved.AuftragsKopf.Select(Function(k) k.Kommission).OrderBy(Function(k) k))
        Dim left As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        ' The same IDs read through the current manager must find no heads once the move has
        ' deleted them.
        InfoManager.Current.DbManager.OrderManager.LoadOrdersByAuftragsKopfIds(left, ids)
        Assert.Empty(left.AuftragsKopf)
    End Sub

End Class
