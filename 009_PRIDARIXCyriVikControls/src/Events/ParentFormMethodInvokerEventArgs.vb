' Event data asking a parent form to run one of the listed actions. MethodName is fixed by the
' constructor. SchlNr, Anlagennummer, Sicherungskarte and OrderIds can be set afterwards, and
' which of them a handler reads depends on the chosen method.
Namespace Events
Public Class ParentFormMethodInvokerEventArgs
    Inherits EventArgs

    Public Enum Method
        ImportFile
        CheckOrder
        DeleteCurrentOrder
        ExcelExport
        ShowSchlExpress
        ShowZylExpress
        ShowNeuExpress
        FetchSecurityCard
        ExportSamData
        SelectOrderItemsView
        SendRequestForLockingPlan
        CreateSilcaDat
        SendOrders
        CliqCloneWizard
        CliqReturnAnnouncementWizard
        ' Other names of the same methods: callers use the names above.
        FileImport = ImportFile
        DeleteOrder = DeleteCurrentOrder
        SchlExpress = ShowSchlExpress
        ZylExpress = ShowZylExpress
        NeuExpress = ShowNeuExpress
        ReadSika = FetchSecurityCard
        SamLockChartData = ExportSamData
        PositionenAnzeigen = SelectOrderItemsView
        CreateDataRequest = SendRequestForLockingPlan
        CreateSilcaFile = CreateSilcaDat
        SendOrder = SendOrders
        ShowCLIQWizard1 = CliqCloneWizard
        ShowCLIQWizard2 = CliqReturnAnnouncementWizard
    End Enum

    Public Sub New(
    methodName As Method)
        Me.MethodName = methodName
    End Sub

    ReadOnly Property MethodName As Method
    Property SchlNr As String
    Property Anlagennummer As String
    Property Sicherungskarte As InformationManager.Sika
    Property OrderIds As IEnumerable(Of Guid)

End Class
End Namespace
