''' <summary>
''' The PRIDARIX menu of a user with the internal right: Import AE file and the hand-off to
''' Vertriebsmatrix.exe, driven through frmMain's own menu.
''' </summary>
Public Class PridarixMenuTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Private ReadOnly _fixture As LoggedInUserFixture

    Public Sub New(fixture As LoggedInUserFixture)
        _fixture = fixture
    End Sub

    ''' <summary>
    ''' Clicks the main window's menu item; in the open dialog the file's name is typed and Open
    ''' clicked, an error is noted and closed. Returns the errors.
    ''' </summary>
    Friend Shared Function ClickNotingErrors(main As frmMain, item As String, Optional file As String = Nothing) As List(Of String)
        Dim errors As New List(Of String)
        Using answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        If f.GetType().Name = "DialogForm" AndAlso f.Visible Then
                            f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                            f.AcceptButton.PerformClick()
                        ElseIf f.GetType().Name = "frmErrorDialog" Then
                            errors.Add(f.Controls.Find("txtMessage", True)(0).Text)
                            f.DialogResult = DialogResult.OK
                        End If
                    Next
                End Sub
            answer.Start()
            MainWindowTests.MenuItem(main.MainMenuStrip.Items, item).PerformClick()
        End Using
        Return errors
    End Function

    <Fact>
    Public Sub ImportAEFileTakesTheOrderNumberFromALowerCaseAeFile()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")))
        Dim file = Path.Combine(folder.FullName, "4711.ae")
        IO.File.WriteAllLines(file, {"Z;1;1;;DZ;;30;30;MS;1;Front door", "Z;2;2;;DZ;;30;35;MS;2;Cellar"})
        ' The dialog opens in the last import folder. Were that one gone, Mono's dialog would show its
        ' own last folder, and if that is gone too, Open stops on a message box of its own.
        CyriVikConfig.Current.UserConfiguration.LastAEimportPath = folder.FullName
        Using main As New frmMain()
            main.Show()
            Application.DoEvents()
            ' The file is chosen in the open dialog (its name typed, Open).
            Assert.Empty(ClickNotingErrors(main, "tmiImportAEfile", file))
            Assert.Equal(4711, CyriVikContext.Current.CurrentOrder.Kopf.PRIDARIXAuftragsNr)
            Assert.Equal(2, CyriVikContext.Current.CurrentOrder.Positionen.Count)
            CyriVikContext.Current.CurrentOrder = Nothing
        End Using
        folder.Delete(True)
    End Sub

    <Fact>
    Public Sub ProcessOrderHandsTheOpenOrderToVertriebsmatrixBesideTheProgram()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim id As Guid = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Neuanlage, "0").AuftragsKopf(0).ID
        Dim errors As List(Of String)
        Using main As New frmMain()
            main.Show()
            Application.DoEvents()
            MainWindowTests.Find(Of MainView_Orders)(main).LoadOrder(id)
            errors = ClickNotingErrors(main, "tmiProcessOrder")
        End Using

        ' The order was saved and closed first. The program's folder (Application.StartupPath) is the
        ' test host's here, which holds no Vertriebsmatrix.exe: the start fails and its error names
        ' the file and command line, which then start the one the build puts beside the program.
        Assert.Null(CyriVikContext.Current.CurrentOrder)
        Dim start = Text.RegularExpressions.Regex.Match(errors.Single(), "ApplicationName='(.*)', CommandLine='(.*)', CurrentDirectory")
        Assert.Equal(Path.Combine(Application.StartupPath, "Vertriebsmatrix.exe"), start.Groups(1).Value)
        Assert.Equal(String.Format("""NoUI"" ""processmatrixorder {0}""", id), start.Groups(2).Value)
        Using standIn = Process.Start(New ProcessStartInfo(Path.Combine(Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Vertriebsmatrix.exe"), start.Groups(2).Value) With {.UseShellExecute = False})
            Assert.True(standIn.WaitForExit(30000))
            Assert.Equal(0, standIn.ExitCode)
        End Using
    End Sub

End Class
