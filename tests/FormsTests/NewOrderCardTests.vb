''' <summary>
''' New order > Locking installation extension > Read from card with the card of an installation of its own,
''' the dialog made as the controller's New order makes it: the installation takes the card's unit, and the dialog sends
''' the installation's data request to the order portal and waits for its locking plan.
''' </summary>
Partial Public Class MainWindowTests

    <Fact>
    Public Sub TheCardOfAnInstallationReadIntoANewExtensionIsAnObjectCardWhosePlanTheDialogRequestsAndFetches()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        ' The item catalogue, as the program reads it at its start.
        Taldetra.Catalog.ItemCatalog.ReadFileAsync(New FileInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ItemCatalog.xml")), New Language(0, "English", "EN"))
        Assert.Empty(Taldetra.Catalog.ItemCatalog.WaitForReadCompletition())
        ' The card of installation H3100011 (GH on SK6, profile type 14), as the card reader hands it on.
        Dim card As New Sika("H3100011  GH SK6       12325        01022024T1        ABC14D 2024")
        Dim messages As New List(Of String)
        Dim objectUnit As Boolean
        Dim waiting As String = Nothing
        WithOrderPortal(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")),
            Sub()
                ' The portal holds the installation's order, of which it answers a data request with a plan.
                Dim sent As New OrderManager.SendOrderArgs With {.Order = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Neuanlage, "H3100011"),
                    .User = CyriVikContext.Current.CurrentUserDs, .Url = CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl}
                InfoManager.Current.OrderManager.SendOrder2(sent)
                Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder(AuftragsArt.Nachbestellung, CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)
                order.AnlagenKopf.AddNewAnlagenKopfRow()
                Using dialog As New frmNewOrder(order), answer As New Timer() With {.Interval = 100}
                    dialog.Show()
                    NoteAndAnswerInformationDialogs(answer, messages)
                    answer.Start()
                    DirectCast(dialog.Controls.Find("rbLockingInstallationExtension", True)(0), RadioButton).Checked = True
                    Dim installation As Control = dialog.Controls.Find("ctlInstallation", True)(0)
                    installation.GetType().GetMethod("CheckAndPersistSika", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(installation, New Object() {card})
                    objectUnit = DirectCast(dialog.Controls.Find("rbBuObject", True)(0), RadioButton).Checked
                    Dim label As Control = dialog.Controls.Find("lblWaitingForLockchart", True)(0)
                    WaitUntil(Function() label.Text = PRIDARIX.CyriVik.Localisation.Properties.Resources.ResultAction_LockchartFound)
                    waiting = label.Text
                    answer.Stop()
                End Using
            End Sub)
        Assert.Empty(messages)
        Assert.True(objectUnit)
        Assert.Equal(PRIDARIX.CyriVik.Localisation.Properties.Resources.ResultAction_LockchartFound, waiting)
    End Sub

End Class
