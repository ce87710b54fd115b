''' <summary>
''' The command collections built so far, by name, shared by all managers of the process.
''' </summary>
Public NotInheritable Class CommandCache

    Private Shared ReadOnly _instance As New CommandCache()

    Private ReadOnly _collections As New Dictionary(Of String, CommandCollection)

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Instance() As CommandCache
        Get
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' The collection stored under <paramref name="name"/>, or Nothing.
    ''' </summary>
    Public Function GetCommandCollection(ByVal name As String) As CommandCollection
        SyncLock _collections
            Dim result As CommandCollection = Nothing
            _collections.TryGetValue(name, result)
            Return result
        End SyncLock
    End Function

    Public Sub SetCommandCollection(ByVal name As String, ByVal commandCollection As CommandCollection)
        SyncLock _collections
            _collections(name) = commandCollection
        End SyncLock
    End Sub

End Class
