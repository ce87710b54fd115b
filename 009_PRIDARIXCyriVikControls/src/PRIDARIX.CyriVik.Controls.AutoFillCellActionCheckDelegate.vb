''' <summary>
''' Überprüfung, was für die angegebene Zelle geschehen soll
''' </summary>
''' <param name="cell"></param>
''' <param name="value"></param>
''' <returns></returns>
Public Delegate Function AutoFillCellActionCheckDelegate(ByVal cell As System.Windows.Forms.DataGridViewCell, ByVal value As AutoFillCellActionInfo) As AutoFillCellAction
