''' <summary>
''' The PRIDARIX menu of a user with the internal right: Import AE file (job 41) and the hand-off to
''' Vertriebsmatrix.exe (job 39), driven through frmMain's own menu.
''' </summary>
Public Class PridarixMenuTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Private ReadOnly _fixture As LoggedInUserFixture

    Public Sub New(fixture As LoggedInUserFixture)
        _fixture = fixture
    End Sub

    <Fact>
    Public Sub ImportAEFileTakesTheOrderNumberFromALowerCaseAeFile()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")))
        Dim file = Path.Combine(folder.FullName, "4711.ae")
        IO.File.WriteAllLines(file, {"Z;1;1;;DZ;;30;30;MS;1;Front door", "Z;2;2;;DZ;;30;35;MS;2;Cellar"})
        Dim errors As New List(Of String)
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            ' The file is chosen in the open dialog (the name typed, Open); an error is noted and closed.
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
            MainWindowTests.MenuItem(main.MainMenuStrip.Items, "tmiImportAEfile").PerformClick()
            answer.Stop()

            Assert.Empty(errors)
            Assert.Equal(4711, CyriVikContext.Current.CurrentOrder.Kopf.PRIDARIXAuftragsNr)
            Assert.Equal(2, CyriVikContext.Current.CurrentOrder.Positionen.Count)
            CyriVikContext.Current.CurrentOrder = Nothing
        End Using
        folder.Delete(True)
    End Sub

End Class
