''' <summary>
''' Purpose: List locked orders from other users and give the user
'''          the possibility to unlock offline locked orders.
'''</summary>
Public Class frmUnlockOrder
    Inherits Controls.CyriVikFormBase

    ''' <summary>
    ''' Standard constructor.
    ''' </summary>
    ''' <remarks>Do not place any initialisation functionality here. Use the the Load Event
    ''' for this purpose.</remarks>
    Public Sub New()

        ' This call is required by the Windows Form designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The unlock button is enabled only while at least one row is selected, so the click handler
    ''' never runs on an empty selection.
    ''' </summary>
    Private Sub dgLockedOrders_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLockedOrders.SelectionChanged
        btnUnlockOrder.Enabled = dgLockedOrders.SelectedRows.Count > 0
    End Sub

    Private Sub frmUnlockOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The grid shows only its designer-defined columns, whose headers are localised below;
        ' auto generation is off so the table's other columns, such as AuftragsKopfId, do not
        ' appear.
        dgLockedOrders.AutoGenerateColumns = False

        Me.MatrixAuftragsNr.HeaderText = Localisation.Properties.Resources.DataGridColumn_MatrixAuftragsNr
        Me.Kommission.HeaderText = Localisation.Properties.Resources.DataGridColumn_Commission
        Me.HBN.HeaderText = Localisation.Properties.Resources.DataGridColumn_HBN
        Me.Benutzer.HeaderText = Localisation.Properties.Resources.DataGridColumn_UserName

        ' Without create-order permission the DataSource is never set, so the grid stays empty.
        If ApplicationContext.ContextSecurityHelper.MayCreateOrder() Then
            Dim table = InfoManager.DbManager.OrderManager.GetLockedOrdersList()

            Dim orderId As Guid? = CyriVikContext.CurrentAuftragsId
            ' If the context's current order is locked, it is hidden by id, so the user cannot
            ' unlock it here.
            If orderId.HasValue AndAlso CyriVikContext.IsCurrentOrderLocked Then
                table.DefaultView.RowFilter = _
                    String.Format("{0} <> '{1}'", _
                                  "AuftragsKopfId", _
                                  orderId.Value)
            End If
            ' Binding the DefaultView applies the row filter, and a deleted DataRow disappears
            ' from the grid.
            dgLockedOrders.DataSource = table.DefaultView
        End If
    End Sub

    Private Sub btnUnlockOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnlockOrder.Click
        ' Rows are walked from the last selected to the first, so deleting a row does not shift
        ' the indexes still to be visited.
        For index = dgLockedOrders.SelectedRows.Count - 1 To 0 Step -1
            Dim row = DirectCast(dgLockedOrders.SelectedRows.Item(index).DataBoundItem, DataRowView)
            Dim dataRow = row.Row
            Try
                Dim orderId = CType(dataRow("AuftragsKopfId"), Guid)
                ' The row is removed only when UnlockOrder returns True; on False it stays listed
                ' with no message.
                If InfoManager.OrderManager.UnlockOrder(orderId) Then
                    dataRow.Delete()
                End If
            Catch ex As Exception
                ' The error names the order by MatrixAuftragsNr, falling back to Kommission, else
                ' an empty string.
                Dim columnMatrixAuftragsNr = InfoManager.OrderManager.DataSetWithPridarixTables.AuftragsKopf.MatrixAuftragsNrColumn.ColumnName
                Dim columnKommission = InfoManager.OrderManager.DataSetWithPridarixTables.AuftragsKopf.KommissionColumn.ColumnName
                Dim matrixAuftragsNr As String = String.Empty
                If Not dataRow.IsNull(columnMatrixAuftragsNr) Then
                    matrixAuftragsNr = dataRow(columnMatrixAuftragsNr).ToString()
                ElseIf Not dataRow.IsNull(columnKommission) Then
                    matrixAuftragsNr = dataRow(columnKommission).ToString()
                End If
                ' The error is shown and the loop goes on with the next selected row.
                Global.PRIDARIX.CyriVik.Controls.Common.ExceptionHandler.ShowError(String.Format(Localisation.Properties.Resources.ErrorCannotUnlockOrder, matrixAuftragsNr), ex)
            End Try
        Next
    End Sub
End Class
