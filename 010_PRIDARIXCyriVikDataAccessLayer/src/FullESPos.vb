''' <summary>
''' An electronic closure position: its number and its kind.
''' </summary>
Public Class FullESPos

    Private ReadOnly _esPos As Integer
    Private ReadOnly _type As ESchliessungsArt

    Public Sub New(ByVal esPos As Integer, ByVal type As ESchliessungsArt)
        _esPos = esPos
        _type = type
    End Sub

    Public ReadOnly Property ESPos() As Integer
        Get
            Return _esPos
        End Get
    End Property

    Public ReadOnly Property Type() As ESchliessungsArt
        Get
            Return _type
        End Get
    End Property

    ''' <summary>
    ''' The prefix; a numbered position carries none, so this is Nothing.
    ''' </summary>
    Public ReadOnly Property Indicator() As String
        Get
            Return Nothing
        End Get
    End Property

End Class
