' Drop-down button that colours its background as an active filter when any of its menu items is
' checked. RefreshView recomputes this from the items' current Checked states. The click handler
' reads the clicked item's own state inverted.
Imports System.Windows.Forms
Namespace FilterStripControls

''' <summary>
''' A custom ToolStripDropDownButton used as filters within the orderview.
''' </summary>
''' <remarks> When used with a ContextMenuStrip ensure setting AutoClose to false</remarks>
Public Class FilterStripDropDownButton
    Inherits ToolStripDropDownButton

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Public Sub RefreshView()
        Dim toolstripMenuItems = Me.DropDownItems.OfType(Of ToolStripMenuItem)()
        ' Items that are not ToolStripMenuItems are ignored.
        If toolstripMenuItems.Any(Function(t) t.Checked) Then
            Me.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.FilterSetBackgroundColor
        Else
            Me.BackColor = Nothing
        End If
    End Sub

    Private Sub OnItemCheckedChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Me.DropDownItemClicked
        ' Every clicked drop-down item must be a ToolStripMenuItem, or the cast throws.
        Dim menuItem = DirectCast(e.ClickedItem, ToolStripMenuItem)
        ' Example: clicked item checked and no other item checked, so the colour is cleared;
        ' clicked item unchecked, so the colour is set.
        If Not menuItem.Checked OrElse _
            Me.DropDownItems.OfType(Of ToolStripMenuItem).Any(Function(t) Not t.Equals(menuItem) AndAlso t.Checked) Then
            Me.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.FilterSetBackgroundColor
        Else
            Me.BackColor = Nothing
        End If
    End Sub

End Class

End Namespace
