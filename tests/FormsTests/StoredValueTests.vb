''' <summary>
''' Orders the program makes and looks for under the names of its order kinds and search contexts,
''' saved and searched as it does it: each name stands for a value the database holds.
''' </summary>
Public Class StoredValueTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Public Sub New(fixture As LoggedInUserFixture)
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
    End Sub

    Private Shared Function Config() As UserConfig
        Return New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config"))
    End Function

    ''' <summary>A saved locking plan of the installation with one cylinder position on a closure of that number.</summary>
    Private Shared Function SaveLockingPlan(installationNumber As String, closureNumber As String) As DsAuftrag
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

    ''' <summary>
    ''' Enter on each number in the Orders toolbar's key-number box of the main window, the dialogs on the way
    ''' handled by the given tick handler and messages answered OK.
    ''' </summary>
    Private Shared Sub SearchKeyNumbers(dialogs As EventHandler, ParamArray numbers As String())
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            Dim orders = main.Controls.Find("pnlContent", True)(0).Controls.OfType(Of MainView_Orders).Single()
            AddHandler answer.Tick, dialogs
            AddHandler answer.Tick, AddressOf MainWindowTests.AnswerInformationDialogsOk
            answer.Start()
            For Each number As String In numbers
                GetType(MainView_Orders).GetMethod("GetAnlageZurSchlNr", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(orders, New Object() {number})
            Next
            answer.Stop()
        End Using
    End Sub

    Private Shared Function VisibleForm(name As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = name AndAlso f.Visible)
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
    Public Sub TheCliqGoOrderOfAPlanWithTechnicalValuesIsASavedReorderOfItsItems()
        Dim saved = SaveLockingPlan("E9100011", "55ZA01")
        ' Next steps > Order parts on the fetched plan of an E9 installation, whose closure has its technical values:
        ' the order MainFormController.NewOrderECliq2CliqGo makes of the plan's summary.
        Dim plan = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(saved.Kopf.ID)
        plan.TechnischenWerte.AddNewTechnischeWerteRow(plan.Schliessungen.Single().ID, "KEY_5", "Name", "P1")
        Dim copy = OrderManager.Copy(plan, CopyMode.HeaderAdressContact)
        Dim order = InfoManager.Current.OrderManager.PasteAsNewOrderFromSummary(copy, CyriVikContext.Current.CurrentUser, Config())
        InfoManager.Current.OrderManager.UpdateOrder(order, CyriVikContext.Current.CurrentUser)

        Dim loaded = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(order.Kopf.ID)
        Assert.Equal(AuftragsArt.Nachbestellung, loaded.Kopf.AuftragsArt)
        Assert.Equal(1, loaded.Positionen.Single().AnzahlZ)
    End Sub

    <Fact>
    Public Sub TheNextStepsRequestForALockingPlanIsSavedAndSentAsADataRequest()
        ' In the next-steps dialog of an installation without a plan the user requests the plan, then types a
        ' commission in the request dialog and submits it.
        SearchKeyNumbers(
            Sub()
                VisibleForm("frmNextAction")?.Controls.Find("btnOpenLockchart", True).OfType(Of Button).Single().PerformClick()
                Dim request = VisibleForm("frmSendSikaCopy")
                If request IsNot Nothing Then
                    request.Controls.Find("txtKommission", True)(0).Text = "Plan of E7100012"
                    request.Controls.Find("btnSubmit", True).OfType(Of Button).Single().PerformClick()
                End If
            End Sub, "E7100012")

        Dim sent = InfoManager.Current.OrderManager.GetOrderList(New TransferObjects.OrderFilter("E7100012", TransferObjects.OrderFilter.SearchContextItem.AnlagenNr, Nothing, False)).AuftragsKopf.Single()
        Assert.Equal("Plan of E7100012", sent.Kommission)
        Assert.Equal(AuftragsArt.Datenanforderung, sent.AuftragsArt)
    End Sub

    <Fact>
    Public Sub AKeyNumberOpensTheNextStepsOfThePlanThatHoldsItAndOneInNoPlanNone()
        SaveLockingPlan("E7100021", "33ZA77")
        SaveLockingPlan("E7100022", "33ZA78")
        ' The installation of each next-steps dialog is noted and the dialog cancelled: for a number of no
        ' plan, then for one of the first plan.
        Dim nextSteps As New List(Of String)
        SearchKeyNumbers(
            Sub()
                Dim dialog = VisibleForm("frmNextAction")
                If dialog IsNot Nothing Then
                    nextSteps.Add(dialog.Controls.Find("lblInstNo", True)(0).Text)
                    dialog.Controls.Find("btnCancel", True).OfType(Of Button).Single().PerformClick()
                End If
            End Sub, "44ZB88", "33ZA77")

        Assert.Equal({"E7100021"}, nextSteps)
    End Sub

End Class
