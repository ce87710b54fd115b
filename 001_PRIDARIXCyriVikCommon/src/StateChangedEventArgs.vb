''' <summary>
''' Event data carrying a single Boolean new state fixed at construction; the parameterless
''' constructor leaves NewState False.
''' </summary>
Public Class StateChangedEventArgs
    Inherits EventArgs

#Region "Properties"

    Private ReadOnly _newState As Boolean = False

    Public ReadOnly Property NewState As Boolean
        Get
            Return _newState
        End Get
    End Property

#End Region

#Region ".Ctor"

    Public Sub New()
    End Sub

    Public Sub New(ByVal newState As Boolean)
        Me._newState = newState
    End Sub

#End Region

End Class
