''' <summary>
''' Row change bits that combine; All (7) is Added, Modified and Deleted together.
''' </summary>
<Flags()>
Public Enum RowChangeState
    None = 0
    Added = 1
    Modified = 2
    Deleted = 4
    All = 7
End Enum
