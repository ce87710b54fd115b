' The position filter reads the fixed tables of a fresh database of the SQL Server stand-in (started
' by .ci/run), made by the program's own installer.
Public Class ConfiguredInformationManager

    ''' <summary>
    ''' Built once for each test class that asks for it. The server and administrator password come
    ''' from the environment, with defaults, and the catalog name takes eight characters of a new
    ''' GUID, so each fixture installs its own fresh database.
    ''' </summary>
    Public Sub New()
        Dim server As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_DATASOURCE"), "127.0.0.1")
        Dim saPassword As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD"), "StandIn-sa-1")
        Dim catalog As String = "DlgTest" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim connectionString = String.Format("Data Source={0};Initial Catalog={1};User ID=DlgTestUser;Password=DlgTest-1", server, catalog)
        ' The installer gets the test user's connection to the new catalog and an administrator
        ' connection on master.
        Dim sa = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", server, saPassword), False)
        Call New PRIDARIX.CyriVik.Install.DataBaseInstaller(CyriVikConnectionString.GetCustomConnection(connectionString, False), sa, True, True).Install()
        ' The manager is configured only after the install, so it works against the catalog just
        ' created.
        PRIDARIX.CyriVik.InformationManager.InfoManager.Configure(connectionString, 1)
    End Sub

End Class

''' <summary>
''' The search-and-replace dialog on the order-line grid, as the order-items view opens it: search
''' finds lines without regard to case and filters the order's positions to them; replace rewrites
''' the chosen column case-sensitively, in all lines or in the selected ones only.
''' </summary>
Public Class SearchReplaceTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    Private Shared Function Open(grid As PositionsGrid, choice As String, search As String, replace As String) As frmSearchReplace
        ' The grid's order is made current before the dialog is built, since the search result is
        ' later read from the context's position view.
        CyriVikContext.Current.CurrentOrder = grid.Order
        Dim dialog As New frmSearchReplace(grid.Grid, False)
        PositionsGrid.Part(Of RadioButton)(dialog, choice).Checked = True
        PositionsGrid.Part(Of TextBox)(dialog, "tbSearchString").Text = search
        PositionsGrid.Part(Of TextBox)(dialog, "tbReplace").Text = replace
        Return dialog
    End Function

    <Fact>
    Public Sub SearchIgnoresCaseAndFiltersThePositionsToTheLinesFound()
        ' "DOOR" matches "Door 1" and "door 3" but not "Window", so the result label reports 2.
        Using grid As New PositionsGrid("Door 1", "Window", "door 3"), dialog = Open(grid, "rbDesignation1", "DOOR", "")
            PositionsGrid.Click(dialog, "btnSearch_Click")

            Assert.Equal(String.Format(Res.SearchReplace_SearchResultSuccess, 2), PositionsGrid.Part(Of Label)(dialog, "lblResult").Text)
            ' The filter shows in the context's current position view, not in the grid's rows.
            Dim shown = CyriVikContext.Current.CurrentPositionView.CurrentView.Cast(Of DataRowView)().Select(Function(r) CStr(r("Bezeichnung1"))).ToArray()
            Assert.Equal({"Door 1", "door 3"}, shown)
        End Using
    End Sub

    <Fact>
    Public Sub ReplaceIsCaseSensitiveAndKeepsToTheSelectedLines()
        Using grid As New PositionsGrid("Door 1 Door", "door 2", "Door 3")
            ' Rows 0 and 1 are selected. Row 0 has "Door" twice and both are replaced; row 1's
            ' "door" differs in case; row 2 is outside the selection.
            grid.Select(0, 1)
            Using dialog = Open(grid, "rbDesignation1", "Door", "Gate")
                PositionsGrid.Part(Of CheckBox)(dialog, "cbSelectionOnly").Checked = True
                Dim finished As Integer = 0
                ' Counting the event shows it is raised once for each replace that is carried out.
                AddHandler dialog.ReplacementFinished, Sub() finished += 1
                PositionsGrid.Click(dialog, "btnReplace_Click")

                Assert.Equal({"Gate 1 Gate", "door 2", "Door 3"}, grid.Designations())
                ' The label reports 1 although two occurrences were replaced, so the count is of
                ' lines changed.
                Assert.Equal(String.Format(Res.SearchReplace_ReplaceResult, 1), PositionsGrid.Part(Of Label)(dialog, "lblResult").Text)
                Assert.Equal(1, finished)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ABracketIsReplacedOnlyByANumber()
        ' The bracket choice rewrites LieferKlammer, which PositionsGrid sets to 2 on even
        ' positions and to 1 on odd ones.
        Using grid As New PositionsGrid("a", "b", "c", "d"), dialog = Open(grid, "rbBracket", "2", "x")
            Dim finished As Integer = 0
            AddHandler dialog.ReplacementFinished, Sub() finished += 1
            PositionsGrid.Click(dialog, "btnReplace_Click")
            ' The non-numeric "x" is not applied: the event is not raised and no bracket changes.
            Assert.Equal(0, finished)

            PositionsGrid.Part(Of TextBox)(dialog, "tbReplace").Text = "5"
            PositionsGrid.Click(dialog, "btnReplace_Click")
            ' With "5", only positions 2 and 4, whose bracket was 2, change.
            Assert.Equal({1, 5, 1, 5}, grid.Order.Positionen.OrderBy(Function(p) p.AuftragsPositionNr).Select(Function(p) p.LieferKlammer).ToArray())
            Assert.Equal(1, finished)
        End Using
    End Sub

End Class
