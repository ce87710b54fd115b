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
End Enum
