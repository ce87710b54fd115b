' Maps a Frequency to the interval between occurrences. Unknown gives TimeSpan.MinValue, Never
' gives TimeSpan.MaxValue, and any unlisted value throws IndexOutOfRangeException.
Namespace Enums
    Public Module FrequncyHelper

        Public Function GetTimespan(f As Frequency) As TimeSpan
            Select Case f
                Case Frequency.Unknown
                    Return TimeSpan.MinValue
                Case Frequency.Daily
                    Return New TimeSpan(1, 0, 0, 0)
                Case Frequency.Weekly
                    Return New TimeSpan(7, 0, 0, 0)
                Case Frequency.Monthly
                    ' Monthly is a fixed 30 days, not a calendar month.
                    Return New TimeSpan(30, 0, 0, 0)
                Case Frequency.Never
                    Return TimeSpan.MaxValue
                Case Else
                    Throw New IndexOutOfRangeException
            End Select
        End Function

    End Module
End Namespace
