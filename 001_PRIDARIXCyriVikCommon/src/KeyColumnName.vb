''' <summary>
''' Holds string constants used as the names of key columns. Several identifiers are German while
''' their values are English, such as BEZEICHNUNG for "Description" and MENGE for "Quantity", so a
''' column must be looked up by the value and not by the identifier.
''' </summary>
Public Class KeyColumnName
    Public Const POSITION_TREE As String = "PositionTreeValue"
    Public Const EGROUP_TREE As String = "EGroupTreeValue"
    Public Const ECLOSURE_TREE As String = "EClosureTreeValue"
    Public Const SPOS As String = "SPos" ' fortlaufende Positionnummer, für Position vom Typ Mehrfachangebot verwendet
    Public Const SCHL_NR As String = "ClosureNumber"
    Public Const MARKING As String = "Marking"
    Public Const ALT_MARKING As String = "AltMarking"
    Public Const BEZEICHNUNG As String = "Description"
    Public Const ARTIKEL As String = "Features"
    Public Const REIDENFARBE As String = "ColorMark"
    Public Const SOBEZ As String = "SpecialMark"
    Public Const MENGE As String = "Quantity"
    Public Const SCHLUESSEL_TYP As String = "ClosureType"
    Public Const LIEFERDATUM As String = "DeliveryDate"
    Public Const ORG As String = "Org"
    Public Const MARK As String = "Mark"
    Public Const ComplaintReason As String = "ComplaintReason"
End Class
