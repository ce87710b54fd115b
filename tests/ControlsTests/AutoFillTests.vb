Imports System.Reflection
Imports PRIDARIX.CyriVik.Controls
Imports Xunit

' Auto-fill writes one text into a column of a grid of positions: from the current line or into
' all lines, with a running number after or before the text or in place of "$", skipping the cells
' that the column's check refuses.
Public Class AutoFillTests

    Private Shared Function Control(Of T As Control)(form As Form, name As String) As T
        Return DirectCast(form.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Fill(setup As Action(Of frmAutoFill), fromRow As Integer, Optional check As AutoFillCellActionCheckDelegate = Nothing) As String()
        Dim table As New DataTable()
        table.Columns.Add("Bezeichnung1", GetType(String))
        For Each initial In {"a", "b", "c", "d"}
            table.Rows.Add(initial)
        Next
        Using form As New Form(), grid As New DataGridView() With {.AutoGenerateColumns = True}
            form.Controls.Add(grid)
            grid.DataSource = table.DefaultView
            form.Show()
            grid.Columns(0).HeaderText = "Description"
            Dim columns As New AutoFillColumnCollection()
            Dim definition = columns.Add(grid.Columns(0), AutoFillColumnType.Alphanumeric,
                                         Function(cell, value)
                                             DirectCast(cell.OwningRow.DataBoundItem, DataRowView)(cell.OwningColumn.DataPropertyName) = value
                                             Return True
                                         End Function)
            definition.AutoFillCellActionCheck = check
            Using dialog As New frmAutoFill()
                dialog.Init(columns, 0, fromRow)
                dialog.Show()
                setup(dialog)
                GetType(frmAutoFill).GetMethod("btnOK_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dialog, New Object() {dialog, EventArgs.Empty})
            End Using
        End Using
        Return table.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray()
    End Function

    <Fact>
    Public Sub TextWithRunningNumberFillsFromTheCurrentLine()
        Dim values = Fill(Sub(d)
                              Control(Of ComboBox)(d, "cbxFillValue").Text = "Door "
                              Control(Of CheckBox)(d, "cbInsertIncrement").Checked = True
                              Control(Of NumericUpDown)(d, "nudIncrementStart").Value = 5
                              Control(Of NumericUpDown)(d, "nudIncrementStep").Value = 2
                              Control(Of RadioButton)(d, "rbIncAfterText").Checked = True
                              Control(Of RadioButton)(d, "rbFromCurrentLine").Checked = True
                          End Sub, 1)
        Assert.Equal({"a", "Door 5", "Door 7", "Door 9"}, values)
    End Sub

    <Fact>
    Public Sub NumberGoesInPlaceOfDollarAndRefusedCellsAreSkipped()
        Dim values = Fill(Sub(d)
                              Control(Of ComboBox)(d, "cbxFillValue").Text = "S$-A"
                              Control(Of CheckBox)(d, "cbInsertIncrement").Checked = True
                              Control(Of NumericUpDown)(d, "nudIncrementStart").Value = 1
                              Control(Of NumericUpDown)(d, "nudIncrementStep").Value = 1
                              Control(Of RadioButton)(d, "rbIncCustomPosition").Checked = True
                              Control(Of RadioButton)(d, "rbFillAllLines").Checked = True
                          End Sub, 0,
                          Function(cell, info) If(CStr(cell.Value) = "c", AutoFillCellAction.SkipCell, AutoFillCellAction.SetValue))
        ' The refused cell keeps its text and takes no number.
        Assert.Equal({"S1-A", "S2-A", "c", "S3-A"}, values)
    End Sub

End Class
