' Adds no members to CyriVikException and only forwards to the base constructors; ImportException
' derives from it, so a handler for this type also receives import errors.
Namespace Exceptions
    Public Class UserErrorException
        Inherits CyriVikException

#Region ".Ctor"

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

#End Region

    End Class
End Namespace
