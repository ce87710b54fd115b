' Carries one database switch through its phases and lets every registered delegate take part in
' it. Prepare, Execute and Commit each set State and invoke all delegates with this object, so a
' delegate tells the phases apart by State. An exception in any phase is stored and triggers
' Rollback, which calls every delegate again with the Rollback state and re-activates the
' manager's current connection if it is not active. Only Commit activates NewConnection, and
' Dispose rolls back a switch that was neither committed nor rolled back.
Imports System.Drawing
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.Localisation.Properties

Namespace Configuration.AppConfig
Public Class DatabaseChangingArgs
    Implements IDisposable

    Private _cancel As Boolean
    Private _databaseChangingState As DatabaseChangingState
    Private ReadOnly _infoList As New List(Of String)
    Private _answer As DialogResult
    ''' <summary>
    ''' The caller's delegates are copied in the constructor, so later changes to the caller's
    ''' dictionary do not change which delegates this switch runs.
    ''' </summary>
    Private ReadOnly _delegates As New Dictionary(Of Object, DatabaseChangingDelegate)
    Private ReadOnly _conMan As ConnectionStringManager
    Private _disposed As Boolean = False
    Private _exception As Exception = Nothing
    ''' <summary>
    ''' Set only after all of a phase's delegates have returned, so it stays Nothing if Prepare
    ''' failed; Rollback does not change it.
    ''' </summary>
    Private _lastSuccessful As DatabaseChangingState? = Nothing

    Public RestartAfterCommit As Boolean
    ''' <summary>
    ''' The Icon which should be displayed in the Question if Database is changed
    ''' </summary>
    Public QuestionCaptionIcon As Icon

    Friend Sub New(conMan As ConnectionStringManager, changeDataBaseDelegates As Dictionary(Of Object, DatabaseChangingDelegate), newConnection As ConnectionString)
        _conMan = conMan
        _NewConnection = newConnection
        _databaseChangingState = DatabaseChangingState.Preparing
        ' Defaults to Yes, so Answer stays Yes when Execute asks nothing, either because no info
        ' was collected or because there is no MessageHandler.
        _answer = DialogResult.Yes
        RestartAfterCommit = False
        QuestionCaptionIcon = Nothing

        For Each kvp In changeDataBaseDelegates
            _delegates(kvp.Key) = kvp.Value
        Next
    End Sub

    Public ReadOnly Property Cancel As Boolean
        Get
            Return _cancel
        End Get
    End Property

    Private ReadOnly Property CurrentConnection As ConnectionString
        Get
            Return _conMan.CurrentConnection
        End Get
    End Property

    Public ReadOnly Property NewConnection As ConnectionString
        Get
            Return _NewConnection
        End Get
    End Property
    Private _NewConnection As ConnectionString

    Public ReadOnly Property LastState As DatabaseChangingState?
        Get
            Return _lastSuccessful
        End Get
    End Property

    ''' <summary>
    ''' Gets or Sets the central MessageHandler of the application.
    ''' </summary>
    Public Property MessageHandler As IMessageHandler

    Public ReadOnly Property State As DatabaseChangingState
        Get
            Return _databaseChangingState
        End Get
    End Property

    Public ReadOnly Property Answer As DialogResult
        Get
            Return _answer
        End Get
    End Property

    Friend ReadOnly Property CanContinue As Boolean
        Get
            Return Not _cancel AndAlso
                   _exception Is Nothing AndAlso
                   _databaseChangingState <> DatabaseChangingState.Commited AndAlso
                   _databaseChangingState <> DatabaseChangingState.Rollback
        End Get
    End Property

    Public Sub AddInfo(info As String)
        ' Info is collected only during the Preparing phase, that is from delegates run by
        ' Prepare; null or empty text is ignored.
        If _databaseChangingState <> DatabaseChangingState.Preparing OrElse String.IsNullOrEmpty(info) Then Exit Sub

        _infoList.Add(info)
    End Sub

    Public Sub SetMessageHandlerIfEmpty(handler As IMessageHandler)
        If MessageHandler Is Nothing Then MessageHandler = handler
    End Sub

    ''' <summary>
    ''' Stops the further execution of all ChangeDatabaseDelelegates
    ''' </summary>
    ''' <param name="afterCurrentStep">If True no further ChangeDatabaseDelegate will be called and all prviously called
    ''' ChangeDatabaseDelegates will receive a Rollback Event, Otherwise the method will
    ''' throw an Exception (Should Normaly not be used)</param>
    Public Sub StopProcess(afterCurrentStep As Boolean)
        If afterCurrentStep Then
            _cancel = True
        Else
            ' When this is called from a delegate, the running phase catches the exception, stores
            ' it and rolls back, as with any other delegate failure.
            Throw New ApplicationException("The process has been stopped programmatically")
        End If
    End Sub


    Friend Sub Prepare()
        Try
            _databaseChangingState = DatabaseChangingState.Preparing
            RunDelegates()
            _lastSuccessful = _databaseChangingState
        Catch ex As Exception
            _exception = ex
            Rollback()
        End Try
    End Sub

    Friend Sub Execute()
        ' Skips the phase if Prepare failed, because the state is then Rollback, or if the switch
        ' has already moved past Preparing.
        If _databaseChangingState <> DatabaseChangingState.Preparing Then Exit Sub

        If _infoList.Count > 0 AndAlso MessageHandler IsNot Nothing Then
            ' Example: infos "A" and "B" are joined into "A", newline, "- ", "B"; the resource
            ' text gets the name as {0}, this indent as {1}, the joined list as {2} and a newline
            ' as {3}.
            Dim indent As String = Environment.NewLine & "- "
            _answer = MessageHandler.AskUser(String.Format(Resources.DbSwitch_BaseQuestion,
                                                           NewConnection.Name,
                                                           indent,
                                                           String.Join(indent, _infoList.ToArray()),
                                                           Environment.NewLine), QuestionCaptionIcon)
        End If

        ' The answer is only stored; the Execute delegates run next whatever its value.
        Try
            _databaseChangingState = DatabaseChangingState.Execute
            RunDelegates()
            _lastSuccessful = _databaseChangingState
        Catch ex As Exception
            _exception = ex
            Rollback()
        End Try
    End Sub

    Friend Sub Commit()
        Try
            _databaseChangingState = DatabaseChangingState.Commit
            RunDelegates()
            ' The new connection is activated only after every Commit delegate has returned
            ' without an exception.
            _conMan.Activate(NewConnection)
            _lastSuccessful = _databaseChangingState
            ' Commited is set before the optional restart, so Dispose then skips its rollback; if
            ' Application.Restart throws, the Catch still stores the exception and rolls back.
            _databaseChangingState = DatabaseChangingState.Commited
            If RestartAfterCommit Then Application.Restart()
        Catch ex As Exception
            _exception = ex
            Rollback()
        End Try
    End Sub

    Private Sub RunDelegates()
        If _delegates Is Nothing Then Exit Sub

        ' A delegate that throws stops this loop, so the delegates after it are not called for
        ' this phase.
        For Each func In _delegates.Values
            func.Invoke(Me)
        Next
    End Sub

    Private Sub Rollback()
        ' Failures here are swallowed by the outer Catch, so Rollback never throws to its callers.
        Try
            _databaseChangingState = DatabaseChangingState.Rollback
            If _delegates IsNot Nothing Then
                For Each func In _delegates.Values
                    ' Each delegate is called even if an earlier one throws, so every participant
                    ' hears about the rollback, including those that never ran in the failed
                    ' phase.
                    Try
                        func.Invoke(Me)
                    Catch
                    End Try
                Next

            End If

            If Not _conMan.IsActiveConnection(CurrentConnection) Then
                _conMan.Activate(CurrentConnection)
            End If
        Catch ex As Exception
            'Rollback failed
        End Try
    End Sub

#Region "IDisposable Support"
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    Private Sub Dispose(disposing As Boolean)
        If Not _disposed Then
            _disposed = True

            Try
                ' Disposing an unfinished switch, for example after Prepare without Commit or after
                ' StopProcess(True), rolls it back, as StopProcess promises.
                If _databaseChangingState <> DatabaseChangingState.Commited AndAlso
                   _databaseChangingState <> DatabaseChangingState.Rollback Then
                    Rollback()
                End If
            Catch
            End Try

            If disposing Then
                GC.SuppressFinalize(Me)
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
