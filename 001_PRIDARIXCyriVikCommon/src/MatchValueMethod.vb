''' <summary>
''' Describes the way strings should be compared.
''' </summary>
''' <seealso cref="StringFilter" />
<Flags()>
Public Enum MatchValueMethod
  ''' <summary>
  ''' Value must be equal to the compare value.
  ''' </summary>
  Exact = 0
  ''' <summary>
  ''' Value must contain the compare value.
  ''' </summary>
  Contains = 1 << 0
  ''' <summary>
  ''' Preferred name for <see cref="Contains" />.
  ''' </summary>
  Unsharp = Contains
  ''' <summary>
  ''' Names the callers use for the same rules; matching ignores case in any case.
  ''' </summary>
  None = Exact
  EqualsIgnoringCase = Exact
  EqualIgnoreCase = Exact
  ContainsIgnoringCase = Contains
End Enum
