''' <summary>
''' What guides pasting clipboard values into one grid column (WindowsClipboard.Paste and its
''' PasteFromClipboardWorker): the check each value must pass, the message and buttons shown when
''' it fails, the user's answer, how a failing value is modified, how a value is written to its
''' cell and how a missing row is added.
''' </summary>
Public Class PasteSpecification

    Public Property Check As PasteChecker
    Public Property ValueModifyer As CellValueModifyer
    Public Property ValueSetter As CellValueSetter
    Public Property RowAdder As GridRowAdder

    ''' <summary>The longest value the column takes (0: no limit for the checks).</summary>
    Public Property MaxLength As Integer
    ''' <summary>Written in place of an empty clipboard value before it is checked.</summary>
    Public Property EmptyValueReplacement As String
    Public Property MessageButtons As PasteCheckMessageButtons
    Public Property FormatMessage As String
    Public Property MessageAppendix As String
    ''' <summary>The user's answer to the last failed check; with ApplyToAll it holds for the rest.</summary>
    Public Property CheckMessageResult As PasteCheckMessageResult

    Public ReadOnly Property HasRowAdder As Boolean
        Get
            Return RowAdder IsNot Nothing
        End Get
    End Property

    ''' <summary>A value passes when there is no check.</summary>
    Public Function CheckValue(columnIndex As Integer, rowIndex As Integer, input As String) As Boolean
        If Check Is Nothing Then Return True
        Return Check(columnIndex, rowIndex, input, Me)
    End Function

    ''' <summary>Without a modifier the value stays as it is.</summary>
    Public Function ModifyCellValue(specification As PasteSpecification, input As String, columnIndex As Integer, rowIndex As Integer, ByRef skip As Boolean) As String
        If ValueModifyer Is Nothing Then Return input
        Return ValueModifyer(specification, input, columnIndex, rowIndex, skip)
    End Function

    ''' <summary>Without a setter no value is written.</summary>
    Public Function SetCellValue(columnIndex As Integer, rowIndex As Integer, value As String) As Boolean
        If ValueSetter Is Nothing Then Return False
        Return ValueSetter(columnIndex, rowIndex, value)
    End Function

    Public Function AddRow() As Boolean
        If RowAdder Is Nothing Then Return False
        Return RowAdder.Invoke()
    End Function

End Class
