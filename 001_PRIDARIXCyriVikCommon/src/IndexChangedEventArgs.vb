''' <summary>
''' Event data holding a single new index fixed at construction; the parameterless constructor
''' leaves NewIndex at 0.
''' </summary>
Public Class IndexChangedEventArgs
    Inherits EventArgs

#Region "Properties"

    Private ReadOnly _newIndex As Integer = 0

    Public ReadOnly Property NewIndex As Integer
        Get
            Return _newIndex
        End Get
    End Property

#End Region

#Region ".Ctor"

    Public Sub New()

    End Sub

    Public Sub New(ByVal newIndex As Integer)
        Me._newIndex = newIndex
    End Sub

#End Region

End Class
