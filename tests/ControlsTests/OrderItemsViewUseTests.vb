Imports System.Reflection
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Xunit

' The order items view as the main window joins it, used on a writable order as a user
' does: typing into the grid, adding and pasting rows, configuring the row that is selected.
Partial Public Class OrderItemsViewTests

    ' The view on its order, in a window as wide as the main window leaves it on a 1280-pixel screen.
    Private Shared Function ShownView(order As DsAuftrag, form As Form) As MainView_OrderItems
        CyriVikContext.Current.CurrentOrder = order
        CyriVikContext.Current.IsCurrentOrderWriteable = True
        Dim view As New MainView_OrderItems() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}
        view.LoadControl()
        form.Size = New Drawing.Size(1060, 900)
        form.Controls.Add(view)
        form.Show()
        view.ActivateControl()
        Return view
    End Function

    ' A key pressed in the grid's open cell editor, as the user presses it (Return commits, Escape cancels).
    Private Shared Sub PressKey(grid As DataGridView, key As Keys)
        GetType(Control).GetMethod("ProcessDialogKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid.EditingControl, {key})
    End Sub

    ' Answers each message box with OK, as a user does, and counts it in _answered.
    Private Shared _answered As Integer
    Private Shared Sub AnswerAndCount(sender As Object, e As EventArgs)
        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            _answered += 1
            dialog.DialogResult = DialogResult.OK
        Next
    End Sub

    <Fact>
    Public Sub AQuantityTypedIntoTheItemsGridIsTheQuantityOfThePosition()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            grid.CurrentCell = grid.Rows(0).Cells(Part(Of DataGridViewColumn)(view, "colDI_AnzZylinder").Index)
            grid.BeginEdit(True)
            Assert.True(grid.IsCurrentCellInEditMode)
            grid.EditingControl.Text = "3"
            Assert.True(grid.EndEdit())
            Assert.Equal(3, order.Positionen.Single().AnzahlZ)

            ' Show group keys ends the row's edit too: Save and Close order end only the active grid's.
            Command(view, "tsbShowGroupKeys")
            Assert.Equal(3, CInt(order.Positionen.Single()(order.Positionen.AnzahlZColumn, DataRowVersion.Current)))
        End Using
    End Sub

    ' A quantity typed + Return: the position check that follows the edit marks the row's cells (the
    ' missing article) on the window's thread; it ran on a thread of its own for every edit, beside the window's.
    <Fact>
    Public Sub TheCheckAfterATypedQuantityMarksTheRowOnTheWindowsThread()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            Dim article = grid.Rows(0).Cells(Part(Of DataGridViewColumn)(view, "colDI_ArtikelNr").Index)
            ' The check looks at the rows on screen only.
            grid.Refresh()
            Application.DoEvents()
            Dim onWorker As New Concurrent.ConcurrentQueue(Of Boolean)
            AddHandler grid.CellStyleChanged, Sub() onWorker.Enqueue(grid.InvokeRequired)
            AddHandler grid.CellStyleContentChanged, Sub() onWorker.Enqueue(grid.InvokeRequired)
            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colDI_AnzZylinder").Index, 0)
            grid.EditingControl.Text = "3"
            PressKey(grid, Keys.Enter)

            Dim waited = Diagnostics.Stopwatch.StartNew()
            While (onWorker.Count < 2 OrElse article.Style.BackColor <> PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor) AndAlso waited.ElapsedMilliseconds < 5000
                Application.DoEvents()
            End While

            Assert.Equal(PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor, article.Style.BackColor)
            Assert.DoesNotContain(True, onWorker)
        End Using
    End Sub

    ' A quantity the check refuses ("abc", its message answered) and taken back by Escape, then a
    ' surface typed into the same row: the refusal stayed the result of every cell without a check
    ' of its own, so the surface was refused too and its cell kept the caret.
    <Fact>
    Public Sub ASurfaceTypedAfterARefusedQuantityIsThePositionsOwn()
        Dim order = NewInstallationOrder()
        Dim position = order.Positionen.Single()
        _answered = 0
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AnswerAndCount
            answer.Start()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            For Each typed In {({"colDI_ArtikelNr", "DZ,L=35/30,OF=MS"}), ({"colDI_AnzZylinder", "abc"})}
                ClickCell(grid, Part(Of DataGridViewColumn)(view, typed(0)).Index, 0)
                grid.EditingControl.Text = typed(1)
                PressKey(grid, Keys.Enter)
            Next
            Assert.Equal(1, _answered)
            PressKey(grid, Keys.Escape)

            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colDI_Oberflaeche").Index, 0)
            grid.EditingControl.Text = "NI"
            PressKey(grid, Keys.Enter)

            Assert.False(grid.IsCurrentCellInEditMode)
            Assert.Equal("NI", position.GetMerkmalsWertByMerkmal("OF"))
            Assert.Equal(1, _answered)
        End Using
    End Sub

    ' A quantity typed + Return, then Add blank next SPos: the row's edit stayed open under the
    ' add, and the first Save of a new order wrote the old quantity.
    <Fact>
    Public Sub AQuantityTypedBeforeAddBlankNextSPosIsThePositionsOwn()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colDI_AnzZylinder").Index, 0)
            grid.EditingControl.Text = "3"
            PressKey(grid, Keys.Enter)

            Command(view, "tmiAddBlankNextSPos")

            Assert.Equal(3, CInt(order.Positionen.First()(order.Positionen.AnzahlZColumn, DataRowVersion.Current)))
        End Using
    End Sub

    ' The same before Add blank next SPos copy functions: its add ran under the row's open edit
    ' ("Value cannot be null. Parameter name: key", a row without installation and closure), and where it
    ' added, the row stood on the source's SP pos, not the next one.
    <Fact>
    Public Sub AQuantityTypedBeforeAddBlankNextSPosCopyFunctionsIsThePositionsOwnAndTheNewRowIsOnTheNextSPos()
        Dim order = NewInstallationOrder()
        Dim first = order.Positionen.Single()
        PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.ChangeSPosToNextFree(order, first, Nothing)
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AcceptDialogs
            answer.Start()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colDI_AnzZylinder").Index, 0)
            grid.EditingControl.Text = "3"
            PressKey(grid, Keys.Enter)

            Command(view, "tmiAddBlankNextSPosCopyFunctions")

            Assert.Equal(3, CInt(first(order.Positionen.AnzahlZColumn, DataRowVersion.Current)))
            Assert.Equal(2, order.Positionen.Single(Function(p) p IsNot first).SchliessungenRow.SPos)
        End Using
    End Sub

    ' A quantity typed into the second row without Return, then Filter from selection: the filter's
    ' rebind committed the open editor against the rows being rebound, with two message boxes, and lost it.
    <Fact>
    Public Sub AQuantityTypedBeforeFilterFromSelectionIsThePositionsOwn()
        Dim order = NewInstallationOrder()
        Dim second = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
        second.AnlagenKopfId = order.Positionen(0).AnlagenKopfId
        _answered = 0
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AnswerAndCount
            answer.Start()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colDI_AnzZylinder").Index, 1)
            grid.EditingControl.Text = "7"

            Command(view, "tmiFilterFromSelection")

            Assert.Equal(0, _answered)
            Assert.Equal(1, grid.Rows.Count)
            Assert.Equal(7, CInt(second(order.Positionen.AnzahlZColumn, DataRowVersion.Current)))
        End Using
    End Sub

    ' Count forward on a blank SP pos cell: the cell's editor, opened empty, was committed after
    ' the count and refused with two message boxes.
    <Fact>
    Public Sub CountForwardOnABlankSPosCellGivesTheNextSPosWithoutAMessage()
        Dim order = NewInstallationOrder()
        Dim first = order.Positionen.Single()
        PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.ChangeSPosToNextFree(order, first, Nothing)
        Dim second = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
        second.AnlagenKopfId = first.AnlagenKopfId
        _answered = 0
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AnswerAndCount
            answer.Start()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            Dim sPos = Part(Of DataGridViewColumn)(view, "colDI_SPos").Index
            ClickCell(grid, sPos, 1)
            Command(view, "tmiCountForward")
            ClickCell(grid, sPos, 0)

            Assert.Equal(0, _answered)
            Assert.Equal(2, second.SchliessungenRow.SPos)
        End Using
    End Sub

    <Fact>
    Public Sub TheItemsGridTakesTheWidthTheConfiguratorLeaves()
        Using form As New Form(), view = ShownView(NewInstallationOrder(), form)
            Dim split = Part(Of SplitContainer)(view, "scGrid")
            Assert.True(Part(Of DataGridView)(view, "dgvItems").Width > 300)
            Assert.True(Part(Of GroupBox)(view, "gbCatalogue").Right <= split.Panel2.ClientSize.Width)
        End Using
    End Sub

    <Fact>
    Public Sub ARowClickedInTheItemsGridIsTheRowTheConfiguratorWrites()
        Dim order = NewInstallationOrder()
        Dim second = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            Dim cell = grid.GetCellDisplayRectangle(1, 1, False)
            For Each handler In {"OnMouseDown", "OnMouseUp"}
                GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0)})
            Next

            Assert.Equal({second}, Part(Of ConfiguratorObject)(view, "ctlConfiguratorObject").Items)
        End Using
    End Sub

    <Fact>
    Public Sub ABlankRowAddedOnTheNextSPosIsTheRowTheConfiguratorWritesWithItsInstallation()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form)
            Part(Of DataGridView)(view, "dgvItems").Rows(0).Selected = True

            Command(view, "tmiAddBlankNextSPos")

            Dim added = order.Positionen.Single(Function(p) p.AuftragsPositionNr = 2)
            Dim configurator = Part(Of ConfiguratorObject)(view, "ctlConfiguratorObject")
            Assert.Equal({added}, configurator.Items)
            Assert.Same(order.AnlagenKopf.Single(), configurator.Installation)
        End Using
    End Sub

    <Fact>
    Public Sub ThreeCopiedRowsPastedOnTheNextSPosComeInAsThreeRowsWithTheirArticles()
        Dim order = NewInstallationOrder()
        Dim first = order.Positionen.Single()
        first.ArtikelNr = "DZ"
        Dim second = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
        second.AnlagenKopfId = first.AnlagenKopfId
        second.ArtikelNr = "KZ"
        order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N").AnlagenKopfId = first.AnlagenKopfId
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            For Each row As DataGridViewRow In grid.Rows
                row.Selected = True
            Next
            Command(view, "tmiCopyToMemory")
            grid.ClearSelection()
            grid.Rows(0).Selected = True

            Command(view, "tmiCopyNextSPos")

            Dim pasted = order.Positionen.Where(Function(p) p.AuftragsPositionNr > 3).ToList()
            Assert.Equal(3, pasted.Count)
            Assert.Equal({"", "DZ", "KZ"}, pasted.Select(Function(p) If(p.IsArtikelNrNull, "", p.ArtikelNr)).OrderBy(Function(a) a).ToArray())
        End Using
    End Sub

    ' A row's SP pos cell clicked (its editor opens) and Escape, then Copy to memory and Paste items > Copy next
    ' SPos, and so again with Copy same SPos: the paste added while the grid held that cell, and Mono's
    ' grid, building its rows anew, checked its text against the row then at its place, the new row without
    ' installation ("The installation is missing.").
    <Fact>
    Public Sub RowsPastedAfterAnSPosCellsEditorWasOpenComeInWithoutAMessage()
        Dim order = NewInstallationOrder()
        PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.ChangeSPosToNextFree(order, order.Positionen.Single(), Nothing)
        _answered = 0
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AnswerAndCount
            answer.Start()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            For Each paste In {"tmiCopyNextSPos", "tmiCopySameSPos"}
                ClickCell(grid, Part(Of DataGridViewColumn)(view, "colDI_SPos").Index, grid.Rows.Count - 1)
                PressKey(grid, Keys.Escape)
                Command(view, "tmiCopyToMemory")
                Command(view, paste)
                Assert.Equal(0, _answered)
            Next

            Assert.Equal({1, 2, 2}, order.Positionen.Select(Function(p) p.SchliessungenRow.SPos).OrderBy(Function(n) n).ToArray())
        End Using
    End Sub

    ' A row's article copied onto a blank row on the next SP pos, by Copy above article and by Copy above row: the
    ' copy hands on the source's cylinder type. A mechanical one (M or MM) the order logic took for an
    ' electronic one and gave the row E closures; an electronic one (E/M, as the configurator sets it) came as an E
    ' closure without a type.
    <Fact>
    Public Sub CopyAboveArticleAndCopyAboveRowGiveTheRowTheSourcesCylinderType()
        Dim order = NewInstallationOrder()
        Dim source = order.Positionen.Single()
        source.ArtikelNr = "DZ"
        Dim manager = PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager
        manager.ChangeSPosToNextFree(order, source, Nothing)
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            Dim copied = Function(copy As String)
                             Dim before = order.Positionen.ToList()
                             grid.ClearSelection()
                             grid.Rows(0).Selected = True
                             Command(view, "tmiAddBlankNextSPos")
                             Dim added = order.Positionen.Except(before).Single()
                             grid.ClearSelection()
                             grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CType(r.DataBoundItem, DataRowView).Row Is added).Selected = True
                             Command(view, copy)
                             Assert.Equal("DZ", added.ArtikelNr)
                             Return added
                         End Function

            copied("tmiCopyAboveArticle")
            Dim last = copied("tmiCopyAboveRow")
            Assert.Equal(0, order.ESchliessungen.Count)

            ' The last row, above the next one added, made E/M.
            manager.SetElektronicType(last, ECylinderType.EM, Nothing)
            Assert.Equal(ECylinderType.EM, copied("tmiCopyAboveArticle").ECylinderType)
        End Using
    End Sub

    ' An eCLIQ installation is an electronic system, whose reorder shows the closure number a key
    ' number is typed into; a mechanical installation's reorder does not.
    <Fact>
    Public Sub AnECliqReorderShowsTheClosureNumberAndAMechanicalOneDoesNot()
        For Each anlagenSystem In {"E", "P6"}
            Dim order = NewInstallationOrder()
            order.Kopf.AuftragsArt = PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Nachbestellung
            order.AnlagenKopf(0).AnlagenSystem = anlagenSystem
            Using form As New Form(), view = ShownView(order, form)
                Assert.Equal(anlagenSystem = "E", Part(Of DataGridViewColumn)(view, "colDI_SchliessungsNr").Visible)
            End Using
        Next
    End Sub

    ' A key number of the installation's plan that the reorder does not hold, typed into a position's
    ' Closure no. (the handled closure-info column of every stored kind, MKS_ADVANCED), gives the position that
    ' closure, copied into the reorder. A master key's asks "Convert this closure to a group key?"; Yes takes the
    ' row out of the grid while its cell is checked: Mono's grid checked the text again against the next row
    ' (merging it into the group key) and ended the program in CommitEdit, also for the last row.
    <Fact>
    Public Sub AKeyNumberOfThePlanNotInTheReorderGivesThePositionThatClosure()
        Dim reorder = ECliqReorderAfterAPlanHolding("E6600001", "00ZA02", "E6600001")
        reorder.Positionen.AddNewPositionenRow(reorder.Kopf.ID, "N").AnlagenKopfId = reorder.Positionen(0).AnlagenKopfId
        Using form As New Form(), view = ShownView(reorder, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AcceptDialogs
            answer.Start()
            TypeIntoClosureNumber(view, "00ZA02")
            TypeIntoClosureNumber(view, "00ZA02")

            Assert.Equal("00ZA02", reorder.Positionen.Single().SchliessungenRow?.SchliessungsNr)
            Assert.Equal(PositionenArt.GroupKey, reorder.Positionen.Single().PositionenArt)
        End Using
    End Sub

    ' A key number held in another installation's plan, typed into a reorder's Closure no., is refused
    ' with the view's installation-mismatch message (the handler's InstallationMissmatch).
    <Fact>
    Public Sub AKeyNumberOfAnotherInstallationsPlanTypedIntoAReorderGetsTheMismatchMessage()
        Dim reorder = ECliqReorderAfterAPlanHolding("E6600002", "00ZA04", "E6600003")
        Dim messages As New List(Of String)
        Using form As New Form(), view = ShownView(reorder, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "frmInformationDialog").ToList().ForEach(
                Sub(f)
                    messages.Add(f.Controls.Find("txtMessage", True)(0).Text)
                    f.DialogResult = DialogResult.OK
                End Sub)
            answer.Start()
            TypeIntoClosureNumber(view, "00ZA04")

            Assert.Equal({PRIDARIX.CyriVik.Localisation.Properties.Resources.AssociateClosure_InstallationMissmatch}, messages)
        End Using
    End Sub

    ' A reorder of the eCLIQ installation reordered (its first position on it), after the plan of planned holding the
    ' key number (a master key) was saved.
    Private Shared Function ECliqReorderAfterAPlanHolding(planned As String, keyNumber As String, reordered As String) As DsAuftrag
        Dim manager = PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager
        Dim plan = manager.GetNewOrder()
        plan.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Schliessplan, "n")
        plan.Schliessungen.AddNewSchliessungenRow(plan.AnlagenKopf.AddNewAnlagenKopfRow(planned).ID, 2, "A", keyNumber, "HS", "N")
        manager.UpdateOrder(plan, Nothing, False)
        Dim reorder = NewInstallationOrder()
        reorder.Kopf.AuftragsArt = PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Nachbestellung
        reorder.AnlagenKopf(0).AnlagenNr = reordered
        reorder.AnlagenKopf(0).AnlagenSystem = "E"
        Return reorder
    End Function

    ' The text typed into the first position's Closure no. cell and the edit ended, as Return does.
    Private Shared Sub TypeIntoClosureNumber(view As MainView_OrderItems, text As String)
        Dim grid = Part(Of DataGridView)(view, "dgvItems")
        grid.CurrentCell = grid.Rows(0).Cells(Part(Of DataGridViewColumn)(view, "colDI_SchliessungsNr").Index)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
    End Sub

    ' An SP pos typed and Return, then Add blank and Add blank next SPos: Mono's grid checked the
    ' SP pos cell again against the new row the add put at its place ("The installation is missing.") and
    ' kept a cell of the old rows; the next click into the grid ended the program.
    <Fact>
    Public Sub BlankRowsAddedRightAfterAnSPosWasTypedComeInAndTheGridGoesOn()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AcceptDialogs
            answer.Start()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            Dim sPos = Part(Of DataGridViewColumn)(view, "colDI_SPos").Index
            ClickCell(grid, sPos, 0)
            grid.EditingControl.Text = "3"
            PressKey(grid, Keys.Enter)

            Command(view, "tmiAddBlank")
            Command(view, "tmiAddBlankNextSPos")
            ClickCell(grid, sPos, 0)

            Assert.Equal(3, order.Positionen.Where(Function(p) Not p.IsAnlagenKopfIdNull).Count())
        End Using
    End Sub

    ' Article no., Length a, Length b and Surface typed + Return, then the Qty key emptied + Return: the
    ' grid writes these cells in its CellParsing handler, which Mono's grid never raised, so the typed text was lost
    ' and an empty quantity was "not valid" instead of 0.
    <Fact>
    Public Sub ArticleLengthsSurfaceAndAnEmptyQuantityTypedIntoTheItemsGridAreThePositionsOwn()
        Dim order = NewInstallationOrder()
        Dim position = order.Positionen.Single()
        position.AnzahlS = 2
        _answered = 0
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, AddressOf AnswerAndCount
            answer.Start()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            For Each typed In {({"colDI_ArtikelNr", "DZ,L=35/30,OF=MS"}), ({"colDI_LaengeA", "40"}), ({"colDI_LaengeB", "15"}), ({"colDI_Oberflaeche", "NI"}), ({"colDI_AnzSchluessel", ""})}
                ClickCell(grid, Part(Of DataGridViewColumn)(view, typed(0)).Index, 0)
                grid.EditingControl.Text = typed(1)
                PressKey(grid, Keys.Enter)
            Next

            Assert.Equal("DZ", position.ArtikelNr)
            Assert.Equal({"40/15", "NI"}, {position.GetMerkmalsWertByMerkmal("L"), position.GetMerkmalsWertByMerkmal("OF")})
            Assert.Equal(0, position.AnzahlS)
            Assert.Equal(0, _answered)
        End Using
    End Sub

    ' A row's Article no. cell entered and left without typing, by a click into another cell and by Tab:
    ' Mono's grid commits every edit that ends, and its unchanged text "DZ" went to the CellParsing handler, which set
    ' the bare article and dropped the position's lengths and surface.
    <Fact>
    Public Sub AnArticleCellEnteredAndLeftUnchangedKeepsThePositionsLengthsAndSurface()
        Dim order = NewInstallationOrder()
        Dim position = order.Positionen.Single()
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            Dim article = Part(Of DataGridViewColumn)(view, "colDI_ArtikelNr").Index
            ClickCell(grid, article, 0)
            grid.EditingControl.Text = "DZ,L=35/30,OF=MS"
            PressKey(grid, Keys.Enter)
            ClickCell(grid, article, 0)
            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colDI_AnzZylinder").Index, 0)
            ClickCell(grid, article, 0)
            PressKey(grid, Keys.Tab)

            Assert.Equal("DZ", position.ArtikelNr)
            Assert.Equal({"35/30", "MS"}, {position.GetMerkmalsWertByMerkmal("L"), position.GetMerkmalsWertByMerkmal("OF")})
        End Using
    End Sub

    ' The E closure cell of the second of three DZ rows without SP pos left by Return with no closure kind picked, and
    ' the third's by a click into another row: Mono's grid commits the blank text, the items grid's
    ' CellParsing handler refuses it by an exception, and handed on from the grid's DataError it ended the program.
    ' It is the grid's data error, as on .NET: its two dialogs each time, the error dialog with the handler's own message,
    ' the edit ends, the rows keep their kind.
    <Fact>
    Public Sub AnEClosureLeftWithoutAPickIsTheItemsGridsDataError()
        Dim order = NewInstallationOrder()
        order.AnlagenKopf(0).AnlagenSystem = "E"
        order.AnlagenKopf(0).Elektronik = True
        Dim first = order.Positionen.Single()
        first.ArtikelNr = "DZ"
        For Each copy In {2, 3}
            Dim row = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
            row.AnlagenKopfId = first.AnlagenKopfId
            row.ArtikelNr = "DZ"
        Next
        Dim dialogs As New List(Of Form)
        Dim messages As New List(Of String)
        Using form As New Form(), view = ShownView(order, form), answer As New Timer() With {.Interval = 100}
            AddHandler answer.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not dialogs.Contains(f)).ToList().ForEach(
                Sub(f)
                    dialogs.Add(f)
                    If f.GetType().Name = "frmErrorDialog" Then messages.Add(f.Controls.Find("txtMessage", True)(0).Text)
                    f.DialogResult = DialogResult.OK
                End Sub)
            answer.Start()
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            Dim eClosure = Part(Of DataGridViewColumn)(view, "colDI_ESchliessung").Index
            ClickCell(grid, eClosure, 1)
            PressKey(grid, Keys.Enter)
            Assert.False(grid.IsCurrentCellInEditMode)
            ClickCell(grid, eClosure, 2)
            ClickCell(grid, Part(Of DataGridViewColumn)(view, "colDI_ArtikelNr").Index, 0)

            Assert.False(grid.IsCurrentCellInEditMode)
            Assert.Equal({"frmInformationDialog", "frmErrorDialog", "frmInformationDialog", "frmErrorDialog"}, dialogs.Select(Function(f) f.GetType().Name))
            Assert.Equal({"Invalid value of ECylinder: ", "Invalid value of ECylinder: "}, messages)
            Assert.All(order.Positionen, Sub(p) Assert.Equal(ECylinderType.None, p.ECylinderType))
        End Using
    End Sub

    ' The E closure cell's editor draws its closure kinds on the surface it is handed, which Mono's combo
    ' box hands it again for the next item (disposed after the first one, a click on the cell ended the
    ' program).
    <Fact>
    Public Sub TheEClosureCellsEditorDrawsAgainOnTheSurfaceItIsHanded()
        Using form As New Form(), editor As New DataGridViewEClosuresEditingControl()
            editor.Items.AddRange({CInt(ECylinderType.MM), CInt(ECylinderType.E)})
            form.Controls.Add(editor)
            form.Show()
            Dim draw = GetType(ComboBox).GetMethod("OnDrawItem", BindingFlags.Instance Or BindingFlags.NonPublic)
            Using surface As New Drawing.Bitmap(120, 40), g = Drawing.Graphics.FromImage(surface)
                For Each index In {0, 1}
                    draw.Invoke(editor, {New DrawItemEventArgs(g, editor.Font, New Drawing.Rectangle(0, 20 * index, 120, 20), index, DrawItemState.None)})
                Next
            End Using
        End Using
    End Sub

    ' View > Columns > Column delivery brackets showed no column on an order without brackets, so none
    ' could be typed; ticked, the column shows and takes a bracket, ticked off on an order without brackets it goes.
    <Fact>
    Public Sub ColumnDeliveryBracketsShowsTheColumnABracketIsTypedInto()
        Dim order = NewInstallationOrder()
        Using form As New Form(), view = ShownView(order, form)
            Dim grid = Part(Of DataGridView)(view, "dgvItems")
            Dim bracket = Part(Of DataGridViewColumn)(view, "colDI_LieferKlammer")
            Command(view, "cmsColumn_Lieferklammern")
            Assert.True(bracket.Visible)
            Command(view, "cmsColumn_Lieferklammern")
            Assert.False(bracket.Visible)
            Command(view, "cmsColumn_Lieferklammern")
            grid.CurrentCell = grid.Rows(0).Cells(bracket.Index)
            grid.BeginEdit(True)
            grid.EditingControl.Text = "2"
            PressKey(grid, Keys.Enter)
            Assert.Equal(2, order.Positionen.Single().LieferKlammer)
        End Using
    End Sub

End Class
