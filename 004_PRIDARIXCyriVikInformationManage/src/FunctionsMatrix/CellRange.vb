Namespace FunctionsMatrix
    ''' <summary>
    ''' A rectangle of matrix cells given by two corner cells in either order. Left/Top are the
    ''' smaller and Right/Bottom the larger column and row indices, all inclusive.
    ''' </summary>
    Public Class CellRange
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer

        Public Sub New(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
            Left = Math.Min(x1, x2)
            Right = Math.Max(x1, x2)
            Top = Math.Min(y1, y2)
            Bottom = Math.Max(y1, y2)
        End Sub

        Public ReadOnly Property TopLeft As Point
            Get
                Return New Point(Left, Top)
            End Get
        End Property

        Public ReadOnly Property CountX As Integer
            Get
                Return Right - Left + 1
            End Get
        End Property

        Public Shared Operator =(ByVal a As CellRange, ByVal b As CellRange) As Boolean
            If a Is Nothing OrElse b Is Nothing Then Return a Is b
            Return a.Left = b.Left AndAlso a.Top = b.Top AndAlso a.Right = b.Right AndAlso a.Bottom = b.Bottom
        End Operator

        Public Shared Operator <>(ByVal a As CellRange, ByVal b As CellRange) As Boolean
            Return Not a = b
        End Operator
    End Class
End Namespace
