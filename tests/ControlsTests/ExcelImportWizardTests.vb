Imports System.IO
Imports System.Reflection
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The Excel import wizard's import step with a customer template: the file read through the
' template opens the plan editor, whose check and "Matrix-Auftrag anlegen" make the order.
Public Class ExcelImportWizardTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
        Dim users As New PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer()
        users.AddNewBenutzer("Tester").AnmeldeName = "tester"
        CyriVikContext.Current.CurrentUserDs = users
    End Sub

    <Fact>
    Public Sub AnExtensionImportedWithACustomerTemplateIsAnOrderOnThePlansClosures()
        ' The installation's plan: two doors and the master key A1 that opens both, numbered by the vendor.
        Dim plan As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        plan.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Schliessplan, "n")
        Dim installation = plan.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        plan.Schliessungen.AddNewSchliessungenRow(installation.ID, 1, Nothing, "00ZA01", "E", "N")
        plan.Schliessungen.AddNewSchliessungenRow(installation.ID, 2, Nothing, "00ZA02", "E", "N")
        plan.Schliessungen.AddNewSchliessungenRow(installation.ID, 1, "A", "00ZA03", "HS", "N")

        ' The extension's sheet in the program's export layout; its doors name the plan's closures.
        Dim file = Path.Combine(Path.GetTempPath(), "import-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim excel As Object = CreateObject("Excel.Application")
        Dim workbook As Object = excel.Workbooks.Add(CyriVikPath.CyriVikExcelExportTemplate)
        For Each cell In {("G2", "4711"), ("AA10", "1"), ("AA14", "00ZA03"), ("AA16", "Master"), ("AA17", "A1"),
                          ("C18", "1"), ("D18", "Front door"), ("G18", "00ZA01"), ("H18", "1"), ("I18", "2"), ("J18", "DZ"), ("AA18", "X"),
                          ("C19", "2"), ("D19", "Cellar"), ("G19", "00ZA02"), ("H19", "1"), ("I19", "1"), ("J19", "DZ"), ("AA19", "X")}
            workbook.Worksheets.Item(1).Range(cell.Item1).Value = cell.Item2
        Next
        workbook.SaveAs(Filename:=file)
        excel.Quit()
        ' The customer template: the export layout, read from the first sheet.
        Dim template = "Test" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim templateFile = Path.Combine(CyriVikPath.CyriVikTemplatesPath, "KDVorlage_" & template & ".xml")
        IO.File.WriteAllText(templateFile, IO.File.ReadAllText(Path.Combine(CyriVikPath.CyriVikTemplatesPath, "PRIDARIX_Vorlage_TemplateV3.xml")).Replace("</Einstellungen>", "<Tabellenblatt>1</Tabellenblatt></Einstellungen>"))

        ' What the first page leaves for Extension, the installation number and the template.
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        Dim contextType = GetType(ctlExcelImportWizard_01_CollectData).GetNestedType("ExcelImportContext", BindingFlags.NonPublic)
        Dim context = Activator.CreateInstance(contextType)
        For Each field In New(String, Object)() {("FileName", file), ("OrderType", AuftragsArt.Erweiterung), ("Order", order), ("KundenNr", "12345"), ("AnlagenNr", "4711"),
                                                 ("VorlagenName", template), ("DictSchlNr", plan.Schliessungen.ToDictionary(Function(s) s.SchliessungsNr)), ("UnderlyingSpl", plan)}
            contextType.GetField(field.Item1).SetValue(context, field.Item2)
        Next

        ' In the plan editor the user checks and creates the order; any other box is answered No.
        Dim created = False
        Try
            Using answer As New Timer() With {.Interval = 200}, wizard As New WizardForm() With {.QuietShutdown = True}
                AddHandler answer.Tick,
                    Sub()
                        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(d) d.Modal).ToList()
                            If TypeOf f Is frmExcelPlan AndAlso Not created Then
                                created = True
                                Dim tools = CType(f.Controls.Find("tsFunktionen", True).Single(), ToolStrip)
                                f.BeginInvoke(Sub()
                                                  tools.Items("tsbPruefen").PerformClick()
                                                  tools.Items("tsbToMatrix").PerformClick()
                                              End Sub)
                            Else
                                f.DialogResult = DialogResult.No
                            End If
                        Next
                    End Sub
                answer.Start()
                wizard.SharedObject("ExcelExportContext") = context
                wizard.ControlsCollection.Add(New ctlExcelImportWizard_02_ImportProcess())
                wizard.ControlsCollection.Add(New ctlExcelImportWizard_03_Finish())
                ' Showing the wizard runs the import step.
                wizard.Show()
                Assert.Null(contextType.GetField("LastException").GetValue(context))
            End Using
        Finally
            IO.File.Delete(file)
            IO.File.Delete(templateFile)
        End Try

        ' An extension of the plan's installation: each door and the master key's line (the file's count) on its closure of the plan, the master key opening both.
        Assert.True(created)
        Assert.Equal(AuftragsArt.Erweiterung, order.Kopf.AuftragsArt)
        Assert.Equal({"Master 00ZA03", "Front door 00ZA01", "Cellar 00ZA02"}, order.Positionen.OrderBy(Function(p) p.AuftragsPositionNr).Select(Function(p) p.Bezeichnung1 & " " & p.SchliessungenRow.SchliessungsNr).ToArray())
        Dim master = order.Schliessungen.Single(Function(s) s.SchliessungsNr = "00ZA03")
        Assert.Equal({"A1", "HS"}, {master.FullSPos, master.SchliessungsArtID})
        ' The plan's master key takes the file's count as its key count.
        Assert.Equal(1, master.SLA)
        Assert.Equal({"00ZA01", "00ZA02"}, order.Funktionen.Where(Function(f) f.XSchlID = master.ID AndAlso f.SchliessungsArtID = "X").Select(Function(f) order.Schliessungen.FindByID(f.YSchlID).SchliessungsNr).OrderBy(Function(n) n).ToArray())
    End Sub

End Class
