''' <summary>
''' The views' own tool strip items, which the main window's controller moves into its tool bar when a view
''' is shown (jobs 18 to 28), as start-up shows the Orders view.
''' </summary>
Public Class ViewToolStripTests
    Implements IClassFixture(Of LoggedInUserFixture)

    Public Sub New(fixture As LoggedInUserFixture)
    End Sub

    <Fact>
    Public Sub TheOrdersViewsButtonsStandVisibleInTheMainToolBar()
        Using main As New frmMain()
            main.Show()
            main.WindowState = FormWindowState.Normal
            main.Size = New Drawing.Size(1600, 1000)
            Application.DoEvents()
            Dim toolBar As ToolStrip = main.Controls.OfType(Of ToolStrip).Single(Function(t) t.Name = "tsMainMenu")
            Dim delete As ToolStripItem = toolBar.Items.Cast(Of ToolStripItem).Single(Function(i) i.Name = "tsbDeleteOrder")
            Assert.True(delete.Visible)
        End Using
    End Sub

End Class
