''' <summary>
''' Orders the program makes under the names of its order kinds, saved as it saves them (jobs 19, 20 and 24):
''' each gets one of the kinds the AuftragsArt table holds.
''' </summary>
Public Class StoredKindTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Public Sub New(fixture As LoggedInUserFixture)
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
    End Sub

    Friend Shared Function Config() As UserConfig
        Return New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config"))
    End Function

    ''' <summary>A saved locking plan of the installation with one cylinder position on a closure of that number.</summary>
    Friend Shared Function SaveLockingPlan(installationNumber As String, closureNumber As String) As DsAuftrag
        Dim plan As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder(AuftragsArt.Schliessplan, CyriVikContext.Current.CurrentUser, Config())
        Dim installation = plan.AnlagenKopf.AddNewAnlagenKopfRow(installationNumber)
        Dim closure = plan.Schliessungen.AddNewSchliessungenRow(installation.ID, 1, Nothing, closureNumber, "Z", "N")
        Dim position = plan.Positionen.AddNewPositionenRow(plan.Kopf.ID, "N")
        position.AnlagenKopfId = installation.ID
        position.SchliessungenID = closure.ID
        position.AnzahlZ = 1
        InfoManager.Current.OrderManager.UpdateOrder(plan, CyriVikContext.Current.CurrentUser)
        Return plan
    End Function

    <Fact>
    Public Sub AReorderWithClosureOfALockingPlansItemIsASavedReorder()
        Dim saved = SaveLockingPlan("E7100011", "11ZA01")
        ' Order items > New order from items > New reorder with closure on the plan opened read-only, its item selected.
        Dim plan = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(saved.Kopf.ID)
        Dim item = plan.Positionen.Single()
        Dim copy = OrderManager.Copy(plan, CopyMode.SplWithNewMks, New SortedList(Of Guid, DsAuftrag.PositionenRow) From {{item.ID, item}})
        Dim reorder = InfoManager.Current.OrderManager.PasteAsNewReOrder(PasteType.WithClosureInformationSameSpos, copy, CyriVikContext.Current.CurrentUser, Config())
        InfoManager.Current.OrderManager.UpdateOrder(reorder, CyriVikContext.Current.CurrentUser)

        Dim loaded = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(reorder.Kopf.ID)
        Assert.Equal(AuftragsArt.Nachbestellung, loaded.Kopf.AuftragsArt)
        Assert.Equal("11ZA01", loaded.Positionen.Single().SchliessungenRow.SchliessungsNr)
    End Sub

    <Fact>
    Public Sub TheNextStepsRequestForALockingPlanIsSavedAndSentAsADataRequest()
        CyriVikContext.Current.CurrentOrder = Nothing
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            Dim orders = main.Controls.Find("pnlContent", True)(0).Controls.OfType(Of MainView_Orders).Single()
            ' In the next-steps dialog of an installation without a plan the user requests the plan, types a
            ' commission in the request dialog and submits it; messages on the way are answered OK.
            AddHandler answer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f.GetType().Name = "frmNextAction" AndAlso f.Visible Then
                            DirectCast(f.Controls.Find("btnOpenLockchart", True)(0), Button).PerformClick()
                        ElseIf f.GetType().Name = "frmSendSikaCopy" AndAlso f.Visible Then
                            f.Controls.Find("txtKommission", True)(0).Text = "Plan of E7100012"
                            DirectCast(f.Controls.Find("btnSubmit", True)(0), Button).PerformClick()
                        ElseIf f.GetType().Name = "frmInformationDialog" Then
                            f.DialogResult = DialogResult.OK
                        End If
                    Next
                End Sub
            answer.Start()
            ' What Enter in the Orders toolbar's key-number box looks up.
            GetType(MainView_Orders).GetMethod("GetAnlageZurSchlNr", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(orders, New Object() {"E7100012"})
            answer.Stop()
        End Using

        Dim request = InfoManager.Current.OrderManager.GetOrderList(New TransferObjects.OrderFilter("E7100012", TransferObjects.OrderFilter.SearchContextItem.AnlagenNr, Nothing, False)).AuftragsKopf.Single()
        Assert.Equal("Plan of E7100012", request.Kommission)
        Assert.Equal(AuftragsArt.Datenanforderung, request.AuftragsArt)
    End Sub

End Class
