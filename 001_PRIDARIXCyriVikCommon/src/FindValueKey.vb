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
    ' The marking the position search of the screens (009) looks in, by plant kind: an electronic
    ' closure's marking, the Verso marking, the letters of a mechanical closure.
    MarkingType = MarkingPridarix
    MarkingA5 = MarkingVerso
    MarkingLetters = Marking
End Enum
