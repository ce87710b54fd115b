''' <summary>
''' NoCache is 0 and is the default when nothing is set.
''' </summary>
Public Enum CacheStrategy
    NoCache
    CacheAll
End Enum
