' Root of the application's own exception types, derived from ApplicationException. Its
' constructors only forward the message, inner exception or serialization data to the base class,
' so a handler for it also catches the derived types.
Namespace Exceptions
    Public Class CyriVikException
        Inherits ApplicationException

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
