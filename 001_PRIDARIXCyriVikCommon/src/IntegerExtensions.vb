''' <summary>
''' Computes the highest common factor of two integers with Euclid's repeated remainders, swapping
''' first so the larger is divided by the smaller.
''' </summary>
Public Module IntegerExtensions
    Public Function HCF(m As Integer, n As Integer) As Integer
        If m < n Then
            Dim temp As Integer = m
            m = n
            n = temp
        End If

        Dim result As Integer

        While True
            ' A zero n, as in HCF(5, 0), throws DivideByZeroException here; HCF(12, 18) gives 18
            ' Mod 12 = 6, then 12 Mod 6 = 0, returning 6.
            result = m Mod n

            If result = 0 Then
                HCF = n
                Exit Function
            End If

            m = n
            n = result
        End While
    End Function
End Module
