' Returns the localized text of a ReturnReason through EnumHelper, passing no explicit culture.
Namespace Enums
    Public Module ReturnReasonModule

        Public Function GetLocalizedText(reason As ReturnReason) As String
            Return EnumHelper.GetLocalizdText(Of ReturnReason)(reason)
        End Function

    End Module
End Namespace
