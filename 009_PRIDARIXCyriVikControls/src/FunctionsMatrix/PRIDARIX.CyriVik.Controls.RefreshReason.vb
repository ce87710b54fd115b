' Flag set of refresh causes; its one member has bit value 2.
Namespace FunctionsMatrix
    <Flags()> _
    Public Enum RefreshReason
        VisualStylesChanged = 1 << 1
    End Enum
End Namespace
