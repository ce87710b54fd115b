Imports System.Reflection
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.Controls.FunctionsMatrix
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The functions and closures views on an order of a mechanical installation, the kind the
' program gives an installation without electronics: what they offer by the kinds of system they test for.
Public Class SystemTypeTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
        Dim users As New PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer()
        users.AddNewBenutzer("Tester")
        CyriVikContext.Current.CurrentUserDs = users
    End Sub

    ' The current, writable order: an extension of installation 4711 with master key A1, which opens the
    ' cylinder at SPos 2, and a cylinder at SPos 3, each closure on a position.
    Private Shared Function MechanicalOrder() As DsAuftrag
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Erweiterung, "n")
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        For Each closure In {order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, "A", Nothing, "HS", "N"),
                             order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 2, Nothing, Nothing, "Z", "N"),
                             order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 3, Nothing, Nothing, "Z", "N")}
            Dim pos = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
            pos.AnlagenKopfId = anlage.ID
            pos.SchliessungenID = closure.ID
        Next
        order.Funktionen.CreateMechFunction(order.Schliessungen.GetSchliessungBySPos("A1"), order.Schliessungen.GetSchliessungBySPos("2"), Nothing)
        CyriVikContext.Current.CurrentOrder = order
        CyriVikContext.Current.IsCurrentOrderWriteable = True
        Return order
    End Function

    ' As in the main window: the view goes behind the one shown, is activated there and comes to the front.
    Friend Shared Function Shown(Of T As MainViewBase)(form As Form, view As T) As T
        view.Dock = DockStyle.Fill
        view.ToolStripLabel = New ToolStripStatusLabel()
        view.LoadControl()
        form.Controls.Add(New Panel() With {.Dock = DockStyle.Fill})
        form.Controls.Add(view)
        form.Show()
        view.ActivateControl()
        view.BringToFront()
        Application.DoEvents()
        Return view
    End Function

    Private Shared Function Part(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(owner), T)
    End Function

    ' The positions the positions view's filter leaves, by SPos of their closure.
    Private Shared Function FilteredSPos() As String()
        Return CyriVikContext.Current.CurrentPositionView.CurrentView.Cast(Of DataRowView).Select(Function(r) CType(r.Row, DsAuftrag.PositionenRow).SchliessungenRow.FullSPos).ToArray()
    End Function

    <Fact>
    Public Sub TheFunctionsViewTakesAMacroForAWritableOrder()
        MechanicalOrder()
        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view = Shown(form, New MainViewFunctions())
            Assert.True(Part(Of ToolStripItem)(view, "txtMacro").Enabled)
            Assert.True(Part(Of ToolStripItem)(view, "btnMacro").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SetFilterOnAMasterKeyColumnOfTheFunctionsHeaderFiltersTheItemsByTheSPosItOpens()
        MechanicalOrder()
        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view = Shown(form, New MainViewFunctions())
            ' The header's context menu on the master key's column: Set filter.
            Dim header = view.Controls.Find("MatrixHeaderFrame", True).OfType(Of MatrixHeaderFrameControl).Single()
            Dim matrix = view.Controls.Find("matrix", True).OfType(Of MatrixControl).Single()
            Dim column = matrix.MatrixPainter.VisibleColumns.OfType(Of PRIDARIX.CyriVik.InformationManager.FunctionsMatrix.MechanicalColumn).Single(Function(c) c.SchliessungenRow.FullSPos = "A1")
            GetType(MatrixHeaderFrameControl).GetField("_columnForContextMenu", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(header, column)
            GetType(MatrixHeaderFrameControl).GetMethod("tmiSetFilter_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(header, New Object() {Nothing, EventArgs.Empty})

            Assert.Equal({"2"}, FilteredSPos())
        End Using
    End Sub

    <Fact>
    Public Sub SetFilterOnAGroupKeyOfTheClosuresViewFiltersTheItemsByTheSPosItOpens()
        MechanicalOrder()
        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view = Shown(form, New MainView_Closures())
            ' The group keys' list: the master key selected, Set filter of its context menu.
            Dim grid = view.Controls.Find("dgClosures", True).OfType(Of DataGridView).Single()
            grid.ClearSelection()
            grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(CType(r.DataBoundItem, DataRowView).Row, DsAuftrag.SchliessungenRow).FullSPos = "A1").Selected = True
            GetType(MainView_Closures).GetMethod("cmsGrid_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(view, New Object() {Part(Of ToolStripItem)(view, "tmiSetFilter"), EventArgs.Empty})

            Assert.Equal({"2"}, FilteredSPos())
        End Using
    End Sub

    ' A colour and features typed into the master key's row + Return: the view writes both in its
    ' CellParsing handler, which Mono's grid never raised, so the cells went empty again and nothing was stored.
    <Fact>
    Public Sub AColourAndFeaturesTypedIntoTheClosuresViewAreTheClosuresOwn()
        Dim order = MechanicalOrder()
        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view = Shown(form, New MainView_Closures())
            Dim grid = view.Controls.Find("dgClosures", True).OfType(Of DataGridView).Single()
            Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CType(CType(r.DataBoundItem, DataRowView).Row, DsAuftrag.SchliessungenRow).FullSPos = "A1")
            For Each typed In {({"colRD", "blau"}), ({"colMerkmale", "A=1"})}
                grid.CurrentCell = row.Cells(Part(Of DataGridViewColumn)(view, typed(0)).Index)
                grid.BeginEdit(True)
                grid.EditingControl.Text = typed(1)
                Assert.True(grid.EndEdit())
            Next

            Dim masterKey = order.Schliessungen.GetSchliessungBySPos("A1")
            Assert.Equal({"BLAU", "A=1"}, {masterKey.Reidenfarbe, masterKey.GetMerkmaleWithoutReidenfarbe()})
        End Using
    End Sub

    ' Delete of the non-group-key closures of a reorder, as a user who may see PRIDARIX internals has it
    ': after the deletion the view closed the group keys' gaps, which CloseGSGaps refuses with a
    ' CyriVikException for every kind that may get no new closures, and the program ended.
    <Fact>
    Public Sub DeleteInTheClosuresViewOfAReorderTakesTheUnusedClosureAndKeepsTheUsedOnes()
        Dim order = MechanicalOrder()
        order.Kopf.AuftragsArt = AuftragsArt.Nachbestellung
        Dim unused = order.Schliessungen.AddNewSchliessungenRow(order.AnlagenKopf.Single().ID, 4, Nothing, Nothing, "X", "N")
        Dim principal = Threading.Thread.CurrentPrincipal
        Threading.Thread.CurrentPrincipal = New Security.Principal.GenericPrincipal(New Security.Principal.GenericIdentity("Tester"), {PRIDARIX.CyriVik.Common.UserRights.AUFRUF_PRIDARIX_INTERN})
        Try
            Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view = Shown(form, New MainView_Closures())
                Part(Of ToolStripItem)(view, "tsbFilterNonGSClosures").PerformClick()
                Dim grid = view.Controls.Find("dgClosures", True).OfType(Of DataGridView).Single()
                grid.SelectAll()

                Part(Of ToolStripItem)(view, "tsbDelete").PerformClick()

                Assert.Equal(DataRowState.Detached, unused.RowState)
                Assert.Equal({"2", "3"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(CType(r.DataBoundItem, DataRowView).Row, DsAuftrag.SchliessungenRow).FullSPos))
            End Using
        Finally
            Threading.Thread.CurrentPrincipal = principal
        End Try
    End Sub

End Class
