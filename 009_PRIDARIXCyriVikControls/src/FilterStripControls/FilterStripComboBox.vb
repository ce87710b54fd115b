' Tool strip combo box whose first entry stands for "no filter"; any other selection paints the
' background in the filter-set colour. Fill loads ComboBoxItems through the shared helper and
' selects index 0. GetSelectedEnumValue converts the selected item's Value to an Integer and
' returns it as TEnum, or Nothing when that Integer is not a defined member. IsSelected compares
' the selected member with a given value.
Imports PRIDARIX.CyriVik.Common.FilterAndSortBase
Imports PRIDARIX.CyriVik.Controls.Common.Helper
Namespace FilterStripControls

    Public Class FilterStripComboBox
        Inherits System.Windows.Forms.ToolStripComboBox

        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            ' A cleared selection (index -1) also differs from 0, so it is coloured as an active
            ' filter too.
            If Me.SelectedIndex <> 0 Then
                Me.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.FilterSetBackgroundColor
            Else
                Me.BackColor = Nothing
            End If
        End Sub

        Public Function GetSelectedEnumValue(Of TEnum As Structure)() As Nullable(Of TEnum)
            ' An item must be selected and must be a ComboBoxItem whose Value converts to Integer;
            ' otherwise this line throws.
            Dim value As Integer = CInt(CType(Me.SelectedItem, PRIDARIX.CyriVik.Controls.Common.ComboBoxItem).Value)
            If Not [Enum].IsDefined(GetType(TEnum), value) Then
                Return Nothing
            End If
            ' The boxed enum unboxes directly into Nullable(Of TEnum).
            Return DirectCast([Enum].ToObject(GetType(TEnum), value), Nullable(Of TEnum))
        End Function

        Public Sub Fill(ByVal comboBoxItems As List(Of PRIDARIX.CyriVik.Controls.Common.ComboBoxItem))
            PRIDARIX.CyriVik.Controls.Common.Helper.Fill(ComboBox, comboBoxItems)
            SelectedIndex = 0
        End Sub

        Public Function IsSelected(Of TEnum As Structure)(ByVal val As Object) As Boolean
            If GetSelectedEnumValue(Of TEnum)() Is Nothing Then
                Return False
            Else
                ' False when the selection is not a defined member; otherwise both sides pass
                ' through EnumHelper.ParseEnum before Equals.
                Return PRIDARIX.CyriVik.Common.EnumHelper.ParseEnum(Of TEnum)(GetSelectedEnumValue(Of TEnum)().Value).Equals(PRIDARIX.CyriVik.Common.EnumHelper.ParseEnum(Of TEnum)(val))
            End If
        End Function
    End Class

End Namespace
