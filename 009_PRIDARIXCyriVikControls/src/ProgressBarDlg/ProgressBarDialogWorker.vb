Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Gnet
Imports PRIDARIX.CyriVik.Printing.GSS
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.InformationManager
Imports System.Threading
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.Install
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace ProgressBarDlg

    ''' <summary>
    ''' Worker class implementing the copy job for move orders. Intended for usage with ProgressBarDialog/ProgressBarDialogWorker. 
    ''' </summary>
    Public Class MoveOrdersWorker

        Inherits ProgressBarDialogWorker

        ''' <summary>
        ''' Flags denoting an action to revert partial changes to the source and target database. 
        ''' </summary>
        <Flags()>
        Private Enum RevertAction
            ''' <summary>Nothing to undo. </summary>
            None = 0
            ''' <summary>Remove orders already copied to the target database. </summary>
            RemoveTargetOrders = &H2
            ''' <summary>Remove locks on the target database orders. </summary>
            UnlockTargetOrders = &H4
        End Enum

        ''' <summary>The data set used as data source. </summary>
        Private _auftragDs As DsAuftrag
        ''' <summary>The database user in the source system. </summary>
        Private _sourceUser As Database.DsBenutzer.BenutzerRow
        ''' <summary>Information manager used to access the source system. </summary>
        Private _sourceDatabase As InfoManager
        ''' <summary>Information manager to access the target system. </summary>
        Private _targetDatabase As InfoManager
        ''' <summary>Orders locked in the source system. </summary>
        Private _lockedSrcOrderIDs As List(Of Guid)
        ''' <summary>Orders locked in the target system. </summary>
        Private _lockedTargetOrderIDs As List(Of Guid)
        ''' <summary>User used to lock orders in the target system. </summary>
        Private _targetUserId As Guid
        ''' <summary>Orders copied to the target system. </summary>
        Private _copiedOrderIDs As List(Of Guid)

        ''' <summary>
        ''' Initializes a new <see cref="MoveOrdersWorker"/> based on the given dialog and parameters. 
        ''' </summary>
        ''' <param name="dialog">The <see cref="frmProgressBar"/> used for the related dialog.</param>
        ''' <param name="auftragDs">The data set containing the data to copy.</param>
        ''' <param name="targetDatabase">The connection string of the target database. </param>
        Public Sub New(dialog As frmProgressBar, auftragDs As DsAuftrag, targetDatabase As CyriVikConnectionString)

            ' The public constructor takes the source user and source database from the current
            ' application context.
            Me.New(dialog, CyriVikContext.Current.CurrentUser, InfoManager.Current, auftragDs, targetDatabase)

        End Sub

        ''' <summary>
        ''' Used for test purposes only. 
        ''' </summary>
        ''' <param name="dialog">The <see cref="frmProgressBar"/> used for the related dialog.</param>
        ''' <param name="sourceUser">The database user in the source system.</param>
        ''' <param name="sourceInfoManager">Information manager used to access the source system.</param>
        ''' <param name="auftragDs">The data set containing the data to copy.</param>
        ''' <param name="targetDatabase">The connection string of the target database.</param>
        Private Sub New(dialog As frmProgressBar, sourceUser As Database.DsBenutzer.BenutzerRow, sourceInfoManager As InfoManager, auftragDs As DsAuftrag, targetDatabase As CyriVikConnectionString)

            MyBase.New(dialog)

            Me._auftragDs = auftragDs
            Me._sourceUser = sourceUser
            Me._sourceDatabase = sourceInfoManager
            ' The target InfoManager reuses the source's language id.
            Me._targetDatabase = New InfoManager(targetDatabase.ConnectionString, _sourceDatabase.DbManager.CurrentLanguageId)
            ' Target locks are taken under this fresh id rather than the source user's. Rollback
            ' deletes the locked target orders using the same id.
            Me._targetUserId = Guid.NewGuid()

        End Sub

        ''' <summary>
        ''' See base class. 
        ''' </summary>
        Public Overrides Sub InitControl(label As Label, progressBar As ProgressBar)

            label.Text = Resources.PBD_MoveOrdersWorker_TextStep1

        End Sub

        ''' <summary>
        ''' See base class. 
        ''' </summary>
        Public Overrides Sub BackgroundWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)

            ' A flag is added only after its step has run. The Catch passes the current set to
            ' Rollback, so a failure undoes just what had been done.
            Dim actionsToRevert As RevertAction = RevertAction.None            ' denotes what to revert in case of an abort

            Dim result As MoveOrdersWorkerResult = MoveOrdersWorkerResult.Success
            Dim ordersLockedInOtherSessions As DataTable = _sourceDatabase.DbManager.OrderManager.GetLockedOrdersList()
            Dim lockedOrderIds As New List(Of Guid)
            ' collect the orders already locked in other sessions
            For Each row As DataRow In ordersLockedInOtherSessions.Rows
                ' An order can appear in several lock rows; each id is kept once.
                If Not lockedOrderIds.Contains(CType(row("AuftragsKopfID"), Guid)) Then lockedOrderIds.Add(CType(row("AuftragsKopfID"), Guid))
            Next

            ' reset the infomanagers lock list. We handle locking/unlocking manually in order to avoid orders being unlocked inadvertantly while 
            ' working with them after data has been deleted and we lose the current application user`s lock. 
            _lockedSrcOrderIDs = Nothing

            Try
                ' collect list of locked order ids 
                Dim allOrderIds As New List(Of Guid)
                Dim readOnlyOrderIds As New List(Of Guid)
                For Each row As DsAuftrag.AuftragsKopfRow In _auftragDs.AuftragsKopf.Rows

                    ' MayMoveOrder does not depend on the row but is evaluated per row; with an
                    ' empty AuftragsKopf table it is never evaluated. A single order locked
                    ' elsewhere aborts the whole move before anything is locked here.
                    If Not ContextSecurityHelper.MayMoveOrder() OrElse lockedOrderIds.Contains(row.ID) Then      ' immediate fail if order is locked elsewhere or we are not allowed to move orders
                        ' Returning inside the Try still runs the Finally. _lockedSrcOrderIDs is
                        ' Nothing at this point, so CleanUp unlocks nothing.
                        Failure = True
                        e.Result = MoveOrdersWorkerResult.OrdersReadOnly
                        Return
                    End If

                    allOrderIds.Add(row.ID)
                    ' maintain a second list with all orders -that may be deleted-, i.e. 
                    ' those which are not readonly locked
                    If row.IsReadOnlySpl Then readOnlyOrderIds.Add(row.ID)

                Next


                ' send notification message to clients
                OnNotification(Resources.PBD_MoveOrdersWorker_TextStep2)
                ' do the lock
                Dim lockedSrcOrderIds As List(Of Guid) = _sourceDatabase.DbManager.OrderManager.LockOrders(_sourceUser.ID, allOrderIds, Guid.Empty, Guid.Empty)
                ' LockOrders returns only the ids it could lock. None means there is nothing to
                ' move and nothing to unlock.
                If lockedSrcOrderIds.Count = 0 Then
                    e.Result = MoveOrdersWorkerResult.NoOrdersLocked
                    Failure = True
                    Return
                End If

                ' From here on, any exit through the Finally unlocks these source orders until the
                ' list is cleared after deletion.
                _lockedSrcOrderIDs = lockedSrcOrderIds                          ' in case something goes wrong, we need to unlock the orders in the CleanUp method

                ' we need second list with order ids of the lockedSrcOrderIds not read only (i.e. those which are to be deleted), to determine 
                ' the ids of the orders to remove 
                Dim lockedSrcOrderIdsDel As New List(Of Guid)(_lockedSrcOrderIDs.ToArray)

                ' Some orders could not be locked; the move goes on with the locked ones and the
                ' result keeps SuccsessIncomplete. Reloading drops the unlocked orders from the
                ' data set. For example, with 5 orders and 3 locked, only those 3 are copied.
                If lockedSrcOrderIds.Count <> allOrderIds.Count Then
                    result = result Or MoveOrdersWorkerResult.SuccsessIncomplete
                    ' Reload the orders also to have the original modified date 
                    ReloadOrders(_lockedSrcOrderIDs)
                End If

                ' Check the ids of the locked orders whether they are in the target database
                ' Second ds to check if they are already present at the target
                OnNotification(Resources.PBD_MoveOrdersWorker_TextStep3)
                Try
                    ' This serves only as an empty data set with the order schema, to receive
                    ' whatever the target already holds.
                    Dim targetDs As DsAuftrag = _targetDatabase.OrderManager.GetNewOrder()
                    'load empty orders with all sub datasets into targetbase --> no fillOrder has to be called
                    _targetDatabase.DbManager.OrderManager.LoadOrdersByAuftragsKopfIds(targetDs, _lockedSrcOrderIDs)

                    'if we have found orders in the targetbase we check if it's the readonly order --> this unlock and remove the order from the lockedSrcOrderIDsDel so the readonly order
                    'won't be deleted in the sourcebase
                    If targetDs.AuftragsKopf.Rows.Count <> 0 Then
                        For Each row As DsAuftrag.AuftragsKopfRow In targetDs.AuftragsKopf.Rows
                            If readOnlyOrderIds.Contains(row.ID) Then
                                ' A read-only order already present in the target is left out of
                                ' copying, target locking and deletion from the source.
                                lockedSrcOrderIdsDel.Remove(row.ID)
                            Else
                                ' A local order to move is already present in the target database 
                                Failure = True
                                ' Any other order already in the target aborts before anything is
                                ' written. The source locks are released by CleanUp in the
                                ' Finally.
                                e.Result = MoveOrdersWorkerResult.TargetOrderLoaded
                                Return
                            End If
                        Next
                    End If
                Catch exp As Exception
                    ' The flag survives into the outer Catch, which adds Failure to the same
                    ' result value.
                    result = result Or MoveOrdersWorkerResult.NoTargetConnection
                    Throw
                End Try

                ' reload the locked orders to get ready to write into target database
                OnNotification(Resources.PBD_MoveOrdersWorker_TextStep4)
                ' After this the data set holds exactly the orders to write. Read-only orders
                ' already in the target are not written again.
                ReloadOrders(lockedSrcOrderIdsDel)
                ' set all rows to added so update works correctly
                SetOrdersAdded()

                ' Use DbOrderManger of the targetDatabase directly. 
                ' Create new orders in target database.
                _copiedOrderIDs = lockedSrcOrderIdsDel
                _targetDatabase.DbManager.OrderManager.UpdateOrderNeu(_auftragDs, CyriVikContext.Current.CurrentUser.AnmeldeName, New List(Of String), New Exception())
                ' we have to remember to remove the copied orders if the process aborts
                actionsToRevert = actionsToRevert Or RevertAction.RemoveTargetOrders

                ' lock the order we moved to the target database - we prefer failure to insufficient locking
                _lockedTargetOrderIDs = _targetDatabase.DbManager.OrderManager.LockOrders(_targetUserId, lockedSrcOrderIdsDel, Guid.Empty, Guid.Empty)
                ' we have to remember to unlock locked target orders if the process aborts
                actionsToRevert = actionsToRevert Or RevertAction.UnlockTargetOrders

                ' Every copied order must be locked in the target. A partial lock counts as
                ' failure and undoes the copy.
                If lockedSrcOrderIdsDel.Count <> _lockedTargetOrderIDs.Count Then

                    ' undo partial changes 
                    If Not Rollback(actionsToRevert) Then result = result Or MoveOrdersWorkerResult.IncompleteRollback
                    ' Abort on failure
                    Failure = True
                    e.Result = result Or MoveOrdersWorkerResult.TargetOrderUnlocked
                    Return
                End If

                ' Delete the orders from the source database. 
                ' At different places we redefine the lock list to omit deleting the orders which 
                ' do not belong to the current user. 
                ' The list is only used for this purpose from now on.
                OnNotification(Resources.PBD_MoveOrdersWorker_TextStep5)
                ' _lockedSrcOrderIDs itself stays intact here, so CleanUp can still unlock
                ' everything if the deletion fails.
                Dim ordersToDelete As New List(Of Guid)(_lockedSrcOrderIDs.ToArray())
                Dim readOnlyOrdersLockedSrc As New List(Of Guid)
                ' Remove those locked orders which contains some order with read only completely loaded (or were already loaded)
                ' Also note down those remaining in the source. They would be deleted later so they have to be unlocked at least
                For Each id As Guid In readOnlyOrderIds
                    If ordersToDelete.Contains(id) Then
                        ordersToDelete.Remove(id)
                        readOnlyOrdersLockedSrc.Add(id)
                    End If
                Next

                'unlock readonly orders
                If readOnlyOrdersLockedSrc.Count > 0 Then _sourceDatabase.DbManager.OrderManager.UnlockOrders(readOnlyOrdersLockedSrc)

                'Delete non readonly order 
                Dim deleteResult As Dictionary(Of Guid, Integer) = If(ordersToDelete.Count > 0, _sourceDatabase.DbManager.OrderManager.DeleteLockedOrders(_sourceUser.ID, ordersToDelete), Nothing)
                If deleteResult IsNot Nothing AndAlso Not CheckDeleteResult(deleteResult, ordersToDelete) Then
                    ' Copies whose source order was deleted stay in the target and are unlocked;
                    ' the other copies are removed again.
                    Dim movedIds As List(Of Guid) = ordersToDelete.FindAll(Function(id) deleteResult.ContainsKey(id) AndAlso deleteResult(id) = 0)
                    _lockedTargetOrderIDs.RemoveAll(Function(id) movedIds.Contains(id))
                    _copiedOrderIDs.RemoveAll(Function(id) movedIds.Contains(id))
                    If movedIds.Count > 0 Then _targetDatabase.DbManager.OrderManager.UnlockOrders(movedIds)
                    Failure = True
                    e.Result = If(Rollback(actionsToRevert), MoveOrdersWorkerResult.SourceOrderNotRemoved, MoveOrdersWorkerResult.SourceOrderNotRemoved Or MoveOrdersWorkerResult.IncompleteRollback)
                    Return
                End If

                ' now that the source orders have been deleted, we do not need to unlock them any more 
                _lockedSrcOrderIDs = Nothing
                actionsToRevert = RevertAction.None                    ' no need to rollback any more

                ' unlock the destination orders
                _targetDatabase.DbManager.OrderManager.UnlockOrders(_lockedTargetOrderIDs)

                ' Success
                Failure = (result And MoveOrdersWorkerResult.Failure) = MoveOrdersWorkerResult.Failure
                e.Result = result
                Return
            Catch exp As Exception
                If Not Rollback(actionsToRevert) Then result = result Or MoveOrdersWorkerResult.IncompleteRollback
                LastException = exp
                Failure = True
                e.Result = result Or MoveOrdersWorkerResult.Failure
                Return
            Finally
                ' This runs on every exit, including the early Returns. It only unlocks source
                ' orders still listed in _lockedSrcOrderIDs.
                CleanUp(actionsToRevert)
            End Try

        End Sub

        ''' <summary>
        ''' Reset the row states to "added" so update works correctly.
        ''' </summary>
        Private Sub SetOrdersAdded()

            For Each tablename As String In GetDataTableList(False)
                For Each row As DataRow In _auftragDs.Tables(tablename).Rows
                    row.SetAdded()
                Next
            Next

        End Sub

        ''' <summary>
        ''' Called to undo any changes to the source or target database in case of failure. 
        ''' </summary>
        ''' <param name="revertActions">Flags denoting what to do in order to undo changes. </param>
        ''' <returns>True in case of success, false otherwise. </returns>
        Private Function Rollback(revertActions As RevertAction) As Boolean

            ' Nothing was written or locked in the target, so there is nothing to undo.
            If revertActions = RevertAction.None Then Return True

            Dim success As Boolean = True

            'remove written order to avoid duplicate lock or record
            If (revertActions And RevertAction.UnlockTargetOrders) = RevertAction.UnlockTargetOrders Then
                Try
                    ' Only target orders locked under _targetUserId are deleted here, and every id
                    ' must come back with zero.
                    If Not CheckDeleteResult(_targetDatabase.DbManager.OrderManager.DeleteLockedOrders(_targetUserId, _lockedTargetOrderIDs), _lockedTargetOrderIDs) Then success = False
                Catch
                    ' A failed step marks the rollback incomplete but does not stop the next step.
                    success = False
                End Try
            End If

            If (revertActions And RevertAction.RemoveTargetOrders) = RevertAction.RemoveTargetOrders Then
                Try
                    For Each id As Guid In _copiedOrderIDs
                        ' Orders locked in the target were already deleted above. This deletes the
                        ' remaining copied ids that hold no target lock, for example when
                        ' LockOrders threw and _lockedTargetOrderIDs is still Nothing.
                        If _lockedTargetOrderIDs Is Nothing OrElse Not _lockedTargetOrderIDs.Contains(id) Then
                            _targetDatabase.DbManager.OrderManager.DeleteOrder(id)
                        End If
                    Next
                Catch
                    success = False
                End Try

            End If

            Return success

        End Function

        ''' <summary>
        ''' Called when the worker normally exits or fail to clean up unfreed resources. 
        ''' </summary>
        ''' <param name="revertActions">Denotes what stale locks need to be cleaned up. </param>
        Private Sub CleanUp(revertActions As RevertAction)

            ' Nothing or an empty list means no source locks are held. Setting Nothing afterwards
            ' makes a second call do nothing.
            If _lockedSrcOrderIDs IsNot Nothing AndAlso _lockedSrcOrderIDs.Count > 0 Then
                _sourceDatabase.DbManager.OrderManager.UnlockOrders(_lockedSrcOrderIDs)
                _lockedSrcOrderIDs = Nothing
            End If

        End Sub

        ''' <summary>
        ''' Empties the data tables of the data set and reloads the given orders, i.e. reverts local changes in those orders. 
        ''' </summary>
        ''' <param name="auftragKopfIds">Ids of the orders. (type DsAuftrag.AuftragsKopfRow.ID)</param>
        Private Sub ReloadOrders(auftragKopfIds As List(Of Guid))

            'clear all tables
            For Each tablename As String In GetDataTableList(True)
                ' Reversed order empties dependent tables before the tables they reference.
                ' DataTable.Clear refuses to clear a parent whose rows still have child rows under
                ' an enforced foreign key.
                _auftragDs.Tables(tablename).Clear()
            Next

            _sourceDatabase.DbManager.OrderManager.LoadOrdersByAuftragsKopfIds(_auftragDs, auftragKopfIds)

        End Sub

        ''' <summary>
        ''' Forward order is used by SetOrdersAdded and reverse order by ReloadOrders. A table that
        ''' is in the data set but missing here is neither cleared nor marked as added.
        ''' </summary>
        Private Function GetDataTableList(reverse As Boolean) As List(Of String)

            Dim names As New List(Of String)

            names.Add("AuftragsAdressen")
            names.Add("AuftragsKopf")
            names.Add("AnlagenKopf")
            names.Add("AuftragsKopf_AnlagenKopf")
            names.Add("AuftragsDaten")
            names.Add("SikaStrings")
            names.Add("Schliessungen")
            names.Add("EGruppen")
            names.Add("ESchliessungen")
            names.Add("Positionen")
            names.Add("Merkmale")
            names.Add("Funktionen")
            names.Add("EFunktionen")
            names.Add("TechnischenWerte")

            If reverse Then
                names.Reverse()
            End If

            Return names

        End Function

        ''' <summary>
        ''' Checks the result of a database command deleting records in a table. Every key is expected to be contained in 
        ''' the result dictionary with the value zero. 
        ''' </summary>
        ''' <param name="result">Result to check. The table column is expected to be of type DSAuftrag.(TableName).IDColumn.DataType</param>
        ''' <param name="ids">Keys concerned. The key values, too, are expected to be of the type DSAuftrag.(TableName).IDColumn.DataType.</param>
        ''' <returns><c>True</c> if the result is as summarized above, <c>False</c> else.</returns>
        Private Function CheckDeleteResult(result As Dictionary(Of Guid, Integer), ids As List(Of Guid)) As Boolean

            For Each id As Guid In ids
                ' A missing key counts as failure just like a non-zero value. An empty id list
                ' passes.
                If Not result.ContainsKey(id) OrElse result(id) <> 0 Then Return False
            Next

            Return True

        End Function

    End Class

    ''' <summary>
    ''' Worker class intended to read in the clipboard contents into table cells. Do not use directly but by ProgressBarDialog.ExecuteWorker. 
    ''' </summary>
    Public Class PasteFromClipboardWorker

        Inherits ProgressBarDialogWorker

        Private ReadOnly _grid As DataGridView
        Private ReadOnly _input As String()
        Private ReadOnly _column As DataGridViewColumn
        Private _rowIndex As Integer
        Private ReadOnly _toDo As Integer
        Private ReadOnly _labelText As String
        Private ReadOnly _specification As PasteSpecification

        ''' <summary>
        ''' Initializes a new <see cref="PasteFromClipboardWorker"/> based on the given dialog and parameters.
        ''' </summary>
        ''' <param name="dialog">The <see cref="frmProgressBar"/> used for the related dialog.</param>
        ''' <param name="grid">The table containing the cells to paste into. </param>
        ''' <param name="columnIndex">The zero-based index of the column to paste in.</param>
        ''' <param name="startRowIndex">The zero-based index of the row to start pasting in.</param>
        ''' <param name="inputArray">The cell contents to paste. </param>
        ''' <param name="specification">A <see cref="PasteSpecification"/> granting access to parameters guiding pasting. </param>
        Public Sub New(dialog As frmProgressBar, grid As DataGridView, columnIndex As Integer, startRowIndex As Integer, inputArray As String(), specification As PasteSpecification)

            MyBase.New(dialog)

            Me._grid = grid
            Me._input = inputArray
            Me._column = grid.Columns(columnIndex)
            Me._rowIndex = startRowIndex
            ' There is one progress step per input value, and the bar maximum is set to this
            ' count.
            Me._toDo = Me._input.Length
            Me._labelText = String.Format(Resources.PasteIntoOrderPositions, Me._toDo, Me._column.HeaderText)
            Me._specification = specification

        End Sub

        ''' <summary>
        ''' 0 denotes "no interval". 
        ''' </summary>
        Public Overrides ReadOnly Property TimerInterval As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' See base class. 
        ''' </summary>
        Public Overrides Sub InitControl(label As Label, progressBar As ProgressBar)

            progressBar.Minimum = 0
            progressBar.Maximum = _toDo
            progressBar.Value = 0

            label.Text = _labelText

        End Sub

        ''' <summary>
        ''' See base class. 
        ''' </summary>
        Public Overrides Sub BackgroundWorker_DoWork(sender As Object, e As DoWorkEventArgs)

            Dim done As Integer = 0
            ' rowCount is read once, so rows appended by AddRow never raise it. Every value beyond
            ' the original last row goes through AddRow again, giving one new row per value.
            Dim rowCount As Integer = _grid.Rows.Count

            For Each input As String In _input
                ' ensure we have a line to fill
                If Not EnsureRow(rowCount) Then
                    ' done tells how many values had been pasted before no further row was
                    ' available.
                    Controls.Common.ExceptionHandler.ShowInformation(String.Format(Resources.PasteError_NoLineAdded, done, _toDo), Dialog.Text, Nothing, MessageBoxButtons.OK, "")
                    ' Abort
                    Return
                End If

                ' convert null/empty to predefined value (if configured)
                If String.IsNullOrEmpty(input) AndAlso Not String.IsNullOrEmpty(_specification.EmptyValueReplacement) Then input = _specification.EmptyValueReplacement

                Dim skipValue As Boolean = False

                ' we need to work on the cell value
                input = input.ReplaceReturns()
                input = input.ReplaceTabs()
                If Not _specification.CheckValue(_column.Index, _rowIndex, input) Then

                    ' check if value failed, check message result
                    ' if this is not what we want for all future control modifications, ask user
                    If (_specification.CheckMessageResult And PasteCheckMessageResult.ApplyToAll) = Nothing Then
                        ShowModalDialog(Of frmPasteCheckMessage)(AddressOf InitCheckMessage, New Object() {input}, AddressOf HandleCheckMessageResult, Nothing)
                    End If

                    ' if result is nothing (because message was closed) then abort
                    If _specification.CheckMessageResult = Nothing Then Exit For

                    ' if we want to skip this control modification, remember setting to skip value
                    ' else modify input value by specification
                    If (_specification.CheckMessageResult And PasteCheckMessageResult.Skip) = PasteCheckMessageResult.Skip Then
                        skipValue = True
                    Else
                        ' ModifyValue may itself decide to skip through its ByRef flag.
                        input = ModifyValue(input, skipValue)
                    End If

                End If

                ' set the input value into the cell
                If Not skipValue Then SetValue(input)

                ' The row index also advances for a skipped value. Its cell keeps its old content
                ' and the following values stay aligned with their rows.
                _rowIndex += 1
                done += 1
                Dialog.IncreaseBar()

            Next

        End Sub

        Private Sub InitCheckMessage(dialogForm As Form, parameters As Object())

            Dim myForm As frmPasteCheckMessage = DirectCast(dialogForm, frmPasteCheckMessage)
            myForm.Icon = Dialog.Icon
            myForm.ShowIcon = True
            ' The failing input is stored as FormatMessage so the dialog text shows it.
            _specification.FormatMessage = parameters(0).ToString
            myForm.Init(_specification.FormatMessage, _specification.MessageAppendix, _specification.MessageButtons)

        End Sub

        Private Sub HandleCheckMessageResult(dialogForm As Form, closeResult As DialogResult, parameters As Object())

            Dim myForm As frmPasteCheckMessage = DirectCast(dialogForm, frmPasteCheckMessage)
            ' copy result from dialog to specifcation
            _specification.CheckMessageResult = myForm.Result

        End Sub

        ''' <summary>
        ''' Wraps <see cref="PasteSpecification.AddRow()"/>.
        ''' </summary>
        ''' <param name="params">Not used.</param>
        ''' <returns>True/False - If a row was created. </returns>
        Private Function AddRow([params] As Object()) As Object

            Return _specification.AddRow()
        End Function

        ''' <summary>
        ''' Wraps <see cref="PasteSpecification.ModifyCellValue"/>.
        ''' </summary>
        ''' <param name="input">The original input value.</param>
        ''' <param name="skip">True/False - If the current cell modification is to be skipped.</param>
        ''' <returns>The modified input value.</returns>
        Private Function ModifyValue(input As String, ByRef skip As Boolean) As String

            ' UiThreadSync takes an object array. It carries the input at 0, the skip flag at 1
            ' and the modified value at 2 into and out of ModifyValueExec.
            Dim params(2) As Object
            params(0) = input
            params(1) = False
            params(2) = String.Empty
            UiThreadSync(AddressOf ModifyValueExec, params)
            ' skip is only ever raised here, never reset.
            If DirectCast(params(1), Boolean) Then skip = True
            Return DirectCast(params(2), String)

        End Function

        ''' <summary>
        ''' Wraps <see cref="PasteSpecification.ModifyCellValue"/>.
        ''' </summary>
        ''' <param name="params">Parameters are
        ''' <list type="bullet">
        ''' <item><description>0: input, the input value.</description></item>
        ''' <item><description>1: skip, True/False - If the current cell modification is to be skipped. This will be set by this method to reflect the skipping.</description></item>
        ''' <item><description>2: the modified input value, output of this procedure.</description></item>
        ''' </list></param>
        Private Sub ModifyValueExec(params As Object())

            Dim skip As Boolean = DirectCast(params(1), Boolean)
            params(2) = _specification.ModifyCellValue(_specification, DirectCast(params(0), String), _column.Index, _rowIndex, skip)
            ' Only True is copied back, so the flag read by ModifyValue stays False unless
            ' ModifyCellValue asked to skip.
            If skip Then params(1) = True

        End Sub

        ''' <summary>
        ''' Wraps <see cref="PasteSpecification.SetCellValue"/>.
        ''' </summary>
        ''' <param name="input">The input value, currently stored for pasting.</param>
        ''' <returns>True/False - If value was set.</returns>
        Private Function SetValue(input As String) As Boolean

            Dim params(1) As Object
            params(0) = input
            params(1) = False
            UiThreadSync(AddressOf SetValueExec, params)
            Return DirectCast(params(1), Boolean)

        End Function

        ''' <summary>
        ''' Wraps <see cref="PasteSpecification.SetCellValue"/>.
        ''' </summary>
        ''' <param name="params">Parameters are
        ''' <list type="bullet">
        ''' <item><description>0: input, the input value.</description></item>
        ''' <item><description>1: True/False - Output. If the value was set by this method.</description></item>
        ''' </list></param>
        Private Sub SetValueExec(params As Object())

            params(1) = _specification.SetCellValue(_column.Index, _rowIndex, DirectCast(params(0), String))

        End Sub

        ''' <summary>
        ''' Ensures a row to write in. Will call <see cref="AddRow"/>.
        ''' </summary>
        ''' <param name="rowCount">The row count denoting the last allowed row.</param>
        ''' <returns>True/False - Whether a proper row is established.</returns>
        Private Function EnsureRow(rowCount As Integer) As Boolean

            ' if we are at end of table, check our ability to create new rows
            If _rowIndex >= rowCount AndAlso
                (Not _specification.HasRowAdder OrElse Not DirectCast(UiThreadSync(AddressOf AddRow, New Object() {}), Boolean)) Then
                ' if not both conditions were true, end processing
                Return False
            End If

            Return True
        End Function
    End Class

    ''' <summary>Checks the connection to the database to confirm that the given connection string is valid. </summary>
    Public Class CheckConnectionStringWorker

        Inherits ProgressBarDialogWorker

        Private ReadOnly _connectionString As String
        Private ReadOnly _infoText As String

        Public Sub New(dialog As frmProgressBar, connectionString As String)
            Me.New(dialog, connectionString, Nothing)
        End Sub

        Public Sub New(dialog As frmProgressBar, exitOnFailure As Boolean, connectionString As String)
            Me.New(dialog, exitOnFailure, connectionString, Nothing)
        End Sub

        Public Sub New(dialog As frmProgressBar, connectionString As String, infoText As String)
            ' Without an exitOnFailure argument, the worker is built with True.
            Me.New(dialog, True, connectionString, infoText)
        End Sub

        Public Sub New(dialog As frmProgressBar, exitOnFailure As Boolean, connectionString As String, infoText As String)

            MyBase.New(dialog, exitOnFailure)
            Me._connectionString = connectionString
            ' Nothing or empty text falls back to the default resource text.
            Me._infoText = If(String.IsNullOrEmpty(infoText), Resources.PBD_CheckConnectionStringWorker_Text, infoText)
        End Sub

        Public Overrides Sub InitControl(label As Label, progressBar As ProgressBar)

            label.Text = _infoText

        End Sub

        Public Overrides Sub BackgroundWorker_DoWork(sender As Object, e As DoWorkEventArgs)
            Dim ex As Exception = InfoManager.CheckConnection(_connectionString, 3)

            ' CheckConnection returns the exception instead of throwing; Nothing means the
            ' connection succeeded.
            If ex Is Nothing Then
                e.Result = ConnectionStringWorkerResult.Success
            Else
                e.Result = ConnectionStringWorkerResult.Failure
                Failure = True
                LastException = ex
            End If

        End Sub

    End Class

    ''' <summary> 
    ''' checks if the configured WMS database and the user specified in 
    ''' connection string have been installed in the WMS database server.
    ''' </summary>
    Public Class CheckDbUserInstallationWorker
        Inherits ProgressBarDialogWorker

        Private _conStr As String
        Private _dbName As String
        Private _userName As String

        Public Sub New(dialog As frmProgressBar, exitOnailure As Boolean, conStr As String, dbName As String, userName As String)
            MyBase.New(dialog, exitOnailure)
            _conStr = conStr
            _dbName = dbName
            _userName = userName
        End Sub

        Public Overrides Sub InitControl(label As Label, progressBar As ProgressBar)
            label.Text = Resources.PBD_CheckDbUserInstallationWorker_Text
        End Sub

        Public Overrides Sub BackgroundWorker_DoWork(sender As Object, e As DoWorkEventArgs)

            Dim im As New InfoManager(_conStr, CyriVikContext.Current.CurrentLanguage.Id)
            Dim dt As DataTable = im.GetDbUserInstallState(_dbName, _userName)
            Dim result As DbUserInstallationResult

            ' No row back from the state query is treated as a failed connection.
            If dt.Rows.Count = 0 Then
                result = DbUserInstallationResult.ConnectionFailed
                Failure = True
            Else
                ' A zero flag means the database does not exist yet, and any other value means it
                ' does. The user flag is combined into the same value below.
                result = If(Convert.ToInt32(dt.Rows(0)("DbExists")) = 0, DbUserInstallationResult.DatabaseNew, DbUserInstallationResult.DatabaseExists)
                result = result Or If(Convert.ToInt32(dt.Rows(0)("UserExists")) = 0, DbUserInstallationResult.UserNew, DbUserInstallationResult.UserExists)

                If (result And DbUserInstallationResult.UserExists) = DbUserInstallationResult.UserExists Then
                    Dim con As New SqlClient.SqlConnectionStringBuilder(_conStr)

                    ' This compares with the catalog named in the connection string, not with
                    ' _dbName.
                    If Not im.GetDbUserDataBases().Contains(con.InitialCatalog) Then
                        ' Access to other databases only adds a flag. Within this branch, only
                        ' missing create rights set Failure.
                        result = result Or DbUserInstallationResult.UserOtherDb
                    End If

                    If Not im.DbUserHasCreateDbRights() Then
                        result = result Or DbUserInstallationResult.UserNoDbCreator
                        Failure = True
                    End If
                End If
            End If

            e.Result = result

        End Sub

    End Class

    ''' <summary>Check if SQL Server is installed and if Setup application is present</summary>
    Public Class CheckSQLServerWorker

        Inherits ProgressBarDialogWorker

        Private _conStr As CyriVikConnectionString

        Public Sub New(dialog As frmProgressBar, databaseConntion As CyriVikConnectionString)

            MyBase.New(dialog)
            Me._conStr = databaseConntion

        End Sub

        Public Overrides Sub InitControl(label As Label, progressBar As ProgressBar)

            label.Text = Resources.PBD_CheckSQLServerWorker_Text

        End Sub

        Public Overrides Sub BackgroundWorker_DoWork(sender As Object, e As DoWorkEventArgs)

            'Give error message if we have a remote database
            If Not ValidationHelper.IsLocalComputerName(_conStr.ComputerName) Then
                e.Result = SQLServerCheckResult.IsRemote
                Failure = True
                Return
            End If

            'get SqlExpressInstaller
            Dim installer As SqlExpressInstallerBase = SqlExpressInstallerBase.GetLatestSqlInstaller(_conStr, False)

            'if SQL Server is installed, we are done
            If installer.SqlServerAlreadyInstalled Then
                ' An installed server is the only outcome here that leaves Failure unset.
                e.Result = SQLServerCheckResult.IsPresent
                Return
            End If

            'SQL Server is not installed and the operating system is not supported for auto installation
            If Not installer.CanInstall Then
                e.Result = SQLServerCheckResult.None
                Failure = True
                Return
            End If

            'SQL Server is not installed and Setup is not present
            Failure = True
            e.Result = SQLServerCheckResult.Missing

        End Sub

        ''' <summary>deprecated in favor of <see cref="InfoManager.CheckConnection"/></summary>
        ''' <param name="server"></param>
        ''' <returns></returns>
        Friend Shared Function CheckConnection(server As String, Optional userId As String = Nothing, Optional password As String = Nothing) As Boolean

            ' If() keeps a Nothing server out of the DataSource setter. ConnectTimeout is in
            ' seconds, so an unreachable server fails after about two seconds. Without a user the
            ' Windows login is used, with one the SQL login the user gave.
            Dim con As New SqlClient.SqlConnectionStringBuilder() With {.DataSource = If(server, String.Empty), .InitialCatalog = "master", .IntegratedSecurity = String.IsNullOrEmpty(userId), .ConnectTimeout = 2}
            If Not con.IntegratedSecurity Then
                con.UserID = userId
                con.Password = If(password, String.Empty)
            End If
            Using sqlCon As New System.Data.SqlClient.SqlConnection(con.ConnectionString)
                Try
                    ' Any error while opening returns False. Using still disposes the connection
                    ' when returning from inside the Try.
                    sqlCon.Open()
                    Return True
                Catch
                    Return False
                End Try
            End Using
        End Function

    End Class

    ''' <summary>
    ''' Check the database version  to confirm that the given connection string is has the same version as the Service has
    ''' </summary>
    Public Class CompareDbVersionWorker
        Inherits ProgressBarDialogWorker

        Private _conStr As CyriVikConnectionString
        Private _sourceVersion As Version
        Private _failOnEqualsNot As Boolean

        Public Sub New(dialog As frmProgressBar, conStr As CyriVikConnectionString, sourceVersion As Version)
            MyBase.New(dialog)
            _conStr = conStr
            _sourceVersion = sourceVersion
        End Sub

        ''' <summary>
        ''' This is False by default, so a differing version is reported in e.Result without setting
        ''' Failure.
        ''' </summary>
        Public Property FailOnEqualsNot As Boolean
            Get
                Return _failOnEqualsNot
            End Get
            Set(value As Boolean)
                _failOnEqualsNot = value
            End Set
        End Property

        Public Overrides Sub InitControl(label As Label, progressBar As ProgressBar)
            label.Text = Resources.PBD_CompareDbVersionWorker_Text
        End Sub

        Public Overrides Sub BackgroundWorker_DoWork(sender As Object, e As DoWorkEventArgs)
            Try

                Dim targetDbVersionString As String = New InfoManager(_conStr.ConnectionString, CyriVikContext.Current.CurrentLanguage.Id).GetDatabaseVersion()

                If String.IsNullOrEmpty(targetDbVersionString) Then
                    e.Result = CompareDbVersionResult.ConnectionFailed
                    Failure = True
                End If

                ' An empty or Nothing version string makes this constructor throw, as does any
                ' text that is not a dotted version. The Catch below then reports ConnectionFailed
                ' again and stores the exception in LastException.
                Dim targetDbVersion As New Version(targetDbVersionString)

                ' Version compares component by component, and an omitted component ranks below
                ' zero. So "1.2" and "1.2.0" are not equal: a target of "1.2" against a source of
                ' "1.2.0" is reported as TargetVersionLower.
                If targetDbVersion = _sourceVersion Then
                    e.Result = CompareDbVersionResult.VersionsEqual
                ElseIf targetDbVersion < _sourceVersion Then
                    e.Result = CompareDbVersionResult.TargetVersionLower
                    Failure = _failOnEqualsNot
                Else
                    e.Result = CompareDbVersionResult.TargetVersionHigher
                    Failure = _failOnEqualsNot
                End If

            Catch ex As Exception
                LastException = ex
                e.Result = CompareDbVersionResult.ConnectionFailed
                Failure = True
            End Try
        End Sub

    End Class

End Namespace
