Imports System.Windows.Forms

''' <summary>
''' Methode zum Setzen des Wertes für ein Autoausfüllzelle. Es kann somit festgehalten werden, ob das Setzen ausgeführt wurde.
''' </summary>
''' <param name="cell"></param>
''' <param name="value"></param>
''' <returns></returns>
Public Delegate Function AutoFillSetCellValueDelegate(ByVal cell As DataGridViewCell, ByVal value As Object) As Boolean
