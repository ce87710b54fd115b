<Flags()>
Public Enum EFunction
    None
    Inside
    Outside
    ''' <summary>
    ''' Implicit values: Both is 3, equal to Inside Or Outside; NotSet is 4.
    ''' </summary>
    Both
    NotSet
End Enum
