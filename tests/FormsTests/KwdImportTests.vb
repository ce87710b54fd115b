''' <summary>
''' File > Import > Order import KWD (job 33): the wizard hands the file to KwdManager.Import with a
''' new order of the information manager, for the logged-in user.
''' </summary>
Public Class KwdImportTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Private ReadOnly _fixture As LoggedInUserFixture

    Public Sub New(fixture As LoggedInUserFixture)
        _fixture = fixture
    End Sub

    <Fact>
    Public Sub AKwdFileImportsAsTheLockingPlanItWasExportedFrom()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        ' The saved order as the locking plan a KWD file is written from (File > Export > KWD).
        Dim plan As DsAuftrag = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(_fixture.OrderId)
        plan.AuftragsKopf(0).AuftragsArt = AuftragsArt.Spl
        plan.AnlagenKopf(0).AnlagenNr = "4711"
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".kwd")
        Try
            PRIDARIX.CyriVik.DTS.KwdManager.ExportKWD(plan, file, False)
            Dim imported = New PRIDARIX.CyriVik.DTS.KwdManager().Import(InfoManager.Current.OrderManager.GetNewOrder(), file, New DsArtikel())

            Assert.True(imported.AuftragsKopf(0).IsReadOnlySpl)
            Assert.Equal("4711", imported.AnlagenKopf(0).AnlagenNr)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
