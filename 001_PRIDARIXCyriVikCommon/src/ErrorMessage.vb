''' <summary>
''' Pairs a numeric message code with its text, both fixed at construction and exposed read-only; a
''' Nothing message is stored as String.Empty, so Message never returns Nothing.
''' </summary>
Public Class ErrorMessage

#Region "Properties"

    Private _number As Integer

    Private _message As String

    Public ReadOnly Property Number As Integer
        Get
            Return _number
        End Get
    End Property

    Public ReadOnly Property Message As String
        Get
            Return _message
        End Get
    End Property

#End Region

#Region ".Ctor"

    Public Sub New(ByVal number As Integer, ByVal message As String)
        _number = number
        If message Is Nothing Then
            _message = String.Empty
            Return
        End If
        _message = message
    End Sub

#End Region

End Class
