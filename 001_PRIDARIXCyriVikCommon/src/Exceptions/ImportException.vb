' User error raised during import that can carry a rectangular range and a color. Range stays
' Rectangle.Empty and Farbe stays Color.White unless a constructor supplies them; the
' message-only, inner-exception and serialization constructors keep both defaults.
Namespace Exceptions
    Public Class ImportException
        Inherits UserErrorException

#Region "Properties"

        Private _Range As Rectangle = Rectangle.Empty

        Private _Farbe As Color = Color.White

        Public ReadOnly Property Range As Rectangle
            Get
                Return _Range
            End Get
        End Property

        Public ReadOnly Property Farbe As Color
            Get
                Return _Farbe
            End Get
        End Property

#End Region

#Region ".CTor"

        Sub New()
            _Range = Rectangle.Empty
        End Sub

        Public Sub New(ByVal message As String, Optional ByVal farbe As Color = Nothing)
            MyBase.New(message)

            ' An omitted color arrives as the default Color, whose Name is "0", so in that case
            ' White is kept.
            If farbe.Name <> "0" Then
                _Farbe = farbe
            End If
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub


        ''' <summary>
        ''' The range is stored as given; the color stays White.
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal range As Drawing.Rectangle)
            MyBase.New(message)
            _Range = range
        End Sub

        ''' <summary>
        ''' x and y are the top-left corner, and width and height default to 1, so (msg, 3, 5)
        ''' stores the 1x1 rectangle at (3, 5).
        ''' </summary>
        Public Sub New(ByVal message As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal width As Integer = 1, Optional ByVal height As Integer = 1, Optional ByVal farbe As Color = Nothing)
            MyBase.New(message)
            _Range = New Rectangle(x, y, width, height)

            If farbe.Name <> "0" Then
                _Farbe = farbe
            End If
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception, ByVal range As Drawing.Rectangle)
            MyBase.New(message, innerException)
            _Range = range
        End Sub

#End Region

    End Class
End Namespace
