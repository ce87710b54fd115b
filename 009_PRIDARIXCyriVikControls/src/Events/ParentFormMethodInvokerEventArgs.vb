Namespace Events
Public Class ParentFormMethodInvokerEventArgs
    Inherits EventArgs

    Public Enum Method
        FileImport
        CheckOrder
        DeleteOrder
        ExcelExport
        SchlExpress
        ZylExpress
        NeuExpress
        ReadSika
        SamLockChartData
        PositionenAnzeigen
        CreateDataRequest
        CreateSilcaFile
        SendOrder
        CliqCloneWizard
        CliqReturnAnnouncementWizard
    End Enum

    Public Sub New(
    methodName As Method)
        Me.MethodName = methodName
    End Sub

    ''' <summary>
    ''' Only MethodName is set by the constructor. SchlNr, Anlagennummer, Sicherungskarte and
    ''' OrderIds stay Nothing unless whoever raises the event fills them.
    ''' </summary>
    ReadOnly Property MethodName As Method
    Property SchlNr As String
    Property Anlagennummer As String
    Property Sicherungskarte As InformationManager.Sika
    Property OrderIds As IEnumerable(Of Guid)

End Class
End Namespace
