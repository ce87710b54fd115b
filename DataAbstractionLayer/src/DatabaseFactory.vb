''' <summary>
''' Creates the <see cref="Database"/> for a connection string.
''' </summary>
Public Class DatabaseFactory

    Public Function Configure(ByVal connectionString As String) As Database
        Return New Database(connectionString)
    End Function

End Class
