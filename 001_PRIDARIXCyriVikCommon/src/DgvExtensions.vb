' Extension that switches double buffering of a DataGridView on or off by setting its non-public
' DoubleBuffered property through reflection.
Imports System.Windows.Forms
Imports System.Reflection

Public Module DgvExtensions

    <System.Runtime.CompilerServices.Extension()> _
    Public Sub SetDoubleBuffered(ByVal dgv As DataGridView, ByVal setting As Boolean)
        Dim dgvType = dgv.[GetType]()
        Dim pi = dgvType.GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        pi.SetValue(dgv, setting, Nothing)
    End Sub

End Module
