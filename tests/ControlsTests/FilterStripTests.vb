Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.FilterStripControls
Imports Xunit

''' <summary>
''' Each filter item of a FilterStrip shows that its filter is set by taking FilterColor as its back
''' colour, and these tests set and clear filters and then read that colour.
''' </summary>
Public Class FilterStripTests

    ''' <summary>
    ''' The colour is read once from PositionLineColors, and every assertion compares against this
    ''' same value.
    ''' </summary>
    Private Shared ReadOnly FilterColor As Drawing.Color = PRIDARIX.CyriVik.Common.PositionLineColors.FilterSetBackgroundColor

    <Fact>
    Public Sub ComboBoxFilterMatchesTheChosenEnumValueAndShowsWhenSet()
        Using form As New Form(), strip As New FilterStrip()
            Dim technology As New FilterStripComboBox()
            strip.Items.Add(technology)
            form.Controls.Add(strip)
            ' The "All" entry carries -1, which is no Technologie value, while the other entries
            ' carry their enum value as an integer.
            technology.Fill(New List(Of ComboBoxItem) From {
                New ComboBoxItem(-1, "All"),
                New ComboBoxItem(CInt(Technologie.Mechanik), "Mechanical"),
                New ComboBoxItem(CInt(Technologie.ECliq), "eCliq")})

            ' The first entry means no filter: nothing matches it and the box is not marked.
            Assert.Equal(0, technology.SelectedIndex)
            Assert.Null(technology.GetSelectedEnumValue(Of Technologie)())
            Assert.False(technology.IsSelected(Of Technologie)(Technologie.Mechanik))
            Assert.NotEqual(FilterColor, technology.BackColor)

            ' Index 2 is the third entry, eCliq, so the box now filters on Technologie.ECliq.
            technology.SelectedIndex = 2
            Assert.Equal(Technologie.ECliq, technology.GetSelectedEnumValue(Of Technologie)())
            Assert.True(technology.IsSelected(Of Technologie)(Technologie.ECliq))
            ' IsSelected also accepts the enum member's name as a string.
            Assert.True(technology.IsSelected(Of Technologie)("ECliq"))
            Assert.False(technology.IsSelected(Of Technologie)(Technologie.Mechanik))
            Assert.Equal(FilterColor, technology.BackColor)

            technology.SelectedIndex = 0
            Assert.NotEqual(FilterColor, technology.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub DropDownAndTextFiltersShowWhileAnyFilterIsSet()
        Using form As New Form(), strip As New FilterStrip()
            Dim states As New FilterStripDropDownButton()
            Dim open As New ToolStripMenuItem("open") With {.CheckOnClick = True}
            Dim sent As New ToolStripMenuItem("sent") With {.CheckOnClick = True}
            states.DropDownItems.AddRange(New ToolStripItem() {open, sent})
            Dim text As New FilterStripTextBox()
            strip.Items.AddRange(New ToolStripItem() {states, text})
            form.Controls.Add(strip)

            open.Checked = True
            ' The drop-down's mark is read only after RefreshView, which the test calls after each
            ' change to Checked.
            states.RefreshView()
            Assert.Equal(FilterColor, states.BackColor)
            open.Checked = False
            states.RefreshView()
            Assert.NotEqual(FilterColor, states.BackColor)

            ' The text box is marked from its text alone, with no refresh call: non-empty text
            ' sets the filter and empty text clears it.
            text.Text = "4711"
            Assert.Equal(FilterColor, text.BackColor)
            text.Text = ""
            Assert.NotEqual(FilterColor, text.BackColor)
        End Using
    End Sub

End Class
