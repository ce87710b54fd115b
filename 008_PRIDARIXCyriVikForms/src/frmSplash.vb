''' <summary>
''' Empty splash form class with no behaviour of its own.
''' </summary>
Public NotInheritable Class frmSplash

End Class
