''' <summary>File > Export of the main window for the order selected in the Orders view or open.</summary>
Partial Public Class MainWindowTests

    <Fact>
    Public Sub KwdExportIsOfferedForALockingPlanWithTechnicalValuesWithoutTheKwdExportFlag()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        ' A locking plan as the order portal hands it on: with technical values (the flag the order
        ' list reads), without the KWD export flag.
        Dim plan As DsAuftrag = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Schliessplan, "312347")
        plan.Kopf.ContainsTechVals = True
        InfoManager.Current.OrderManager.UpdateOrder(plan, CyriVikContext.Current.CurrentUser)
        Using main As New frmMain()
            main.Show()
            Application.DoEvents()
            Dim grid As DataGridView = Find(Of DataGridView)(Find(Of MainView_Orders)(main))
            Dim row = Function() grid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) plan.AuftragsKopf(0).ID.Equals(r.Cells(0).Value))
            WaitUntil(Function() row() IsNot Nothing)
            grid.ClearSelection()
            row().Selected = True

            MenuItem(main.MainMenuStrip.Items, "tmiFile").PerformClick()
            Assert.True(MenuItem(main.MainMenuStrip.Items, "tmiExportWinFile").Enabled)
            Assert.True(MenuItem(main.MainMenuStrip.Items, "tmiExportKWD").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub XmlExportOfAFetchedLockingPlanOrASentLockingPlanRequestIsRefusedAndWritesNothing()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")))
        CyriVikConfig.Current.UserConfiguration.XmlExportPath = folder.FullName
        ' A locking plan as Get locking plans stores it (picked up), a locking-plan request as Update order states leaves it (provided).
        Dim plan As DsAuftrag = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Schliessplan, "312348")
        plan.Kopf.PRIDARIXAuftrStatusID = "pu"
        Dim request As DsAuftrag = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Datenanforderung, "312348")
        request.Kopf.PRIDARIXAuftrStatusID = "pro"
        Using main As New frmMain()
            main.Show()
            Application.DoEvents()
            For Each order As DsAuftrag In {plan, request}
                InfoManager.Current.OrderManager.UpdateOrder(order, CyriVikContext.Current.CurrentUser)
                Find(Of MainView_Orders)(main).LoadOrder(order.Kopf.ID)
                Assert.Equal({PRIDARIX.CyriVik.Localisation.Properties.Resources.XMLExportFailed_NoLockingPlansOrRequests},
                             PridarixMenuTests.ClickNotingErrors(main, "tmiXMLExport"))
            Next
            CyriVikContext.Current.CurrentOrder = Nothing
        End Using
        Assert.Empty(folder.GetFiles())
        folder.Delete(True)
    End Sub

End Class
