''' <summary>
''' Authentication progress in three steps, numbered 0 to 2 in order.
''' </summary>
Public Enum AuthStatus
  Angelegt = 0
  InBearbeitung = 1
  Authentifiziert = 2
End Enum
