Imports System.IO
Imports System.Reflection
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Controls
Imports Xunit

' The Excel export wizard's last page: with "Open file" ticked, Finish opens the written file with
' the program the system has for it.
Public Class ExcelExportWizardTests

    <Fact>
    Public Sub FinishWithOpenFileTickedEndsTheWizardWhenNoProgramOpensTheFile()
        Dim file = Path.Combine(Path.GetTempPath(), "export-" & Guid.NewGuid().ToString("N") & ".xlsx")
        IO.File.WriteAllText(file, "")
        Try
            ' The context the first page leaves: the file the export wrote, no error.
            Dim contextType = GetType(ctlExcelExportWizard_01_CollectData).GetNestedType("ExcelExportContext", BindingFlags.NonPublic)
            Dim context = Activator.CreateInstance(contextType)
            contextType.GetField("FileName").SetValue(context, file)

            Using wizard As New WizardForm(), finish As New ctlExcelExportWizard_03_Finish()
                wizard.SharedObject("ExcelExportContext") = context
                wizard.ControlsCollection.Add(finish)
                wizard.Show()
                DirectCast(finish.Controls.Find("chkOpenFile", True).Single(), CheckBox).Checked = True

                ' No program opens .xlsx files here (no desktop): the wizard still ends.
                DirectCast(wizard.Controls.Find("btnNext", True).Single(), Button).PerformClick()

                Assert.Equal(DialogResult.OK, wizard.DialogResult)
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
