' Stand-in for Gnet.Record of the security-card reader device library (see SerialClient.vb):
' one swiped card as the device stores it.
Namespace Gnet
    Public Class Record
        Public Sub New(number As Integer, recordDate As DateTime, track1 As String)
            Me.Number = number
            Me.RecordDate = recordDate
            Me.Track1 = track1
        End Sub

        Public ReadOnly Property Number As Integer
        Public ReadOnly Property RecordDate As DateTime
        Public ReadOnly Property Track1 As String
    End Class
End Namespace
