Imports System.Data.SqlClient

''' <summary>
''' The program's start-up: the connection check that decides between the options dialog
''' (no database reached) and the login.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub ConnectionCheckFailsWhileTheProgramsDatabaseIsNotInstalled()
        Using server As New SqlStandIn()
            ' The server answers: sa reaches master.
            Assert.Null(InfoManager.CheckConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", server.DataSource, server.SaPassword), 5))

            ' The program's default connection (its SQL login, defaults filled in) to a database not installed yet.
            Dim connection As CyriVikConnectionString = CyriVikConnectionString.DefaultConnection
            connection.DataSource = server.DataSource
            connection.InitialCatalog = "CyriVik2_" & Guid.NewGuid().ToString("N")
            Assert.Equal(CyriVikPath.DEFAULT_DATABASE_USER, connection.UserId)
            Assert.IsType(Of SqlException)(InfoManager.CheckConnection(connection.ConnectionString, 5))
        End Using
    End Sub

    <Fact>
    Public Sub OptionsAfterAFailedConnectionCheckShowOnlyTheDatabaseTab()
        Using options As New PRIDARIX.CyriVik.Forms.FrmOptions()
            options.ShowOnlyOneTab(PRIDARIX.CyriVik.Forms.FrmOptions.OptionTabs.Database)
            Dim tabs As System.Windows.Forms.TabControl = CType(options.Controls.Find("tbcContainer", True)(0), System.Windows.Forms.TabControl)
            Assert.Equal({"tbpDatabase"}, tabs.TabPages.Cast(Of System.Windows.Forms.TabPage).Select(Function(t) t.Name).ToArray())
            Assert.Equal("tbpDatabase", tabs.SelectedTab.Name)
        End Using
    End Sub

End Class
