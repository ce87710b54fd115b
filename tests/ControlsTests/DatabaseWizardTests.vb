Imports System.Reflection
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration.AppConfig
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.ProgressBarDlg
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The database jobs of the screens on the SQL Server stand-in (started by .ci/run): the install
' wizard's install step and the connection dialog.
Public Class DatabaseWizardTests

    Private Shared ReadOnly Server As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_DATASOURCE"), "127.0.0.1")
    Private Shared ReadOnly SaPassword As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD"), "StandIn-sa-1")

    Private Shared Sub SetMember(target As Object, name As String, value As Object)
        Dim flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim f = target.GetType().GetField(name, flags)
        If f IsNot Nothing Then
            f.SetValue(target, value)
        Else
            target.GetType().GetProperty(name, flags).SetValue(target, value)
        End If
    End Sub

    Private Shared Function GetMember(Of T)(target As Object, name As String) As T
        Return CType(target.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target), T)
    End Function

    <Fact>
    Public Sub InstallStepCreatesTheDatabaseAndItsFirstUserOnTheServer()
        Dim suffix As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim target = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=WizTest{1};User ID=WizUser{1};Password=Wiz-1", Server, suffix), True)

        ' The state the wizard's earlier steps leave: an admin, the target, what the check found
        ' to do, the sa password and the first user.
        Dim context = Activator.CreateInstance(GetType(DBInstall_05_Install).Assembly.GetType("PRIDARIX.CyriVik.Controls.InstallContext", True), True)
        SetMember(context, "IsUserAdmin", True)
        SetMember(context, "ConnectionString", target)
        SetMember(context, "ConnectionCheckResult", CheckSqlInstallationResult.ActionCreateDatabase Or CheckSqlInstallationResult.ActionCreateUser)
        SetMember(context, "SaUserPwd", SaPassword)
        Dim users As DsBenutzer = CType(context.GetType().GetField("User").GetValue(context), DsBenutzer)
        Dim admin = users.AddNewBenutzer("Wizard")
        admin.AnmeldeName = "wizadmin"
        admin.Mail = "wizadmin@example.com"
        admin.PasswortHash = Logging.Helper.SecurityHelper.ComputeHash("secret")
        admin.Admin = True
        admin.Hauptkontakt = True
        ' The firm as the firm page (FirmData) makes it: no licence type confirmed yet.
        Dim firm = users.AddNewFirma()
        admin.FilialenID = users.AddNewFiliale(firm, users.AddNewAdresse(users.AddNewLand("Germany"), "Wizard firm")).ID

        Dim result As DialogResult
        Using wizard As New WizardForm()
            wizard.SharedObject("InstallContext") = context
            wizard.ControlsCollection.Add(New DBInstall_05_Install())
            result = wizard.ShowDialog()
        End Using

        Assert.Equal(DialogResult.OK, result)
        Assert.Null(context.GetType().GetField("LastException").GetValue(context))
        Dim im As New InfoManager(target.ConnectionString, 1)
        Dim stored = im.UserManager.GetAllUsers().Benutzer.Single(Function(u) u.AnmeldeName = "wizadmin")
        Assert.True(stored.Admin)
        ' Every call to the order portal carries the firm's licence type: an unconfirmed one.
        Assert.Equal(Enums.Lizenztyp.Unbekannt, OrderManager.GetAuthorizationInfoForUser(stored).Lizenztyp)
    End Sub

    <Fact>
    Public Sub InstallTypeStepSwitchedBackToANewServerNoLongerAddsToAnExistingOne()
        ' A user who tried to add the database to an existing server and then picks a new server:
        ' the check and the install step must treat it as a new server (whose login they create).
        Dim context = Activator.CreateInstance(GetType(DBInstall_05_Install).Assembly.GetType("PRIDARIX.CyriVik.Controls.InstallContext", True), True)
        Dim getConnection = GetType(DBInstall_02_InstallType).GetMethod("GetConnectionString", BindingFlags.Instance Or BindingFlags.NonPublic)
        Using wizard As New WizardForm(), page As New DBInstall_02_InstallType()
            wizard.SharedObject("InstallContext") = context
            page.LoadControl(wizard)
            GetMember(Of RadioButton)(page, "rbAddToExisting").Checked = True
            getConnection.Invoke(page, Nothing)
            Assert.True(CBool(context.GetType().GetField("AddToExisting").GetValue(context)))

            GetMember(Of RadioButton)(page, "rbCreateNewServer").Checked = True
            getConnection.Invoke(page, Nothing)
            Assert.False(CBool(context.GetType().GetField("AddToExisting").GetValue(context)))
        End Using
    End Sub

    <Fact>
    Public Sub ExistingServerCheckOfTheInstallWizardTakesTheSqlLoginTheUserGives()
        ' DBInstall_02 checks a chosen existing server with the login typed in when Windows
        ' credentials are not used.
        Dim check = GetType(CheckSQLServerWorker).GetMethod("CheckConnection", BindingFlags.Static Or BindingFlags.NonPublic)
        Assert.True(CBool(check.Invoke(Nothing, {Server, "sa", SaPassword})))
        Assert.False(CBool(check.Invoke(Nothing, {Server, "sa", SaPassword & "-wrong"})))
    End Sub

    <Fact>
    Public Sub ConnectionTestOfTheConnectionDialogsTellsAReachableDatabaseFromAWrongLogin()
        ' The check the connection list and the edit dialog run, in its progress dialog.
        Dim master = "Data Source={0};Initial Catalog=master;User ID=sa;Password={1}"
        Assert.Equal(ConnectionStringWorkerResult.Success, ProgressBarDialog.CheckConnectionString(String.Format(master, Server, SaPassword)))
        Assert.Equal(ConnectionStringWorkerResult.Failure, ProgressBarDialog.CheckConnectionString(String.Format(master, Server, SaPassword & "-wrong")))
    End Sub

    <Fact>
    Public Sub ConnectionAddedInTheEditDialogIsKeptInTheAppConfig()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "AppConfig" & Guid.NewGuid().ToString("N") & ".config")
        Dim expert = String.Format("Data Source={0};Initial Catalog=Other;User ID=OtherUser;Password=Other-1", Server)
        Try
            Dim config As New AppConfig(file)
            Using dlg As New frmDatabaseConnectionEdit()
                dlg.Init(config.ConnectionStringSection, Nothing)
                GetMember(Of TextBox)(dlg, "tbConnectionName").Text = "Branch office"
                GetMember(Of RadioButton)(dlg, "rdbExpert").Checked = True
                GetMember(Of TextBox)(dlg, "txtExpert").Text = expert
                Assert.True(GetMember(Of Button)(dlg, "btnOK").Enabled)
                GetType(frmDatabaseConnectionEdit).GetMethod("btnOK_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dlg, {Nothing, EventArgs.Empty})
                Assert.Equal(DialogResult.OK, dlg.DialogResult)
                Assert.Equal("Branch office", dlg.ConnectionString.Name)
            End Using
            config.Save()

            Dim kept = New AppConfig(file).ConnectionStringSection("Branch office")
            Assert.NotNull(kept)
            Assert.Equal("OtherUser", kept.CyriVikConnectionString.UserId)
            Assert.Equal("Other", kept.CyriVikConnectionString.InitialCatalog)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
