' Codes for the functions matrix: what a click hit, where a header sits, and which function bits a
' cell carries.
Namespace FunctionsMatrix

  Public Enum ClickAction As Integer
    None = 0
    Header = 1
    SLA = 2
    Description = 3
    SchlArt = 4
    SPos = 5
  End Enum

  <Flags()>
  Public Enum HeaderPosition As Integer
    Middle = 0
    First = 1
    Last = 2
  End Enum

  <Flags()>
  Public Enum MatrixFunction As Integer
    None = 0
    Mechanical = 1
    ElOutside = 2
    ElInside = 4
    Inactive = 8
    ''' <summary>
    ''' The combined values are bit sums: ElBoth = 2+4, ElInsideFunction = 1+4, and All = 7, which
    ''' leaves out Inactive.
    ''' </summary>
    ElBoth = 6
    ElInsideFunction = 5
    ElOutsideFunction = 3
    All = 7
  End Enum

End Namespace
