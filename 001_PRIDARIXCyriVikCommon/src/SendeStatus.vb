''' <summary>
''' Sending an order either reports it sent or reports it as already present.
''' </summary>
Public Enum SendeStatus As Integer

  AuftragGesendet = 0

  AuftragBereitsVorhanden = 1

    ' Names the order logic (004) uses.
    OK = AuftragGesendet
End Enum
