' Paste-checking types: a per-cell checker under a PasteSpecification, a modifier that rewrites
' input or flags a skip, a display style callback, and flag sets for paste message buttons and
' results.
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common
Public Delegate Sub DisplayStyleChanedDelegate(ByVal notificationInfo As DisplayStyleChanedNotification)


Public Delegate Function PasteChecker(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal input As String, ByVal specification As PasteSpecification) As Boolean

Public Delegate Function CellValueModifyer(ByVal specification As PasteSpecification, ByVal input As String, ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByRef skip As Boolean) As String

<Flags()> _
Public Enum PasteCheckMessageButtons
    Cancel = 1
    Cut = 2
    Overflow = 4
    Skip = 8
    SkipAll = 16
    ApplyToAll = 32
    CutOverflowSkipToAll = (2 Or 4 Or 8 Or 32)
    CutSkipCancelToAll = 1 Or 2 Or 8 Or 32
    SkipSkipAllCancel = 1 Or 8 Or 16
End Enum

<Flags()> _
Public Enum PasteCheckMessageResult
    ''' <summary>
    ''' Cancel is 0, so only an equality test detects it; ApplyToAll here is 8 rather than the
    ''' buttons' 32, so values cannot be cast between the two enums.
    ''' </summary>
    Cancel = 0
    Skip = 1
    Cut = 2
    CutWithOverflow = 4
    ApplyToAll = 8
    SkipAll = 1 Or 8
    CutAll = 2 Or 8
    CutAllWithOverflow = 4 Or 8
End Enum
