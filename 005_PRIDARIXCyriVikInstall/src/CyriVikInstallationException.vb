''' <summary>
''' An installation step failed. The message is the text shown to the user; the inner exception
''' holds the cause.
''' </summary>
<Serializable>
Public Class CyriVikInstallationException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(message As String, innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

End Class
