Namespace FunctionsMatrix
''' <summary>
''' Sammelklasse für Spalten, Kopfdaten, Columninfo die aufgrund einer Zelländerung geändert wurden.
''' </summary>
''' <remarks>Die Daten werden in der InfoManager Dll erfasst und von der btl Komponente wieder abgearbeitet.</remarks>
Public Class ProcessCellClickResult
    ''' <summary>
    ''' The public constructor always gives a non-empty result, even when no columns changed.
    ''' </summary>
    Public Sub New()
    End Sub

    Private Sub New(ByVal empty As Boolean)
        _empty = empty
    End Sub

    ''' <summary>
    ''' Liefert aktuell veränderte Spalten, über welche die Btl Informiert werden muss, dass dieser sich ändern konnten.
    ''' </summary>
    Public ChangedColumns As New List(Of MatrixColumn)

    Private _empty As Boolean
    ''' <summary>
    ''' One shared instance serves every caller, so its ChangedColumns list is shared as well.
    ''' </summary>
    Public Shared Empty As New ProcessCellClickResult(True)
    Public ReadOnly Property IsEmpty() As Boolean
        Get
            Return _empty
        End Get
    End Property
End Class
End Namespace
