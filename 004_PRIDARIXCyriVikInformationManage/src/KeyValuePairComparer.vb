' Orders string key/value pairs by key alone: pairs with a Nothing key come first, then pairs
' whose key equals the localized combo box null text, then all others in ordinal order.
Imports PRIDARIX.CyriVik.Localisation

''' <summary>
''' Kann benutzt werden, um die Pairs einer  <see cref="SortedList(TKey, TValue)" />  intelligent zu sortieren.
''' </summary>
Public Class KeyValuePairComparer
    Implements IComparer(Of KeyValuePair(Of String, String))

    Public Function Compare(x As KeyValuePair(Of String, String), y As KeyValuePair(Of String, String)) As Integer Implements IComparer(Of KeyValuePair(Of String, String)).Compare
        Dim retval As Integer
        If x.Key Is Nothing Then
            If y.Key Is Nothing Then
                retval = 0
            Else
                retval = -1
            End If
        Else
            If y.Key Is Nothing Then
                retval = 1
            Else
                ' The null-text check runs only after both keys are known to be non-Nothing, so
                ' Equals is never called on Nothing.
                If x.Key.Equals(Properties.Resources.ComboBoxNullText) Then
                    If y.Key.Equals(Properties.Resources.ComboBoxNullText) Then
                        retval = 0
                    Else
                        retval = -1
                    End If
                Else
                    If y.Key.Equals(Properties.Resources.ComboBoxNullText) Then
                        retval = 1
                    Else
                        ' Ordinal comparison is case-sensitive by character code, so "B" sorts
                        ' before "a"; values are never compared, so pairs with equal keys give 0.
                        retval = String.Compare(x.Key, y.Key, StringComparison.Ordinal)
                    End If
                End If
            End If
        End If
        Return retval
    End Function
End Class
