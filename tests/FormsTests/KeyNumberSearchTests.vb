''' <summary>
''' The key-number search of the Orders toolbar (jobs 18 and 20): a key number is looked up among the
''' closures of the locking plans in the database, and the next-steps dialog opens for the installation
''' of the plan that holds it.
''' </summary>
Public Class KeyNumberSearchTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Public Sub New(fixture As LoggedInUserFixture)
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
    End Sub

    <Fact>
    Public Sub AKeyNumberOpensTheNextStepsOfThePlanThatHoldsItAndOneInNoPlanNone()
        StoredKindTests.SaveLockingPlan("E7100021", "33ZA77")
        StoredKindTests.SaveLockingPlan("E7100022", "33ZA78")
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim nextSteps As New List(Of String)
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            Dim orders = main.Controls.Find("pnlContent", True)(0).Controls.OfType(Of MainView_Orders).Single()
            ' The installation of each next-steps dialog is noted and the dialog cancelled; messages are answered OK.
            AddHandler answer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f.GetType().Name = "frmNextAction" AndAlso f.Visible Then
                            nextSteps.Add(f.Controls.Find("lblInstNo", True)(0).Text)
                            DirectCast(f.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                        ElseIf f.GetType().Name = "frmInformationDialog" Then
                            f.DialogResult = DialogResult.OK
                        End If
                    Next
                End Sub
            answer.Start()
            ' What Enter in the key-number box looks up: a number of no plan, then one of the first plan.
            For Each keyNumber As String In {"44ZB88", "33ZA77"}
                GetType(MainView_Orders).GetMethod("GetAnlageZurSchlNr", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(orders, New Object() {keyNumber})
            Next
            answer.Stop()
        End Using

        Assert.Equal({"E7100021"}, nextSteps)
    End Sub

End Class
