' Adds the constructor and the per-instance state for validating all rows, a running flag and a
' cancellation source, to this partial view.
Imports System.Threading
Partial Public Class MainView_Orders
    Inherits MainViewBase

#Region "Members"

    Private _validationAllRowsRunning As Boolean = False
    Private _validationCancel As New CancellationTokenSource()

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
