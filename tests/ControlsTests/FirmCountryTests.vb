Imports System.Reflection
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Controls.UserData
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Install
Imports Xunit

Partial Public Class DatabaseWizardTests

    ''' <summary>
    ''' A firm the database wizard makes in a country of its list (Australia) shows
    ''' that country on Options' Firm tab, which then takes the firm's data without a new pick.
    ''' </summary>
    <Fact>
    Public Sub FirmOfTheWizardShowsItsCountryInTheOptions()
        Dim suffix As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim target = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=WizFirm{1};User ID=WizFirm{1};Password=Wiz-1", Server, suffix), True)
        Dim sa = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", Server, SaPassword), False)
        Call New DataBaseInstaller(target, sa, True, True).Install()

        ' The wizard's user and firm pages (its country list is DBInstall_01's), then its install step's save.
        Dim users As New DsBenutzer()
        DbUserManager.FillLeanderWithDefaultValues(users.Laender)
        Dim admin = users.AddNewBenutzer("Wizard")
        admin.AnmeldeName = "wizfirm"
        admin.PasswortHash = SecurityHelper.ComputeHash("secret")
        admin.Admin = True
        Using form As New Form(), page As New FirmData()
            form.Controls.Add(page)
            form.Show()
            page.Init(users, admin)
            page.Controls.Find("txtCustomerId", True)(0).Text = "4711"
            For Each field In {"txtFirmName1", "txtStreet", "txtZip", "txtCity"}
                page.Controls.Find(field, True)(0).Text = "Firm " & field
            Next
            page.Controls.Find("txtMail", True)(0).Text = "firm@example.com"
            page.Controls.Find("cboCountry", True)(0).Text = "Australia"
            Assert.True(page.PersistChanges())
        End Using
        Dim im As New InfoManager(target.ConnectionString, 0)
        im.UserManager.UpdateUser(users)
        im.UserManager.AddAllRightForUser(admin)

        Dim exists As Boolean
        Dim user As DsBenutzer = im.UserManager.Login("wizfirm", "secret", exists)
        Using form As New Form(), tab As New FirmData()
            form.Controls.Add(tab)
            form.Show()
            tab.Init(user, user.Benutzer(0))
            Assert.Equal(user.Laender.Single(Function(l) l.ID = "AUS").Bezeichnung, tab.Controls.Find("cboCountry", True)(0).Text, ignoreCase:=True)
            Assert.True(tab.PersistChanges())
        End Using
    End Sub

    ' A firm name longer than the address takes (50 characters), typed on the firm page of a user
    ' without a firm, as the wizard shows it: the box stops at that length and the firm is saved.
    <Fact>
    Public Sub AFirmNameTypedLongerThanTheAddressTakesStopsAtItsLengthAndIsSaved()
        Dim users As New DsBenutzer()
        DbUserManager.FillLeanderWithDefaultValues(users.Laender)
        Dim admin = users.AddNewBenutzer("Wizard")
        Using form As New Form(), page As New FirmData()
            form.Controls.Add(page)
            form.Show()
            page.Init(users, admin)
            page.Controls.Find("txtCustomerId", True)(0).Text = "4711"
            Dim firmName = page.Controls.Find("txtFirmName1", True)(0)
            Dim wndProc = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
            For Each typed In New String("F"c, 60)
                wndProc.Invoke(firmName, {Message.Create(firmName.Handle, &H102, New IntPtr(AscW(typed)), IntPtr.Zero)})
            Next
            For Each field In {"txtStreet", "txtZip", "txtCity"}
                page.Controls.Find(field, True)(0).Text = "Firm " & field
            Next
            page.Controls.Find("txtMail", True)(0).Text = "firm@example.com"
            page.Controls.Find("cboCountry", True)(0).Text = "Australia"

            Assert.True(page.PersistChanges())
            Assert.Equal(New String("F"c, 50), admin.FilialenRow.AdressenRowByAdressen_FilialAdresse.Firmenname1)
        End Using
    End Sub

End Class
