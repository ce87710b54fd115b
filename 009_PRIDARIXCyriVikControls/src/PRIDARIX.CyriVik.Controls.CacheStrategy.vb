''' <summary>
''' NoCache is 0 and is the default when nothing is set.
''' </summary>
Public Enum CacheStrategy
    NoCache
    CacheAll
    ' The names the main window (008) manages its views by: one instance, disposed on leaving, or cached.
    SingleInstance = NoCache
    Cache = CacheAll
End Enum
