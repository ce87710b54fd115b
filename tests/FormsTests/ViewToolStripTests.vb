''' <summary>
''' The views' own tool strip items, which the main window's controller moves into its tool bar when a view
''' is shown, as start-up shows the Orders view.
''' </summary>
Public Class ViewToolStripTests
    Implements IClassFixture(Of LoggedInUserFixture)

    ''' <summary>
    ''' Kept for its OrderId, the saved order that the order head test loads.
    ''' </summary>
    Private ReadOnly _fixture As LoggedInUserFixture

    Public Sub New(fixture As LoggedInUserFixture)
        _fixture = fixture
    End Sub

    <Fact>
    Public Sub TheOrdersViewsButtonsStandVisibleInTheMainToolBar()
        Using main As New frmMain()
            main.Show()
            ' The size is set in Normal state, so the fixed 1600 by 1000 window gives the same
            ' layout whatever the screen.
            main.WindowState = FormWindowState.Normal
            main.Size = New Drawing.Size(1600, 1000)
            ' DoEvents runs the pending show and layout messages before the tool bar's items are
            ' looked up.
            Application.DoEvents()
            ' Single throws if the window has no direct ToolStrip named tsMainMenu, or more than
            ' one.
            Dim toolBar As ToolStrip = main.Controls.OfType(Of ToolStrip).Single(Function(t) t.Name = "tsMainMenu")
            Dim delete As ToolStripItem = toolBar.Items.Cast(Of ToolStripItem).Single(Function(i) i.Name = "tsbDeleteOrder")
            Assert.True(delete.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TheOrderHeadOpenedFromTheMainWindowScrollsToItsLowerPart()
        Using main As New frmMain()
            main.Show()
            main.WindowState = FormWindowState.Normal
            main.Size = New Drawing.Size(1600, 1000)
            Application.DoEvents()
            ' Find with True also searches nested containers, not just the window's direct
            ' children.
            Dim functions As ToolStrip = main.Controls.Find("tsMainFunctions", True).OfType(Of ToolStrip).Single()
            Dim orders = main.Controls.Find("pnlContent", True)(0).Controls.OfType(Of MainView_Orders).Single()
            orders.LoadOrder(_fixture.OrderId)
            functions.Items("tsbOrderHead").PerformClick()
            Application.DoEvents()
            Dim head = main.Controls.Find("pnlContent", True)(0).Controls.OfType(Of MainView_OrderHead).Single()
            Assert.True(head.Visible)
            ' At a height of 1000 a visible vertical scroll bar shows the head's content is taller
            ' than its panel, so it can scroll to its lower part.
            Assert.True(head.VerticalScroll.Visible)
            ' The loaded order is closed before the Using block disposes the window.
            head.CloseCurrentOrder(False, False)
        End Using
    End Sub

    <Fact>
    Public Sub AKeyNumberTheServerDoesNotKnowIsReportedAsNotFound()
        Dim messages As New List(Of String)
        MainWindowTests.WithOrderPortal(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")),
            Sub()
                ' The timer ticks every 100 ms on the window's thread, so it can note and answer
                ' the dialogs the lookup opens while the lookup call below is still running.
                Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
                    main.Show()
                    Application.DoEvents()
                    Dim orders = main.Controls.Find("pnlContent", True)(0).Controls.OfType(Of MainView_Orders).Single()
                    MainWindowTests.NoteAndAnswerInformationDialogs(answer, messages)
                    answer.Start()
                    ' What Enter in the key-number box looks up.
                    GetType(MainView_Orders).GetMethod("GetAnlageZurSchlNr", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(orders, New Object() {"4711"})
                    ' The lookup returns only after its dialogs were answered. The timer is
                    ' stopped before the window is disposed.
                    answer.Stop()
                End Using
            End Sub)
        ' At least one message must appear, and it must not be the no-connection text: the server
        ' was reached and the number was reported as unknown.
        Assert.NotEmpty(messages)
        Assert.DoesNotContain(PRIDARIX.CyriVik.Localisation.Properties.Resources.SchlNrSuche_NoConnection, messages)
    End Sub

End Class
