''' <summary>
''' Hilfsmethoden für AnlagenTyp.
''' </summary>
Public Module AnlagenTypExtensions

  ''' <summary>
  ''' Testet ob der übergebene AnlagenTyp ein PRIDARIX-Matrix-Basic-Typ ist.
  ''' </summary>
  <System.Runtime.CompilerServices.Extension()>
  Public Function IsPridarixBasic(typ As AnlagenTyp) As Boolean
    ' Tests for exact equality, so PlusCliq combined with any further flag returns False.
    Return (typ = AnlagenTyp.MatrixClassic OrElse typ = AnlagenTyp.PlusCliq)
  End Function

  ''' <summary>
  ''' Testet ob source die Flags von flags enthält.
  ''' </summary>
  ''' <remarks><c>HasAllFlags(AnlagenTyp.Verso, (AnlagenTyp.SpalteZyl Or AnlagenTyp.SpalteSchl))</c> ergibt <c>False</c>, während
  ''' <c>HasAllFlags((AnlagenTyp.Verso Or AnlagenTyp.SpalteZyl Or AnlagenTyp.SpalteSchl), (AnlagenTyp.SpalteZyl Or AnlagenTyp.SpalteSchl))</c> <c>True</c> ergibt. 
  ''' </remarks>
  Public Function HasAllFlags(source As AnlagenTyp, flags As AnlagenTyp) As Boolean
    ' An empty flags value always gives True. Example: PlusCliq (55) And MatrixClassic (23) =
    ' 23, so the result is True.
    Return ((source And flags) = flags)
  End Function

End Module
