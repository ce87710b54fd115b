' Runs chains of background checks and order transfers inside a modal progress form, then turns
' the outcome into a summary enum. Each public shared function builds a frmProgressBar, registers
' named workers in the order they should run, shows the form modally, and then reads
' LastWorkerName, Result and GetWorkerResult to choose a return value. GetReturnValue converts
' those untyped worker results into typed enums. ProgressBarDialogWorker is the base for the
' workers: it holds the owning form, a failure flag and the last exception. It also moves calls
' and modal forms from the worker thread onto the form's UI thread, and raises progress
' notifications clamped to 0..100.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation

Namespace ProgressBarDlg

    Public Class ProgressBarDialog

        ''' <summary>
        ''' Runs one connection-string worker. If the form reports no result, or a result that is
        ''' not a ConnectionStringWorkerResult, the caller gets None.
        ''' </summary>
        Public Shared Function CheckConnectionString(ByVal connectionString As String) As ConnectionStringWorkerResult
            ' The Using block disposes the form after ShowDialog returns, so every result must be
            ' read before End Using.
            Using frm As New frmProgressBar

                frm.Icon = My.Resources.DBswitch
                frm.Text = PRIDARIX.CyriVik.Localisation.Properties.Resources.PBD_CheckConnection_Caption
                frm.AddWorker(New CheckConnectionStringWorker(frm, connectionString))

                frm.ShowDialog()

                Return GetReturnValue(frm.Result, ConnectionStringWorkerResult.None)
            End Using
        End Function

        ''' <summary>
        ''' Checks with no sa password and addToExisting False, so the master-db credentials are
        ''' used unchanged and a remote server counts as ServerRemote.
        ''' </summary>
        Public Shared Function CheckSqlInstallation(ByVal conStr As CyriVikConnectionString) As CheckSqlInstallationResult
            Return CheckSqlInstallation(conStr, Nothing, False)
        End Function

        ''' <summary>
        ''' Registers three named workers that run in sequence. The outcome depends on which worker
        ''' the form reports last, and addToExisting changes how a remote server and the user state
        ''' are reported.
        ''' </summary>
        Public Shared Function CheckSqlInstallation(ByVal conStr As CyriVikConnectionString, ByVal saUserPwd As String, ByVal addToExisting As Boolean) As CheckSqlInstallationResult
            Using frm As New frmProgressBar

                frm.Icon = My.Resources.DBswitch
                frm.Text = PRIDARIX.CyriVik.Localisation.Properties.Resources.PBD_CheckSQLInstallation_Caption

                ' First we'll check the SQL Server's existence ...
                Dim serverWorker As New CheckSQLServerWorker(frm, conStr)
                frm.AddWorker("ServerWorker", serverWorker)

                ' ... next the existence of the CyriVik user and database ...
                Dim saConStr = CyriVikConnectionString.GetCustomConnection(conStr.ConnectionStringForMasterDb, True)
                ' Only a non-empty password overrides the one taken from the master-db connection
                ' string; Nothing or "" keeps it.
                If Not String.IsNullOrEmpty(saUserPwd) Then saConStr.Password = saUserPwd
                Dim userWorker As New CheckDbUserInstallationWorker(frm, False, saConStr.ConnectionString, conStr.InitialCatalog, conStr.UserId)
                frm.AddWorker("SAUserWorker", userWorker)

                ' ... before finally testing the user's access right 
                frm.AddWorker("DBUserWorker", New CheckConnectionStringWorker(frm, False, conStr.ConnectionString))

                frm.ShowDialog()

                ' When the server worker is last, only its result decides. IsRemote with
                ' addToExisting True, and None, leave this Select without returning and fall
                ' through to ServerCheckError.
                If frm.LastWorkerName = "ServerWorker" Then
                    Select Case GetReturnValue(frm.Result, SQLServerCheckResult.None)
                        Case SQLServerCheckResult.Missing
                            Return CheckSqlInstallationResult.ServerMissing

                        Case SQLServerCheckResult.IsRemote
                            If addToExisting = False Then
                                Return CheckSqlInstallationResult.ServerRemote
                            End If

                        Case SQLServerCheckResult.IsPresent
                            Return CheckSqlInstallationResult.ServerExisting

                    End Select

                ElseIf frm.LastWorkerName = "DBUserWorker" AndAlso _
                    Not (GetReturnValue(frm.GetWorkerResult("DBUserWorker"), ConnectionStringWorkerResult.None) = ConnectionStringWorkerResult.None) Then

                    ' Reaching this point needs a DBUserWorker result other than None, so the user
                    ' connection check produced a real outcome.
                    Select Case GetReturnValue(frm.GetWorkerResult("DBUserWorker"), ConnectionStringWorkerResult.ConnectionFailed)

                        ' A working user connection means full access, whatever the sa check
                        ' found.
                        Case ConnectionStringWorkerResult.Success
                            Return CheckSqlInstallationResult.FullAccess

                        Case Else
                            ' Any other user-connection outcome falls back to the sa check. A
                            ' missing or mistyped sa result counts as ConnectionFailed and gives
                            ' ServerAccessDenied.
                            Select Case GetReturnValue(frm.GetWorkerResult("SAUserWorker"), DbUserInstallationResult.ConnectionFailed)

                                Case DbUserInstallationResult.ConnectionFailed
                                    Return CheckSqlInstallationResult.ServerAccessDenied

                                Case Else
                                    ' Flags are ORed into None. The next statement adds one of two
                                    ' fixed flag values, depending on whether the DbExists bit is
                                    ' set in the sa result.
                                    Dim result As CheckSqlInstallationResult = CheckSqlInstallationResult.None

                                    ' either the db or user (or both) aren't valid.
                                    result = result Or CType(If((GetReturnValue(frm.GetWorkerResult("SAUserWorker"), DbUserInstallationResult.ConnectionFailed) And DbUserInstallationResult.DbExists) = DbUserInstallationResult.DbExists, 24, 6), CheckSqlInstallationResult)

                                    ' For a missing user, adding to an existing installation
                                    ' reports DbUserCannotCreateDatabase; otherwise it asks for
                                    ' the user to be created.
                                    If (GetReturnValue(frm.GetWorkerResult("SAUserWorker"), DbUserInstallationResult.ConnectionFailed) And DbUserInstallationResult.UserMissing) = DbUserInstallationResult.UserMissing Then
                                        result = result Or If(addToExisting, CheckSqlInstallationResult.DbUserCannotCreateDatabase, CheckSqlInstallationResult.ActionCreateUser)
                                    Else
                                        ' With addToExisting True, this ORs None, which leaves
                                        ' result unchanged.
                                        result = result Or If(addToExisting = False, CheckSqlInstallationResult.DbUserPresent, CheckSqlInstallationResult.None)
                                    End If

                                    ' Checked independently of the user-missing branch. If both
                                    ' add DbUserCannotCreateDatabase, the OR still sets the flag
                                    ' only once.
                                    If (GetReturnValue(frm.GetWorkerResult("SAUserWorker"), DbUserInstallationResult.ConnectionFailed) And DbUserInstallationResult.UserNoDbCreator) = DbUserInstallationResult.UserNoDbCreator Then
                                        result = result Or CheckSqlInstallationResult.DbUserCannotCreateDatabase
                                    End If

                                    Return result

                            End Select

                    End Select

                End If

                ' Reached when no branch above returned: an unexpected last worker, a None
                ' user-connection result, a remote server with addToExisting, or a missing or None
                ' server result.
                Return CheckSqlInstallationResult.ServerCheckError
            End Using
        End Function

        ''' <summary>
        ''' One new order object from the order manager is passed to both the load worker and the
        ''' move worker, so they share the same instance. The target database version is compared
        ''' against the current database's version first.
        ''' </summary>
        Public Shared Function MoveOrders(ByVal auftragsKopfIds As List(Of Guid), ByVal targetDatabase As CyriVikConnectionString) As MoveOrdersResult
            Using frm As New frmProgressBar

                frm.Icon = My.Resources.DBtoDB
                frm.Text = PRIDARIX.CyriVik.Localisation.Properties.Resources.PBD_MoveOrders_Caption

                ' What I'll need in any case ...
                Dim auftrag = PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.GetNewOrder()

                ' First we'll check the database version ...
                Dim cmpDbVersion As New CompareDbVersionWorker(frm, targetDatabase, New Version(InfoManager.Current.GetDatabaseVersion()))
                cmpDbVersion.FailOnEqualsNot = True
                frm.AddWorker("CmpDbVersionWorker", cmpDbVersion)

                ' ... next the actual moving ...
                frm.AddWorker("LoadOrdersWorker", New LoadOrdersWorker(frm, auftragsKopfIds, auftrag))
                frm.AddWorker("MoveOrdersWorker", New MoveOrdersWorker(frm, auftrag, targetDatabase))

                frm.ShowDialog()

                ' before error analysis
                Select Case frm.LastWorkerName
                    ' The version worker being last means the sequence ended there. Higher and
                    ' lower versions get their own results; anything else, including a missing
                    ' result, is treated as no target connection.
                    Case "CmpDbVersionWorker"
                        Select Case GetReturnValue(frm.Result, CompareDbVersionResult.ConnectionFailed)
                            Case CompareDbVersionResult.TargetVersionHigher
                                Return MoveOrdersResult.TargetVersionHigh

                            Case CompareDbVersionResult.TargetVersionLower
                                Return MoveOrdersResult.TargetVersionLow

                            Case Else
                                Return MoveOrdersResult.NoTargetConnection

                        End Select

                    ' Ending on the load worker always reports LoadOrdersFailure; its result value
                    ' is not inspected.
                    Case "LoadOrdersWorker"
                        Return MoveOrdersResult.LoadOrdersFailure

                    Case "MoveOrdersWorker"
                        ' The move worker's enum is cast by its numeric value into
                        ' MoveOrdersResult, so both enums must keep matching underlying values. A
                        ' missing result becomes Failure.
                        Return CType(GetReturnValue(frm.Result, MoveOrdersWorkerResult.Failure), MoveOrdersResult)

                    Case Else
                        ' Any other name, including Nothing, throws. Leaving the Using block still
                        ' disposes the form.
                        Throw New ApplicationException(String.Format("Unknown Worker '{0}'.", frm.LastWorkerName))

                End Select
            End Using
        End Function

        ''' <summary>
        ''' Falls back whenever the result is Nothing or not of type T. For example, a boxed Integer
        ''' 3 asked for as an enum type fails the TypeOf test, because a boxed Integer is not a
        ''' boxed enum, so the fallback is returned.
        ''' </summary>
        Private Shared Function GetReturnValue(Of T)(ByVal result As Object, ByVal fallbackValue As T) As T
            If result Is Nothing OrElse Not TypeOf result Is T Then
                Return fallbackValue
            Else
                Return CType(result, T)
            End If
        End Function

    End Class

    ''' <summary>
    ''' Base class for steps run by frmProgressBar. Subclasses do the work in
    ''' BackgroundWorker_DoWork and report failure through Failure or LastException.
    ''' </summary>
    Public MustInherit Class ProgressBarDialogWorker

        ''' <summary>
        ''' Raised only through OnNotification, which passes the message and a clamped percentage.
        ''' </summary>
        Public Event Notification As NotificationEventHandler

        Private _dialog As frmProgressBar
        ''' <summary>
        ''' True unless the two-argument constructor is given False.
        ''' </summary>
        Private _exitOnFailure As Boolean
        ''' <summary>
        ''' Set by subclasses through LastException. It is used in RunWorkerCompleted only when the
        ''' BackgroundWorker itself reported no error.
        ''' </summary>
        Private _error As Exception
        ''' <summary>
        ''' Subclasses may set this directly; HasFailed exposes it read-only.
        ''' </summary>
        Protected Failure As Boolean

        Protected Sub New(ByVal dialog As frmProgressBar)
            Me.New(dialog, True)
        End Sub

        Protected Sub New(ByVal dialog As frmProgressBar, ByVal exitOnFailure As Boolean)
            Me._dialog = dialog
            Me._exitOnFailure = exitOnFailure
        End Sub

        Protected Property LastException() As Exception
            Get
                Return _error
            End Get
            Set(ByVal value As Exception)
                _error = value
            End Set
        End Property

        Public ReadOnly Property Dialog() As frmProgressBar
            Get
                Return _dialog
            End Get
        End Property

        Public ReadOnly Property ExitOnFailure() As Boolean
            Get
                Return _exitOnFailure
            End Get
        End Property

        Public ReadOnly Property HasFailed() As Boolean
            Get
                Return Failure
            End Get
        End Property

        Public Overridable ReadOnly Property TimerInterval As Integer
            Get
                Return 25
            End Get
        End Property

        ''' <summary>
        ''' Empty hook that subclasses override to set up the form's label and progress bar.
        ''' </summary>
        Public Overridable Sub InitControl(ByVal label As System.Windows.Forms.Label, ByVal progressBar As System.Windows.Forms.ProgressBar)

        End Sub

        Public MustOverride Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)

        Public Overridable Sub BackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)

        End Sub

        ''' <summary>
        ''' Prefers the BackgroundWorker's own error over LastException. Failure is combined with
        ''' OrElse, so once set it stays True. Returns Nothing when neither source holds an
        ''' exception.
        ''' </summary>
        Public Overridable Function BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) As System.Exception

            Dim ex = If(e.Error IsNot Nothing, e.Error, _error)
            ' description and LastException are to be set _before_ calling this !!
            Me.Failure = Me.Failure OrElse ex IsNot Nothing

            Return ex

        End Function

        ''' <summary>
        ''' Every overload funnels into the four-argument version, passing Nothing for the parts it
        ''' does not use.
        ''' </summary>
        Protected Function ShowModalDialog(Of TForm As Form)() As DialogResult
            Return ShowModalDialog(Of TForm)(Nothing, Nothing, Nothing, Nothing)
        End Function

        Protected Function ShowModalDialog(Of TForm As Form)(ByVal initDelegate As InitModalDialogDelegate, ByVal ParamArray initParameters As Object()) As DialogResult
            Return ShowModalDialog(Of TForm)(initDelegate, initParameters, Nothing, Nothing)
        End Function

        Protected Function ShowModalDialog(Of TForm As Form)(ByVal endDelegate As EndModalDialogDelegate, ByVal ParamArray endParameters As Object()) As DialogResult
            Return ShowModalDialog(Of TForm)(Nothing, Nothing, endDelegate, endParameters)
        End Function

        ''' <summary>
        ''' Packs the form type, the delegates and their parameter arrays into a five-slot array.
        ''' ShowModalDialogExec reads it by position, so the order 0..4 must stay aligned.
        ''' </summary>
        Protected Function ShowModalDialog(Of TForm As Form)(ByVal initDelegate As InitModalDialogDelegate, ByVal initParameters As Object(), ByVal endDelegate As EndModalDialogDelegate, ByVal endParameters As Object()) As DialogResult
            Dim parameter = New Object() {GetType(TForm), initDelegate, initParameters, endDelegate, endParameters}

            ' From a worker thread the form is created and shown on the progress form's UI thread;
            ' on the UI thread it runs directly.
            If Me.Dialog.InvokeRequired Then
                Dim del As New UiThreadSyncFunctionDelegate(AddressOf ShowModalDialogExec)
                ' EndInvoke blocks the worker thread until the modal form closes and gives back
                ' the result the user chose.
                Return CType(Me.Dialog.EndInvoke(Me.Dialog.BeginInvoke(del, New Object() {parameter})), DialogResult)
            Else
                Return ShowModalDialogExec(parameter)
            End If
        End Function

        Private Function ShowModalDialogExec(ByVal parameters As Object()) As DialogResult
            ' Activator needs TForm to have a public parameterless constructor, or this throws.
            Dim dlg = CType(Activator.CreateInstance(CType(parameters(0), Type)), Form)
            If parameters(1) IsNot Nothing Then
                Dim params = CType(parameters(2), Object())
                ' An empty ParamArray reaches the delegate as Nothing, so init delegates only need
                ' to test for Nothing.
                If params IsNot Nothing AndAlso params.Length = 0 Then params = Nothing
                CType(parameters(1), InitModalDialogDelegate).Invoke(dlg, params)
            End If

            ' The progress form is the owner, so the new form stays modal over it.
            Dim res = dlg.ShowDialog(Me.Dialog)
            If parameters(3) IsNot Nothing Then
                Dim params = CType(parameters(4), Object())
                If params IsNot Nothing AndAlso params.Length = 0 Then params = Nothing
                ' The end delegate runs before Dispose, so it can still read the form's state
                ' together with the DialogResult.
                CType(parameters(3), EndModalDialogDelegate).Invoke(dlg, res, params)
            End If

            dlg.Dispose()
            Return res
        End Function

        ''' <summary>
        ''' Wraps the parameters in a one-element array so the delegate receives the whole array as
        ''' its single argument. Invoke blocks until the UI thread has run it.
        ''' </summary>
        Protected Sub UiThreadCall(ByVal subDelegate As UiThreadSyncSubDelegate, ByVal ParamArray parameters As Object())
            Dim params = New Object() {parameters}

            If Me.Dialog.InvokeRequired Then
                Me.Dialog.Invoke(subDelegate, params)
            Else
                subDelegate(parameters)
            End If
        End Sub

        ''' <summary>
        ''' Same wrapping as UiThreadCall. After the BeginInvoke/EndInvoke round trip has waited for
        ''' completion, Application.DoEvents is called before returning.
        ''' </summary>
        Protected Sub UiThreadSync(ByVal subDelegate As UiThreadSyncSubDelegate, ByVal ParamArray parameters As Object())
            Dim params = New Object() {parameters}

            If Me.Dialog.InvokeRequired Then
                Me.Dialog.EndInvoke(Me.Dialog.BeginInvoke(subDelegate, params))
                Application.DoEvents()
            Else
                subDelegate(parameters)
            End If
        End Sub

        ''' <summary>
        ''' Returns the delegate's Object result whether it was marshalled to the UI thread or
        ''' called directly.
        ''' </summary>
        Protected Function UiThreadSync(ByVal functionDelegate As UiThreadSyncFunctionDelegate, ByVal ParamArray parameters As Object()) As Object
            Dim params = New Object() {parameters}

            If Me.Dialog.InvokeRequired Then
                Dim result = Me.Dialog.EndInvoke(Me.Dialog.BeginInvoke(functionDelegate, params))
                Application.DoEvents()
                Return result
            Else
                Return functionDelegate(parameters)
            End If
        End Function

        ''' <summary>
        ''' Sends the message with zero percent.
        ''' </summary>
        Protected Sub OnNotification(ByVal msg As String)
            OnNotification(msg, 0)
        End Sub

        Protected Sub OnNotification(ByVal msg As String, ByVal percent As Integer)
            ' Out-of-range values are clamped, so 150 becomes 100 and -5 becomes 0.
            If percent > 100 Then
                percent = 100
            ElseIf percent < 0 Then
                percent = 0
            End If

            ' NotificationEvent is the event's backing delegate. BeginInvoke raises it
            ' asynchronously with no callback, so this method does not wait for the handlers.
            If NotificationEvent IsNot Nothing Then
                NotificationEvent.BeginInvoke(Me, New NotificationEventArgs(msg, percent), Nothing, Nothing)
            End If
        End Sub

    End Class

End Namespace
