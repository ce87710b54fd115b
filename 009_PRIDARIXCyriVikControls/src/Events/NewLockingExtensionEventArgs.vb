' Event data naming a locking-extension action together with the order rows it applies to. Order
' is derived from whichever row is set, preferring LockingPlan over EGroup, and is Nothing when
' neither is set. The e-group constructor also fills LockingPlan when the e-group's order holds
' exactly one head row. That constructor therefore needs a non-Nothing eGroup, because it reads
' Order immediately.
Namespace Events
Public Class NewLockingExtensionEventArgs

    Public Enum Method
        NewLockingExtension
        NewPlusCliqExtension
        NewExtensionForElectronicGroup
        NewMKSAsCopy
        CreateNewDocuOnlyOrder
        PlanpositionenAbrufen
        OrderParts
        ' Other names of the same methods: callers use the names above.
        NewMKS = NewMKSAsCopy
        CreateDocuOnly = CreateNewDocuOnlyOrder
        ReadLockingMarking = PlanpositionenAbrufen
    End Enum

    Property Sicherungskarte As InformationManager.Sika
    Property LockingPlan As DataAccessLayer.DsAuftrag.AuftragsKopfRow
    Property EGroup As DataAccessLayer.DsAuftrag.EGruppenRow
    ReadOnly Property MethodName As Method

    ReadOnly Property Order As DataAccessLayer.DsAuftrag
        Get
            ' LockingPlan wins when both rows are set, so the order comes from the head row's
            ' dataset.
            If LockingPlan IsNot Nothing Then
                Return DirectCast(LockingPlan.Table.DataSet, DataAccessLayer.DsAuftrag)
            ElseIf EGroup IsNot Nothing Then
                Return DirectCast(EGroup.Table.DataSet, DataAccessLayer.DsAuftrag)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Sub New(
        methodName As Method,
        lockingPlan As DataAccessLayer.DsAuftrag.AuftragsKopfRow)
        Me.MethodName = methodName
        Me.LockingPlan = lockingPlan
        Me.EGroup = Nothing
    End Sub

    Public Sub New(
        methodName As Method,
        eGroup As DataAccessLayer.DsAuftrag.EGruppenRow)
        Me.MethodName = methodName
        Me.LockingPlan = Nothing
        Me.EGroup = eGroup
        Dim orderDs = Order
        ' Head row found: with 1 row LockingPlan is set to it; with 0 or 2 or more rows
        ' LockingPlan stays Nothing.
        If orderDs.AuftragsKopf.Count = 1 Then Me.LockingPlan = orderDs.AuftragsKopf(0)
    End Sub
End Class
End Namespace
