' The forms of these tests share the one UI thread of Windows Forms under Mono: one test at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A database installed by the program's own installer on the SQL Server stand-in, with an
''' administrator of a company whose licence is not yet confirmed, logged in as the login dialog
''' does it (CyriVikContext.LoginUser), and one saved new-installation order.
''' </summary>
Public Class LoggedInUserFixture

    Public Const Login As String = "mainform"
    Public Const Password As String = "Mainform-1"
    Public ReadOnly OrderId As Guid

    Public Sub New()
        Dim server As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_DATASOURCE"), "127.0.0.1")
        Dim saPassword As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD"), "StandIn-sa-1")
        Dim catalog As String = "FormsTest" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim connectionString As String = String.Format("Data Source={0};Initial Catalog={1};User ID=FormsTestUser;Password=FormsTest-1", server, catalog)
        Dim sa = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", server, saPassword), False)
        Call New DataBaseInstaller(CyriVikConnectionString.GetCustomConnection(connectionString, False), sa, True, True).Install()
        InfoManager.Configure(connectionString, 1)
        ' Start-up hands its arguments on; the main window reads them (none here).
        InfoManager.StartParameter = New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))

        Dim info As InfoManager = InfoManager.Current
        info.DbManager.UserManager.AddAdminUser(Login, SecurityHelper.ComputeHash(Password), "Admin")
        Dim exists As Boolean
        Dim user As DsBenutzer = info.UserManager.Login(Login, Password, exists)
        Dim address = user.Adressen.NewAdressenRow()
        address.ID = Guid.NewGuid()
        address.LandID = user.Land(0).ID
        address.Firmenname1 = "Firm of the main window"
        user.Adressen.AddAdressenRow(address)
        Dim firm = user.Firmierungen.NewFirmierungenRow()
        firm.ID = Guid.NewGuid()
        firm.AdressenID = address.ID
        firm.KundenNr = "4242"
        firm.KundeBekannt = False
        user.Firmierungen.AddFirmierungenRow(firm)
        Dim branch = user.Filialen.NewFilialenRow()
        branch.ID = Guid.NewGuid()
        branch.FirmierungID = firm.ID
        branch.AdressenID = address.ID
        branch.KundeBekannt = False
        user.Filialen.AddFilialenRow(branch)
        user.Benutzer(0).FilialenID = branch.ID
        info.UserManager.UpdateUser(user)

        Assert.True(CyriVikContext.Current.LoginUser(Login, Password))
        OrderId = SaveNewOrder(AuftragsArt.Neuanlage, "0", "Main window test").AuftragsKopf(0).ID
    End Sub

    ''' <summary>A new order of the logged-in user for the installation, saved as the program saves it.</summary>
    Public Shared Function SaveNewOrder(kind As AuftragsArt, installationNumber As String, Optional commission As String = Nothing) As DsAuftrag
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder(kind, CyriVikContext.Current.CurrentUser,
                                                                             New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config")))
        order.AnlagenKopf.AddNewAnlagenKopfRow(installationNumber)
        If commission IsNot Nothing Then order.AuftragsKopf(0).Kommission = commission
        InfoManager.Current.OrderManager.UpdateOrder(order, CyriVikContext.Current.CurrentUser)
        Return order
    End Function

End Class

''' <summary>
''' The main window as start-up opens it, File > New order, File > Duplicate order, deleting from the Orders toolbar, the order check, the authentication state and user management of its Tools menu, Help > Team viewer, the Closures view's Reorder keys,
''' driven through frmMain's own menu and its controller.
''' </summary>
Public Class MainWindowTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Private ReadOnly _fixture As LoggedInUserFixture

    Public Sub New(fixture As LoggedInUserFixture)
        _fixture = fixture
    End Sub

    Friend Shared Function Find(Of T As Control)(parent As Control) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then Return DirectCast(c, T)
            Dim inner As T = Find(Of T)(c)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Friend Shared Function MenuItem(items As ToolStripItemCollection, name As String) As ToolStripItem
        For Each item As ToolStripItem In items
            If item.Name = name Then Return item
            Dim dropDown = TryCast(item, ToolStripDropDownItem)
            If dropDown IsNot Nothing Then
                Dim inner = MenuItem(dropDown.DropDownItems, name)
                If inner IsNot Nothing Then Return inner
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>Answers every question or message of the program OK, as a timer's tick.</summary>
    Friend Shared Sub AnswerInformationDialogsOk(sender As Object, e As EventArgs)
        Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "frmInformationDialog").ToList().ForEach(Sub(f) f.DialogResult = DialogResult.OK)
    End Sub

    ''' <summary>Each tick of the timer notes the text of every message of the program and answers it OK.</summary>
    Friend Shared Sub NoteAndAnswerInformationDialogs(answer As Timer, messages As List(Of String))
        AddHandler answer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(d) d.GetType().Name = "frmInformationDialog").ToList()
                    messages.Add(f.Controls.Find("txtMessage", True)(0).Text)
                    f.DialogResult = DialogResult.OK
                Next
            End Sub
    End Sub

    ''' <summary>Runs the action with the user's web-service URL pointed at an order-portal stand-in of its own
    ''' (its data in the folder) on a free loopback port; afterwards the URL is set back.</summary>
    Friend Shared Sub WithOrderPortal(folder As String, action As Action)
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim url As String = String.Format("http://127.0.0.1:{0}/ClientWS.asmx", CType(probe.LocalEndpoint, Net.IPEndPoint).Port)
        probe.Stop()
        Dim endpoint As New WebServiceStandIn.SoapEndpoint(New WebServiceStandIn.OrderPortal(folder))
        endpoint.Start(url)
        Dim formerUrl As String = CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl
        CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl = url
        Try
            action()
        Finally
            CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl = formerUrl
            endpoint.Stop()
        End Try
    End Sub

    Private Shared Sub WaitUntil(condition As Func(Of Boolean))
        Dim until As Date = Date.Now.AddSeconds(30)
        While Not condition() AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub TheMainWindowOpensOnTheOrdersViewAndTheCheckOfTheOpenOrderListsItsFindings()
        Using main As New frmMain()
            main.Show()
            Application.DoEvents()

            ' Start-up: the Orders view lists the saved order.
            Dim orders As MainView_Orders = Find(Of MainView_Orders)(main)
            Assert.NotNull(orders)
            Assert.True(orders.Visible)
            Dim grid As DataGridView = Find(Of DataGridView)(orders)
            WaitUntil(Function() grid.Rows.Count > 0)
            Assert.Contains(grid.Rows.Cast(Of DataGridViewRow), Function(r) _fixture.OrderId.Equals(r.Cells(0).Value))

            ' The order opened as a double-click opens it, then Tools > Check order.
            orders.LoadOrder(_fixture.OrderId)
            Assert.Equal(_fixture.OrderId, CyriVikContext.Current.CurrentAuftragsId.Value)
            MenuItem(main.MainMenuStrip.Items, "tmiCheckOrder").PerformClick()
            Dim check As frmCheckOrder = frmCheckOrder.Instance
            Assert.NotNull(check)
            Dim findings As ListBox = DirectCast(check.Controls.Find("lstErrors", True)(0), ListBox)
            WaitUntil(Function() findings.Items.Count > 0)
            ' The new installation has no system yet: the check says so.
            Assert.Contains(findings.Items.Cast(Of Object), Function(f) findings.GetItemText(f) = PRIDARIX.CyriVik.Localisation.Properties.Resources.CheckOrder_SysIsNotSet)
            check.Close()
        End Using
    End Sub

    <Fact>
    Public Sub NewOrderOfTheKindReorderIsAStoredReorderThatAsksToReadTheSecurityCard()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim questions As New List(Of String)
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            ' In the new-order dialog the user picks Reorder and creates it; each question is answered OK.
            AddHandler answer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f.GetType().Name = "frmNewOrder" AndAlso f.Visible Then
                            DirectCast(f.Controls.Find("rbReorder", True)(0), RadioButton).Checked = True
                            DirectCast(f.Controls.Find("btnCreate", True)(0), Button).PerformClick()
                        ElseIf f.GetType().Name = "frmInformationDialog" Then
                            questions.Add(f.Controls.Find("txtMessage", True)(0).Text)
                            f.DialogResult = DialogResult.OK
                        End If
                    Next
                End Sub
            answer.Start()
            MenuItem(main.MainMenuStrip.Items, "tmiNewOrder").PerformClick()
            answer.Stop()

            Assert.Equal("3", CyriVikContext.Current.CurrentOrder.AuftragsKopf(0).AuftragsArtID)
            Assert.Equal({PRIDARIX.CyriVik.Localisation.Properties.Resources.Sika_QuestionReadIn}, questions)
            Find(Of MainView_OrderHead)(main).CloseCurrentOrder(False, False)
        End Using
    End Sub

    <Fact>
    Public Sub NewOrderRequestForALockingPlanKeepsTheInstallationItNames()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            ' In the new-order dialog the user asks for the locking plan of an installation; each question is answered OK.
            AddHandler answer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f.GetType().Name = "frmNewOrder" AndAlso f.Visible Then
                            DirectCast(f.Controls.Find("rbRequestForLockingPlan", True)(0), RadioButton).Checked = True
                            f.Controls.Find("tbInstallationNumber", True)(0).Text = "E7000002"
                            DirectCast(f.Controls.Find("btnCreate", True)(0), Button).PerformClick()
                        ElseIf f.GetType().Name = "frmInformationDialog" Then
                            f.DialogResult = DialogResult.OK
                        End If
                    Next
                End Sub
            answer.Start()
            MenuItem(main.MainMenuStrip.Items, "tmiNewOrder").PerformClick()
            answer.Stop()

            Assert.Equal("E7000002", CyriVikContext.Current.CurrentOrder.Kopf.Anlage.AnlagenNr)
            Find(Of MainView_OrderHead)(main).CloseCurrentOrder(False, False)
        End Using
    End Sub

    <Fact>
    Public Sub CliqCloneWizardTakesTheElectronicLockingPlanOfItsInstallation()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        ' The CLIQ plan of E7000001 and a newer mechanical plan of another installation.
        For Each number As String In {"E7000001", "H7000001"}
            LoggedInUserFixture.SaveNewOrder(AuftragsArt.Schliessplan, number)
        Next
        ' Orders > CLIQ clone wizard on the plan of E7000001; a message on the way is answered OK.
        Dim context As New Wizards.Cliq.CliqWizardContext() With {.SuggestedAnlNr = "E7000001", .OrderType = AuftragsArt.Zusatzbestellung}
        Using host As New Form(), firstStep As New Wizards.Cliq.CliqWizard01CollectData(context), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AnswerInformationDialogsOk
            answer.Start()
            host.Controls.Add(firstStep)
            host.Show()
            WaitUntil(Function() context.Lockchart IsNot Nothing AndAlso firstStep.ButtonNextEnabled)
            answer.Stop()

            Assert.Equal("E7000001", context.Lockchart.Kopf.Anlage.AnlagenNr)
            Assert.True(firstStep.ButtonNextEnabled)
        End Using
    End Sub

    <Fact>
    Public Sub CliqCloneWizardKeepsOnlyTheInstallationOfTheNumberTypedLast()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        For Each number As String In {"E7000011", "E7000012"}
            LoggedInUserFixture.SaveNewOrder(AuftragsArt.Schliessplan, number)
        Next
        ' The wizard loads the plan of E7000011; the user then types E7000012 instead.
        Dim context As New Wizards.Cliq.CliqWizardContext() With {.SuggestedAnlNr = "E7000011", .OrderType = AuftragsArt.Zusatzbestellung}
        Using wizard As New PRIDARIX.CyriVik.AdvancedControls.WizardForm() With {.QuietShutdown = True}, answer As New Timer() With {.Interval = 100}
            Dim firstStep As New Wizards.Cliq.CliqWizard01CollectData(context)
            wizard.ControlsCollection.Add(firstStep)
            AddHandler answer.Tick, AddressOf AnswerInformationDialogsOk
            answer.Start()
            wizard.Show()
            WaitUntil(Function() firstStep.ButtonNextEnabled)
            firstStep.Controls.Find("txtAnlNr", True).Single().Text = "E7000012"
            WaitUntil(Function() context.Lockchart IsNot Nothing AndAlso context.Lockchart.Kopf.Anlage.AnlagenNr = "E7000012" AndAlso firstStep.ButtonNextEnabled)
            answer.Stop()

            Assert.Equal({"E7000012"}, context.Order.AnlagenKopf.Select(Function(a) a.AnlagenNr))
        End Using
    End Sub

    <Fact>
    Public Sub DuplicateOrderOpensACopyOfTheOpenOrder()
        ' As the administrator (the user management test logs another user in).
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            ' Without an open order there is nothing to duplicate.
            Dim duplicate As ToolStripItem = MenuItem(main.MainMenuStrip.Items, "tmiDuplicateOrder")
            Assert.False(duplicate.Enabled)
            Find(Of MainView_Orders)(main).LoadOrder(_fixture.OrderId)
            ' The questions on the way (close the open order, read a security card) are answered OK.
            AddHandler answer.Tick, AddressOf AnswerInformationDialogsOk
            answer.Start()
            duplicate.PerformClick()
            answer.Stop()

            Assert.NotEqual(_fixture.OrderId, CyriVikContext.Current.CurrentAuftragsId.Value)
            Assert.Equal("Main window test", CyriVikContext.Current.CurrentOrder.AuftragsKopf(0).Kommission)
            Assert.True(Find(Of MainView_OrderHead)(main).Visible)
            Find(Of MainView_OrderHead)(main).CloseCurrentOrder(False, False)
        End Using
    End Sub

    <Fact>
    Public Sub OpeningALockingPlanWithoutAnInstallationRefreshesTheMenus()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        ' A locking plan (read-only) that has no installation record.
        Dim plan As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder(AuftragsArt.Schliessplan, CyriVikContext.Current.CurrentUser,
                                                                             New UserConfig(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config")))
        Assert.Equal(0, plan.AnlagenKopf.Count)
        Using main As New frmMain()
            main.Show()
            Application.DoEvents()
            CyriVikContext.Current.CurrentOrder = plan
            ' The menus follow the open plan: it can be closed, its technical values can't be previewed.
            Assert.True(MenuItem(main.MainMenuStrip.Items, "tmiCloseOrder").Enabled)
            Assert.False(MenuItem(main.MainMenuStrip.Items, "tmiPreviewTechValues").Enabled)
            CyriVikContext.Current.CurrentOrder = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub DeleteOrderOnTheOrdersToolbarDeletesTheSelectedOrder()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim id As Guid = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Neuanlage, "0").AuftragsKopf(0).ID
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            Dim toolbar As ToolStrip = DirectCast(main.Controls.Find("tsMainMenu", True)(0), ToolStrip)

            Dim grid As DataGridView = Find(Of DataGridView)(Find(Of MainView_Orders)(main))
            Dim row = Function() grid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) id.Equals(r.Cells(0).Value))
            WaitUntil(Function() row() IsNot Nothing)
            grid.ClearSelection()
            row().Selected = True
            ' The question whether to delete the selected order is answered OK.
            AddHandler answer.Tick, AddressOf AnswerInformationDialogsOk
            answer.Start()
            toolbar.Items("tsbDeleteOrder").PerformClick()
            answer.Stop()
            WaitUntil(Function() row() Is Nothing)
            Assert.Null(row())
        End Using
    End Sub

    <Fact>
    Public Sub TeamViewerIsStartedFromTheProgramsResourcesWhereverTheWorkingFolderIs()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        Dim before = Process.GetProcesses().Select(Function(p) p.Id).ToList()
        Dim folder As String = Environment.CurrentDirectory
        Try
            Environment.CurrentDirectory = IO.Path.GetTempPath()
            Using main As New frmMain()
                main.Show()
                Application.DoEvents()
                MenuItem(main.MainMenuStrip.Items, "tmiTeamViewer").PerformClick()
            End Using
        Finally
            Environment.CurrentDirectory = folder
        End Try
        ' Under Mono the program runs as mono with the stand-in's path on its command line.
        ' A process of the machine that ends while the list is read is passed over.
        Dim started = Process.GetProcesses().Where(
            Function(p)
                Try
                    Return Not before.Contains(p.Id) AndAlso
                        (p.ProcessName.StartsWith("TeamViewerQS") OrElse
                         (File.Exists("/proc/" & p.Id & "/cmdline") AndAlso File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("TeamViewerQS.exe")))
                Catch ex As Exception When TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is IOException
                    Return False
                End Try
            End Function).ToList()
        started.ForEach(Sub(p) p.Kill())
        Assert.NotEmpty(started)
    End Sub

    <Fact>
    Public Sub CheckAuthenticationStateNamesTheFirmsLicenceType()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        Dim shown As New List(Of String)
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            NoteAndAnswerInformationDialogs(answer, shown)
            answer.Start()
            MenuItem(main.MainMenuStrip.Items, "tmiCheckAuthenticationState").PerformClick()
            answer.Stop()
        End Using
        ' The firm's licence is not confirmed yet: its type is shown as the unknown one, by its text.
        Assert.Equal({String.Format(PRIDARIX.CyriVik.Localisation.Properties.Resources.Hint_CurrentAuthenticationState,
                                    PRIDARIX.CyriVik.Localisation.Properties.Resources.ResourceManager.GetString("Enum_Lizenztyp_Unbekannt"))}, shown)
    End Sub

    <Fact>
    Public Sub UserManagementAddsAUserWithTheTickedRightsWhoCanThenLogIn()
        Using main As New frmMain()
            main.Show()
            Application.DoEvents()
            MenuItem(main.MainMenuStrip.Items, "tmiUserManagement").PerformClick()
            Dim users As Form = Application.OpenForms.Cast(Of Form).First(Function(f) f.Name = "frmUser")
            Dim field = Function(name As String) users.Controls.Find(name, True)(0)

            ' "Add user", as a click on the link raises it.
            Dim addUser As LinkLabel = DirectCast(field("lnkAddUser"), LinkLabel)
            GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(addUser, New Object() {New LinkLabelLinkClickedEventArgs(addUser.Links(0))})
            field("txtPassword").Text = "Clerk-pw1"
            field("txtPassword2").Text = "Clerk-pw1"
            field("txtLoginname").Text = "clerk"
            field("txtMail").Text = "clerk@example.org"
            field("txtPhone").Text = "0456"
            field("txtSurname").Text = "Clerk"
            field("pnRights").Controls.OfType(Of CheckBox).Single(Function(c) "ViewOrders".Equals(c.Tag)).Checked = True
            DirectCast(field("btnSave"), Button).PerformClick()
            users.Dispose()
        End Using

        Dim exists As Boolean
        Dim clerk As DsBenutzer = InfoManager.Current.UserManager.Login("clerk", "Clerk-pw1", exists)
        Assert.NotNull(clerk)
        Assert.False(clerk.Benutzer(0).Admin)
        Assert.Equal({"ViewOrders"}, clerk.Benutzer_Berechtigung.Select(Function(r) r.BerechtigungsID).ToArray())
    End Sub

    <Fact>
    Public Sub ReorderKeysInTheClosuresViewMakesAReorderOfTheSelectedGroupKeys()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        ' A locking plan with two group keys (A1, A2) and a cylinder, a position each.
        Dim plan = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Schliessplan, "H5600001")
        For Each closure In {plan.Schliessungen.AddNewSchliessungenRow(plan.Anlage.ID, 1, "A", "GS1", "GS", "N"),
                             plan.Schliessungen.AddNewSchliessungenRow(plan.Anlage.ID, 2, "A", "GS2", "GS", "N"),
                             plan.Schliessungen.AddNewSchliessungenRow(plan.Anlage.ID, 1, Nothing, "Z1", "Z", "N")}
            Dim position = plan.Positionen.AddNewPositionenRow(plan.Kopf.ID, "N")
            position.AnlagenKopfId = plan.Anlage.ID
            position.SchliessungenID = closure.ID
            position.AnzahlS = 3
        Next
        InfoManager.Current.OrderManager.UpdateOrder(plan, CyriVikContext.Current.CurrentUser)
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            Find(Of MainView_Orders)(main).LoadOrder(plan.Kopf.ID)
            DirectCast(main.Controls.Find("tsMainFunctions", True)(0), ToolStrip).Items("tsbClosures").PerformClick()
            Application.DoEvents()
            ' Both group keys selected, then Reorder keys of the grid's menu; the questions on the way are answered OK.
            Dim grid = DirectCast(Find(Of MainView_Closures)(main).Controls.Find("dgClosures", True)(0), DataGridView)
            grid.ClearSelection()
            For Each row In grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) CType(CType(r.DataBoundItem, DataRowView).Row, DsAuftrag.SchliessungenRow).SchliessungsArtID = "GS")
                row.Selected = True
            Next
            AddHandler answer.Tick, AddressOf AnswerInformationDialogsOk
            answer.Start()
            grid.ContextMenuStrip.Items("tmiReorderKeys").PerformClick()
            answer.Stop()

            Dim reorder = CyriVikContext.Current.CurrentOrder
            Assert.Equal(AuftragsArt.Nachbestellung, reorder.Kopf.AuftragsArt)
            Assert.Equal({"GS1", "GS2"}, reorder.Positionen.Select(Function(p) p.SchliessungenRow.SchliessungsNr).OrderBy(Function(n) n))
            ' File > Save order.
            answer.Start()
            MenuItem(main.MainMenuStrip.Items, "tmiSaveOrder").PerformClick()
            answer.Stop()
            Dim saved = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(reorder.Kopf.ID)
            Assert.Equal({"GS1", "GS2"}, saved.Positionen.Select(Function(p) p.SchliessungenRow.SchliessungsNr).OrderBy(Function(n) n))
            Find(Of MainView_OrderHead)(main).CloseCurrentOrder(False, False)
            ' The plan keeps its closures.
            Dim planSaved = InfoManager.Current.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(plan.Kopf.ID)
            Assert.Equal({"GS1", "GS2", "Z1"}, planSaved.Positionen.Select(Function(p) p.SchliessungenRow.SchliessungsNr).OrderBy(Function(n) n))
        End Using
    End Sub

End Class
