' A restriction rule that inverts the result of validation. The check passes when the values do
' not match its restriction and fails when they do. Its failures are reported as Deny check
' errors.
Namespace Taldetra.Catalog

    Public Class DenyRule
        Inherits RestrictionRule

        Public Sub New(owner As Item)
            MyBase.New(owner)
        End Sub

        ''' <summary>
        ''' RestrictionMismatch yields True and Success yields False. Any other result throws
        ''' NotSupportedException.
        ''' </summary>
        Protected Overrides Function ReturnAttributeValidationResult(result As ValidationResult, Optional restriction As Restriction = Nothing) As Boolean
            Select Case result
                Case ValidationResult.RestrictionMismatch
                    Return True
                Case ValidationResult.Success
                    Return False
                Case Else
                    Throw New NotSupportedException($"Unknown validation result {result}.")
            End Select
        End Function

        Protected Overrides Function CreateCheckError() As AttributeCheckError
            Return New AttributeCheckError With {
                .Type = CheckErrorType.Deny
            }
        End Function

    End Class

End Namespace
