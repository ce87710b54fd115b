' Gathers the restrictions behind one failed rule check, together with the kind of failure. It
' exposes them as an enumerable sequence, so callers can iterate over the restrictions directly.
Namespace Taldetra.Catalog

    Public Class AttributeCheckError
        Implements IEnumerable(Of Restriction)

        Private ReadOnly _restrictions As New List(Of Restriction)

        Public Property Type As CheckErrorType

        Public Sub Add(restriction As Restriction)
            _restrictions.Add(restriction)
        End Sub

        ''' <summary>
        ''' True for exactly one restriction. Zero or several restrictions give False.
        ''' </summary>
        Public Function HasSingleValue() As Boolean
            Return _restrictions.Count = 1
        End Function

        ''' <summary>
        ''' Both enumerators hand out the internal list's enumerator, so calling Add while iterating
        ''' makes the next step throw.
        ''' </summary>
        Public Function IEnumerable_GetEnumerator() As System.Collections.Generic.IEnumerator(Of Restriction) Implements System.Collections.Generic.IEnumerable(Of Restriction).GetEnumerator
            Return _restrictions.GetEnumerator()
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return _restrictions.GetEnumerator()
        End Function
    End Class



End Namespace
