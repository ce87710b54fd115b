''' <summary>File > Export of the main window (job 37) for the order selected in the Orders view.</summary>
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

End Class
