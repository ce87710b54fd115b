''' <summary>
''' The auto-fill dialog on a grid of positions, as the order-items view hands it its columns: it
''' fills the chosen column with a text, numbered from a start in steps, from the current line, in
''' the selected lines or in all lines, through the column's value setter.
''' </summary>
Public Class AutoFillTests

    ''' <summary>
    ''' The dialog calls this delegate for each cell. It writes through the row's DataRowView into
    ''' the column named by DataPropertyName, and returns False for the row index given as refuse;
    ''' -1 refuses no row.
    ''' </summary>
    Private Shared Function Setter(refuse As Integer) As AutoFillSetCellValueDelegate
        ' The view's setter writes the value into the bound position; this one refuses one line.
        Return Function(cell As DataGridViewCell, value As Object) As Boolean
                   If cell.RowIndex = refuse Then Return False
                   DirectCast(cell.OwningRow.DataBoundItem, DataRowView)(cell.OwningColumn.DataPropertyName) = value
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' Registers only the designation column with that setter and starts the dialog on it; fromRow
    ''' is the current line, and -1 means there is none.
    ''' </summary>
    Private Shared Function Open(grid As PositionsGrid, fromRow As Integer, Optional refuse As Integer = -1) As frmAutoFill
        Dim cols As New AutoFillColumnCollection()
        cols.AddRange(Setter(refuse), grid.Grid.Columns("colDI_Bezeichnung1"))
        Dim dialog As New frmAutoFill()
        dialog.Init(cols, grid.Grid.Columns("colDI_Bezeichnung1").Index, fromRow)
        Return dialog
    End Function

    ''' <summary>
    ''' Sets every fill-range button explicitly, checking the chosen one and clearing the others, so
    ''' no designer default stays checked.
    ''' </summary>
    Private Shared Sub Mode(dialog As frmAutoFill, chosen As String)
        For Each name In {"rbFillAllLines", "rbFromCurrentLine", "rbFillSelectedLines"}
            PositionsGrid.Part(Of RadioButton)(dialog, name).Checked = (name = chosen)
        Next
    End Sub

    ''' <summary>
    ''' Passing Nothing as the position turns numbering off and checks no position button; the start
    ''' and step are still set.
    ''' </summary>
    Private Shared Sub Increment(dialog As frmAutoFill, position As String, start As Integer, stepBy As Integer)
        PositionsGrid.Part(Of CheckBox)(dialog, "cbInsertIncrement").Checked = position IsNot Nothing
        For Each name In {"rbIncAfterText", "rbIncBeforeText", "rbIncCustomPosition"}
            PositionsGrid.Part(Of RadioButton)(dialog, name).Checked = (name = position)
        Next
        PositionsGrid.Part(Of NumericUpDown)(dialog, "nudIncrementStart").Value = start
        PositionsGrid.Part(Of NumericUpDown)(dialog, "nudIncrementStep").Value = stepBy
    End Sub

    <Fact>
    Public Sub FromTheCurrentLineEachLineGetsTheTextNumberedInStepsAfterIt()
        Using grid As New PositionsGrid("a", "b", "c", "d"), dialog = Open(grid, 1)
            Mode(dialog, "rbFromCurrentLine")
            ' Start 5 with step 2 from current row 1: rows 1, 2 and 3 get 5, 7 and 9, and row 0
            ' keeps "a".
            Increment(dialog, "rbIncAfterText", 5, 2)
            PositionsGrid.Part(Of ComboBox)(dialog, "cbxFillValue").Text = "Door "
            PositionsGrid.Click(dialog, "btnOK_Click")

            Assert.Equal({"a", "Door 5", "Door 7", "Door 9"}, grid.Designations())
        End Using
    End Sub

    <Fact>
    Public Sub TheNumberTakesEachDollarAndALineTheSetterRefusesUsesNoNumber()
        ' Each $ takes the number, so "K$-$" with 1 gives "K1-1". Row 1 is refused and uses up no
        ' number, so rows 2 and 3 get 2 and 3.
        Using grid As New PositionsGrid("a", "b", "c", "d"), dialog = Open(grid, -1, refuse:=1)
            Mode(dialog, "rbFillAllLines")
            Increment(dialog, "rbIncCustomPosition", 1, 1)
            PositionsGrid.Part(Of ComboBox)(dialog, "cbxFillValue").Text = "K$-$"
            PositionsGrid.Click(dialog, "btnOK_Click")

            Assert.Equal({"K1-1", "b", "K2-2", "K3-3"}, grid.Designations())
        End Using
    End Sub

    <Fact>
    Public Sub ATextWithBracesIsNumberedAsItStands()
        ' The braces stay as typed and are not read as a format pattern; the numbers 1 and 2
        ' follow the text.
        Using grid As New PositionsGrid("a", "b"), dialog = Open(grid, -1)
            Mode(dialog, "rbFillAllLines")
            Increment(dialog, "rbIncAfterText", 1, 1)
            PositionsGrid.Part(Of ComboBox)(dialog, "cbxFillValue").Text = "Room {A} "
            PositionsGrid.Click(dialog, "btnOK_Click")

            Assert.Equal({"Room {A} 1", "Room {A} 2"}, grid.Designations())
        End Using
    End Sub

    <Fact>
    Public Sub WithoutANumberOnlyTheSelectedLinesGetTheText()
        Using grid As New PositionsGrid("a", "b", "c", "d")
            ' Rows 0 and 2 are selected before the dialog opens with row 0 as the current line.
            grid.Select(0, 2)
            Using dialog = Open(grid, 0)
                ' The text starts as the chosen column's value in the topmost selected line.
                Assert.Equal("a", PositionsGrid.Part(Of ComboBox)(dialog, "cbxFillValue").Text)
                Mode(dialog, "rbFillSelectedLines")
                ' With numbering off, each selected row gets "Gate" unchanged, rows 1 and 3 keep
                ' their values, and the two-row selection survives the fill.
                Increment(dialog, Nothing, 1, 1)
                PositionsGrid.Part(Of ComboBox)(dialog, "cbxFillValue").Text = "Gate"
                PositionsGrid.Click(dialog, "btnOK_Click")

                Assert.Equal({"Gate", "b", "Gate", "d"}, grid.Designations())
                Assert.Equal(2, grid.Grid.SelectedRows.Count)
            End Using
        End Using
    End Sub

End Class
