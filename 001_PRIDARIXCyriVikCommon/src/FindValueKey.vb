''' <summary>
'''   Contains the different "keys" for the generic object code to find values on varies "sender"
''' </summary>
Public Enum FindValueKey
  ''' <summary>
  '''   No key
  ''' </summary>
  None
  ''' <summary>
  '''   Schliessungsnummer key in the matrix value collection
  ''' </summary>
  ClosureNo
  ''' <summary>
  '''   Organisationskennzeichen key on varies sender
  ''' </summary>
  Org
  ''' <summary>
  '''   Markingskennzeichen key on varies sender
  ''' </summary>
  Marking
  ''' <summary>
  '''   Markingskennzeichen key on the Plus-Cliq object
  ''' </summary>
  MarkingPlusCliq
  ''' <summary>
  '''   Markingskennzeichen key on the Verso object
  ''' </summary>
  MarkingVerso
  ''' <summary>
  '''   Markingskennzeichen key on the E-Cliq object
  ''' </summary>
  MarkingECliq
    ' Names the order logic (004) uses.
    Closure = ClosureNo
    ClosureNr = ClosureNo
    MarkingPridarix = Marking
    Mark
    EclosureNr
    Espos
End Enum
