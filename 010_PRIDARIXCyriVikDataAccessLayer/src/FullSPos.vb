''' <summary>
''' A closure position number with its indicator (prefix), e.g. "A" and 3 for the group key A3.
''' </summary>
Public Class FullSPos

    Private ReadOnly _spos As Integer
    Private ReadOnly _indicator As String

    Public Sub New(ByVal spos As Integer, ByVal indicator As String)
        _spos = spos
        _indicator = indicator
    End Sub

    Public ReadOnly Property Spos() As Integer
        Get
            Return _spos
        End Get
    End Property

    ''' <summary>
    ''' The prefix, or Nothing for a position without one.
    ''' </summary>
    Public ReadOnly Property Indicator() As String
        Get
            Return _indicator
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return _indicator & _spos.ToString()
    End Function

End Class
