''' <summary>
''' Two application exceptions: one for an authentication that cannot take place, and one that also
''' carries an order count, 0 unless the two-argument constructor sets it.
''' </summary>
Public Class AuthenticationNotPossibleException
  Inherits ApplicationException

  Public Sub New(ByVal message As String)
    MyBase.New(message)
  End Sub

End Class

Public Class OrdersCountException
  Inherits ApplicationException

#Region "Felder"
  Private orders As Integer
#End Region


  Public Sub New(ByVal message As String)
    Me.New(message, 0)
  End Sub

  Public Sub New(ByVal message As String, ByVal ordersCount As Integer)
    MyBase.New(message)
    Me.orders = ordersCount
  End Sub

  Public ReadOnly Property OrdersCount() As Integer
    Get
      Return Me.orders
    End Get
  End Property


End Class
