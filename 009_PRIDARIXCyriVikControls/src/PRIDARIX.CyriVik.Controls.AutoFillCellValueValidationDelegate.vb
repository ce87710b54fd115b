' Callback that judges a cell's new autofill text against its current text.
Imports System.Windows.Forms
Public Delegate Function AutoFillCellValueValidationDelegate(ByVal dgvCell As DataGridViewCell, ByVal newVal As String, ByVal curVal As String) As Boolean
