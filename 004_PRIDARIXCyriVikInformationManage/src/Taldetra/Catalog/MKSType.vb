Namespace Taldetra.Catalog

    Public Class MKSType
        ''' <summary>
        ''' Id alone decides both operators, so two instances with different Name or Description
        ''' compare equal.
        ''' </summary>
        Public Property Id As Integer
        Public Property Name As String
        Public Property Description As String

        ''' <summary>
        ''' Compares Id only. A Nothing operand throws NullReferenceException.
        ''' </summary>
        Public Shared Operator =(a As MKSType, b As MKSType) As Boolean
            Return a.Id = b.Id
        End Operator

        ''' <summary>
        ''' VB requires = and &lt;&gt; to be declared as a pair; this one also reads Id from both
        ''' operands.
        ''' </summary>
        Public Shared Operator <>(a As MKSType, b As MKSType) As Boolean
            Return (a.Id <> b.Id)
        End Operator

    End Class

End Namespace
