' Background worker that fills an order data set supplied by the caller with the orders for a list
' of header IDs, and reports the outcome through the work result.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.DataAccessLayer

Namespace ProgressBarDlg
    Public Class LoadOrdersWorker
        Inherits ProgressBarDialogWorker

        Private _auftragKopfIDs As List(Of Guid)
        ''' <summary>
        ''' The caller's data set is filled in place, so the caller reads the loaded rows from its
        ''' own reference.
        ''' </summary>
        Private _auftragDsRef As DsAuftrag

        Public Sub New(ByVal dialog As frmProgressBar, ByVal auftragKopfIDs As List(Of Guid), ByVal auftragDs As DsAuftrag)
            MyBase.New(dialog)
            _auftragKopfIDs = auftragKopfIDs
            _auftragDsRef = auftragDs
        End Sub

        Public Overrides Sub InitControl(ByVal label As System.Windows.Forms.Label, ByVal progressBar As System.Windows.Forms.ProgressBar)
            label.Text = "Loading all orders"
        End Sub

        Public Overrides Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
            Dim infoManager = InformationManager.InfoManager.Current
            Try
                infoManager.DbManager.OrderManager.LoadOrdersByAuftragsKopfIds(_auftragDsRef, _auftragKopfIDs)
                e.Result = LoadOrdersResult.Success
            Catch ex As Exception
                ' On failure the exception and the flag are kept on the worker and the result is
                ' set as well, so the caller can check either one.
                LastException = ex
                Failure = True
                e.Result = LoadOrdersResult.Failure
            End Try
        End Sub

    End Class
End Namespace
