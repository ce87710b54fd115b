''' <summary>
''' Tests on a Boolean that may be null, as the screens (009) call them.
''' </summary>
Public Module NullableBooleanExtensions

    ''' <summary>
    ''' True when the value is null or False.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsNullOrFalse(ByVal value As Boolean?) As Boolean
        Return Not value.GetValueOrDefault()
    End Function

End Module
