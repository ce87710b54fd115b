''' <summary>
''' CyriVikConfig as start-up uses it: the old per-user configuration file is moved to the new
''' place and read from there, and Options edits a clone that leaves the live configuration alone
''' until it is saved. The user folder is pointed at a temporary folder (XDG_CONFIG_HOME, which
''' Mono reads for ApplicationData).
''' </summary>
Public Class CyriVikConfigTests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID-named folder for each instance; xUnit builds a new instance of the class for each
    ''' test, so no two tests share a user folder.
    ''' </summary>
    Private ReadOnly _home As String = Path.Combine(Path.GetTempPath(), "CyriVikConfigTests_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The application configuration file's existence and bytes are taken in the constructor,
    ''' because the tests save or delete that file and Dispose must put it back exactly as it was.
    ''' </summary>
    Private ReadOnly _appConfigExisted As Boolean
    Private ReadOnly _appConfigBytes As Byte()

    Public Sub New()
        Directory.CreateDirectory(_home)
        ' Set before Current.Discard and before any test reads a user path, so those paths resolve
        ' under the temporary folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _home)
        _appConfigExisted = File.Exists(CyriVikPath.AppConfigFile)
        If _appConfigExisted Then _appConfigBytes = File.ReadAllBytes(CyriVikPath.AppConfigFile)
        ' Drops any configuration cached by an earlier test, so Current is read again from the
        ' empty temporary folder.
        CyriVikConfig.Current.Discard()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CyriVikConfig.Current.Discard()
        ' A file the tests created where none existed is removed; an existing one is rewritten
        ' from the snapshot.
        If Not _appConfigExisted AndAlso File.Exists(CyriVikPath.AppConfigFile) Then File.Delete(CyriVikPath.AppConfigFile)
        If _appConfigExisted Then File.WriteAllBytes(CyriVikPath.AppConfigFile, _appConfigBytes)
        Directory.Delete(_home, True)
    End Sub

    <Fact>
    Public Sub MoveConfigsMovesTheOldUserFileToTheNewPlaceAndLoadsIt()
        Directory.CreateDirectory(Path.GetDirectoryName(CyriVikPath.UserConfigurationFile))
        Dim oldFile As New XDocument(New XElement("UserConfiguration",
                                                  New XElement("AutoErrorReports", New XAttribute("value", "False")),
                                                  New XElement("NoSuchSetting", New XAttribute("value", "x"))))
        oldFile.Save(CyriVikPath.UserConfigurationFile)
        ' The new file does not exist yet, so a fresh UserConfig gives the default True; the False
        ' checked after the move can therefore only come from the old file.
        Assert.True(New UserConfig(CyriVikPath.UserConfigurationFile2).AutoErrorReports)

        CyriVikConfig.MoveConfigs()

        Assert.False(File.Exists(CyriVikPath.UserConfigurationFile))
        ' The old file is not just deleted: it is kept as UserConfiguration.config under
        ' MatrixUserPath's _archive folder.
        Assert.True(File.Exists(Path.Combine(CyriVikPath.MatrixUserPath, "_archive", "UserConfiguration.config")))
        Assert.True(File.Exists(CyriVikPath.UserConfigurationFile2))
        Assert.False(CyriVikConfig.Current.UserConfiguration.AutoErrorReports)

        ' A new start reads the moved setting from the new file.
        CyriVikConfig.Current.Discard()
        Assert.False(CyriVikConfig.Current.UserConfiguration.AutoErrorReports)
        ' The unknown setting of the old file is not carried into the new one.
        Assert.DoesNotContain("NoSuchSetting", File.ReadAllText(CyriVikPath.UserConfigurationFile2))
    End Sub

    <Fact>
    Public Sub MoveConfigsTakesTheLastUsedConnectionOfTheUserWhoStartsNotOfAnotherUser()
        ' The old machine-wide runtime file holds every user's connections, another user's first.
        Directory.CreateDirectory(Path.GetDirectoryName(CyriVikPath.UserConfigurationFile))
        ' The old user file names the user who starts, while the runtime file below lists another
        ' user first, so taking the first user's connections would give the wrong name.
        Call New XDocument(New XElement("UserConfiguration", New XElement("UserLoginName", New XAttribute("value", "anna")))).Save(CyriVikPath.UserConfigurationFile)
        ' Starts without a machine-wide file; the constructor's snapshot restores it in Dispose.
        If File.Exists(CyriVikPath.AppConfigFile) Then File.Delete(CyriVikPath.AppConfigFile)
        Dim connection = Function(name As String, catalog As String) New XElement("ConnectionString", New XAttribute("ID", name), New XAttribute("State", "Active"),
                                                                               New XAttribute("ConnectionString", "Data Source=srv;Initial Catalog=" & catalog & ";User ID=u;Password=p"))
        Directory.CreateDirectory(Path.GetDirectoryName(CyriVikPath.RuntimeConfigurationFile))
        Call New XDocument(New XElement("RuntimeConfiguration", New XElement("ConnectionStrings"),
                                        New XElement("User", New XAttribute("ID", "bob"), New XElement("ConnectionStrings", connection("Bob's", "B"))),
                                        New XElement("User", New XAttribute("ID", "anna"), New XElement("ConnectionStrings", connection("Anna's", "A"))))).Save(CyriVikPath.RuntimeConfigurationFile)
        Try
            CyriVikConfig.MoveConfigs()

            Assert.Equal("Anna's", CyriVikConfig.Current.UserConfiguration.LastUsedConnection)
        Finally
            ' Deleted in Finally, so later tests never see this runtime file, even when the
            ' assertion fails.
            File.Delete(CyriVikPath.RuntimeConfigurationFile)
        End Try
    End Sub

    <Fact>
    Public Sub AClonedConfigurationChangesNothingInTheLiveOneUntilSaved()
        Dim live As CyriVikConfig = CyriVikConfig.Current
        ' A fresh user folder holds no user file, so the default False is expected.
        Assert.False(live.UserConfiguration.CompressOnSend)
        ' The machine-wide part may hold a program's settings already.
        Dim sent As Boolean = live.ApplicationConfiguration.AuthenticationOrderSend

        Dim edited As CyriVikConfig = live.Clone()
        edited.UserConfiguration.CompressOnSend = True
        edited.ApplicationConfiguration.AuthenticationOrderSend = Not sent

        Assert.False(live.UserConfiguration.CompressOnSend)
        Assert.Equal(sent, live.ApplicationConfiguration.AuthenticationOrderSend)
        ' Editing the clone writes nothing to disk.
        Assert.False(File.Exists(CyriVikPath.UserConfigurationFile2))

        edited.Save()

        ' Saving the clone does not refresh the live object; it keeps its in-memory values until
        ' Discard makes Current read the saved files.
        Assert.False(live.UserConfiguration.CompressOnSend)
        live.Discard()
        Assert.True(live.UserConfiguration.CompressOnSend)
        Assert.Equal(Not sent, live.ApplicationConfiguration.AuthenticationOrderSend)
    End Sub
End Class
