Namespace Configuration.AppConfig

#Region "Enums"
  ''' <summary>
  ''' The Runtime namespace declares the same enums with the same values. They are separate types,
  ''' so converting between them needs an integer cast.
  ''' </summary>
  Public Enum ConfigurationElementState
    None
    Enabled
    Active
    Disabled
  End Enum

  Public Enum DatabaseChangingState
    Preparing = 0
    Execute = 1
    Commit = 2
    Commited = 3
    Rollback = 4
    ''' <summary>
    ''' The names the handlers use: Check while infos are collected, Question once the user has
    ''' answered, BeforeCommit during Commit, Finished when committed, AbortandRestart on rollback.
    ''' </summary>
    Check = Preparing
    Question = Execute
    BeforeCommit = Commit
    Finished = Commited
    AbortandRestart = Rollback
  End Enum

#End Region

  Public Delegate Sub DatabaseChangingDelegate(ByVal e As DatabaseChangingArgs)

End Namespace
