''' <summary>File > Import of the main window: the Excel import templates' editor.</summary>
Partial Public Class MainWindowTests

    <Fact>
    Public Sub OrderImportExcelTemplatesOpensTheTemplateEditorWhoseSavedTemplateTheImportLists()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim template = "Test" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim editorOwner As Form = Nothing
        Dim filled = False
        Dim listed As New List(Of String)
        Try
            Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
                main.Show()
                Application.DoEvents()
                ' In the editor the user fills a layout and saves it as a new template, answering its name;
                ' then closes it. In the Excel import the template list is read and the import cancelled.
                AddHandler answer.Tick,
                    Sub()
                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                            If TypeOf f Is frmExcelVorlagen AndAlso Not filled Then
                                filled = True
                                editorOwner = f.Owner
                                For Each field In {("txtErsteZeile", "10"), ("txtSPos", "E"), ("txtBez1", "B"), ("txtErsteSpalte", "P"), ("txtSSPos", "8"), ("txtAnlNr", "B2")}
                                    f.Controls.Find(field.Item1, True)(0).Text = field.Item2
                                Next
                                ' The key rows' closure-number row, in the box beside the key group's label "SchlNr".
                                Dim keys = f.Controls.Find("gbxSchluessel", True)(0)
                                Dim label = keys.Controls.OfType(Of Label).Single(Function(l) l.Text = "SchlNr")
                                keys.Controls.OfType(Of TextBox).Single(Function(t) Math.Abs(t.Top - label.Top) < 5).Text = "7"
                                f.BeginInvoke(Sub() DirectCast(f.Controls.Find("btnSpeichernUnter", True)(0), Button).PerformClick())
                            ElseIf f.Text = "Vorlagennamen" Then
                                Find(Of TextBox)(f).Text = template
                                f.AcceptButton.PerformClick()
                            ElseIf TypeOf f Is frmExcelVorlagen AndAlso File.Exists(IoHelper.FullExcelVorlagenFileName(template).FullName) Then
                                f.Close()
                            ElseIf f.Controls.Find("cbxVorlagen", True).Length > 0 AndAlso f.Visible Then
                                listed.AddRange(DirectCast(DirectCast(f.Controls.Find("cbxVorlagen", True)(0), ComboBox).DataSource, IEnumerable(Of String)))
                                f.DialogResult = DialogResult.Cancel
                            End If
                        Next
                    End Sub
                answer.Start()
                Dim entry = MenuItem(main.MainMenuStrip.Items, "tmiOrderImportExcelTemplates")
                Assert.NotNull(entry)
                entry.PerformClick()
                MenuItem(main.MainMenuStrip.Items, "tmiOrderImportExcel").PerformClick()
                answer.Stop()

                Assert.Same(main, editorOwner)
            End Using
            Assert.Contains(template, listed)
            ' The import reads the key rows' closure-number row of the saved template under its own name.
            Assert.Equal("7", New Klassen.ExcelvorlagenInfo(template).VorlagenWert(Klassen.ExcelvorlagenInfo.ZeileSchlNr))
        Finally
            File.Delete(IoHelper.FullExcelVorlagenFileName(template).FullName)
        End Try
    End Sub

End Class
