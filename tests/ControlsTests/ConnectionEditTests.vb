Imports System.Reflection
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration.AppConfig
Imports PRIDARIX.CyriVik.Controls
Imports Xunit

Partial Public Class DatabaseWizardTests

    ''' <summary>
    ''' Options > Database > Edit: an expert connection with a SQL login to a server given
    ''' with its port opens as the expert string it is, and renamed it keeps its login.
    ''' </summary>
    <Fact>
    Public Sub EditedExpertConnectionKeepsItsLogin()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "AppConfig" & Guid.NewGuid().ToString("N") & ".config")
        Try
            Dim config As New AppConfig(file)
            Dim entry = config.ConnectionStringSection.Add("Second DB", CyriVikConnectionString.GetCustomConnection("Data Source=127.0.0.1,1433;Initial Catalog=CyriVik2;User ID=sa;Password=Second-1", False))
            Using dlg As New frmDatabaseConnectionEdit()
                dlg.Init(config.ConnectionStringSection, entry)
                Assert.True(GetMember(Of RadioButton)(dlg, "rdbExpert").Checked)
                GetMember(Of TextBox)(dlg, "tbConnectionName").Text = "Second database"
                GetType(frmDatabaseConnectionEdit).GetMethod("btnOK_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dlg, {Nothing, EventArgs.Empty})
                Assert.Equal(DialogResult.OK, dlg.DialogResult)
            End Using
            Dim kept = config.ConnectionStringSection("Second database").CyriVikConnectionString
            Assert.Equal("127.0.0.1,1433", kept.DataSource)
            Assert.Equal("sa", kept.UserId)
            Assert.Equal("Second-1", kept.Password)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
