Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag

Namespace Events
    ''' <summary>
    ''' EventArgs for errors happened on database update
    ''' </summary>
    Public Class UpdateErrorEventArgs
        Inherits EventArgs


        ''' <summary>
        ''' Carries the whole order dataset rather than a single failing row.
        ''' </summary>
        Public Property Order As CyriVik.DataAccessLayer.DsAuftrag


        Public Sub New(ByVal order As CyriVik.DataAccessLayer.DsAuftrag)
            Me.Order = order
        End Sub

    End Class

End Namespace
