Imports System.Windows.Forms

Namespace Common
  Friend Module DataGridViewRowExtensions
    <System.Runtime.CompilerServices.Extension()>
    Friend Function IsVisibleRowState(ByVal row As DataGridViewElement) As Boolean
      'VisibleState is only for Rows which are not part of a queue of changes, but are part of an existing model
      Return row.State.HasFlag(DataGridViewElementStates.Displayed) AndAlso (row.State.HasFlag(DataGridViewElementStates.Visible) OrElse row.State.HasFlag(DataGridViewElementStates.Selected))
    End Function
  End Module
End Namespace
