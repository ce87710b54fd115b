' Event data bundling a print task, a print action and the ids of the orders to print; all three
' are set by the constructor and stay writable afterwards.
Imports PRIDARIX.CyriVik.Printing
Namespace Events
Public Class PrintOrderEventArgs
    Public Sub New(printTask As PrintManager.PrintTasks, printAction As PrintManager.PrintActions, orderIds As IEnumerable(Of Guid))
        Me.PrintTask = printTask
        Me.PrintAction = printAction
        Me.OrderIds = orderIds
    End Sub


    Property OrderIds As IEnumerable(Of Guid)
    Property PrintTask As PrintManager.PrintTasks
    Property PrintAction As PrintManager.PrintActions


End Class
End Namespace
