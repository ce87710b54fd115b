''' <summary>
''' Translates cylinder type codes between free-form strings, the ECylinderType enum,
''' slash-separated display strings and an EFunction value, and classifies types as electronic or
''' mechanic. Text is normalized before matching, and ConvertFrom(ECylinderType) produces strings
''' that parse back to the same value; ECylinderType.None serves as the fallback for unknown or null
''' input.
''' </summary>
Public Class ECylinderTypeConverter
    Public Shared Function ConvertFrom(value As String) As ECylinderType
        If IsNothing(value) Then Return ECylinderType.None
        ' Separators, the digits 1–3 and uppercase PLUS are stripped before upper-casing, so
        ' "E/M2" becomes "EM", but "e/m plus" ends as "EM PLUS" and yields None.
        value = value.Replace("/", "")
        value = value.Replace("1", "")
        value = value.Replace("2", "")
        value = value.Replace("3", "")
        value = value.Replace("PLUS", "")
        value = value.ToUpper()
        Select Case value
            Case "MM", "DD" : Return ECylinderType.MM
            Case "M", "0", "D" : Return ECylinderType.M
            Case "E", "B", "G" : Return ECylinderType.E
            Case "EM", "ED" : Return ECylinderType.EM
            Case "ME" : Return ECylinderType.ME
            Case "EE" : Return ECylinderType.EE
            Case Else : Return ECylinderType.None
        End Select
    End Function
    Public Shared Function ConvertFrom(value As ECylinderType) As String
        Select Case value
            Case ECylinderType.MM : Return "M/M"
            Case ECylinderType.M : Return "M"
            Case ECylinderType.E : Return "E"
            Case ECylinderType.EM : Return "E/M"
            Case ECylinderType.ME : Return "M/E"
            Case ECylinderType.EE : Return "E/E"
        End Select
        ' Reached for None or any value without a case, so callers may receive Nothing.
        Return Nothing
    End Function
    Public Shared Function ConvertFrom2(eCylinderType As ECylinderType) As EFunction
        Select Case eCylinderType
            ' A single E maps to Inside, the same as EM, while ME gives Outside.
            Case ECylinderType.E : Return EFunction.Inside
            Case ECylinderType.M : Return EFunction.None
            Case ECylinderType.EM : Return EFunction.Inside
            Case ECylinderType.ME : Return EFunction.Outside
            Case ECylinderType.EE : Return EFunction.Both
            Case ECylinderType.MM : Return EFunction.None
            Case Else : Return EFunction.None
        End Select
    End Function

    ''' <summary>
    ''' None is neither electronic nor mechanic.
    ''' </summary>
    Public Shared Function IsElectronicType(type As ECylinderType) As Boolean
        Return {ECylinderType.E, ECylinderType.EE, ECylinderType.EM, ECylinderType.ME}.Contains(type)
    End Function
    Public Shared Function IsMechanicType(type As ECylinderType) As Boolean
        Return {ECylinderType.M, ECylinderType.MM}.Contains(type)
    End Function
End Class
