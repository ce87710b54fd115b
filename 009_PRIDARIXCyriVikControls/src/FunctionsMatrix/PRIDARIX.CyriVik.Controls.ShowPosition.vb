' Names the four sides where something is shown, with Bottom as 0.
Namespace FunctionsMatrix
    Public Enum ShowPosition
        Bottom
        Top
        Right
        Left
    End Enum
End Namespace
