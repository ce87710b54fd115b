' Exception whose message is always the localized NoPermissionForOperation resource text, read
' when the exception is constructed.
Imports PRIDARIX.CyriVik.Localisation

Namespace Exceptions
Public Class InsufficientRightsException
    Inherits CyriVikException

    Public Sub New()
        MyBase.New(Properties.Resources.NoPermissionForOperation)
    End Sub

End Class
End Namespace
