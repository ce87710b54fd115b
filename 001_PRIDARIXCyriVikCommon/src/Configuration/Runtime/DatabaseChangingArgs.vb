' Carries one database switch through its phases and lets registered delegates take part. Prepare,
' Execute and Commit each set State and call every delegate with this object, so each delegate
' acts according to State. Execute only runs while State is still Preparing and may first ask the
' user about the collected infos. An exception from any phase is stored and triggers Rollback,
' which calls the delegates again in the Rollback state and restores the previous connection.
' CanContinue tells the caller whether the next phase may run, and Dispose rolls back a switch
' that was neither finished nor cancelled.
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports System.Windows.forms
Imports PRIDARIX.CyriVik.Localisation

Namespace Configuration.Runtime
    Public Class DatabaseChangingArgs
        Implements IDisposable

        Private _cancel As Boolean
        Private ReadOnly _currentConnection As ConnectionString
        Private ReadOnly _newConnection As ConnectionString
        Private _databaseChangingState As DatabaseChangingState
        Private ReadOnly _infoList As List(Of String)
        Private _answer As DialogResult
        Private _messageHandler As IMessageHandler
        Private ReadOnly _delegates As New Dictionary(Of Object, DatabaseChangingDelegate)
        Private ReadOnly _rtmConfig As RuntimeConfiguration
        Private _disposed As Boolean = False 'Flagge um zu erkennen, ob Dispose bereits aufgerufen wurde
        Private _exception As Exception = Nothing
        Private _lastSuccessful As DatabaseChangingState? = Nothing

        ''' <summary>
        ''' The delegates are copied into a private dictionary, so later changes to the caller's
        ''' dictionary do not affect this switch. Answer starts as Yes, which stands when no
        ''' question is asked.
        ''' </summary>
        Friend Sub New(ByVal rtmConfig As RuntimeConfiguration, ByVal changeDataBaseDelegates As Dictionary(Of Object, DatabaseChangingDelegate), ByVal currentConnection As ConnectionString, ByVal newConnection As ConnectionString)
            _rtmConfig = rtmConfig
            _currentConnection = currentConnection
            _newConnection = newConnection
            _databaseChangingState = DatabaseChangingState.Preparing
            _infoList = New List(Of String)
            _answer = DialogResult.Yes
            Me.RestartAfterCommit = False
            Me.QuestionCaptionIcon = Nothing
            For Each el As KeyValuePair(Of Object, DatabaseChangingDelegate) In changeDataBaseDelegates
                _delegates(el.Key) = el.Value
            Next
        End Sub

        Public ReadOnly Property Cancel() As Boolean
            Get
                Return _cancel
            End Get
        End Property

        Public ReadOnly Property CurrentConnection() As ConnectionString
            Get
                Return _currentConnection
            End Get
        End Property

        Public ReadOnly Property NewConnection() As ConnectionString
            Get
                Return _newConnection
            End Get
        End Property

        ''' <summary>
        ''' The last phase that finished without an exception; Nothing until Prepare succeeds.
        ''' </summary>
        Public ReadOnly Property LastState() As DatabaseChangingState?
            Get
                Return _lastSuccessful
            End Get
        End Property

        Public Property MessageHandler() As IMessageHandler
            Get
                Return _messageHandler
            End Get
            Set(ByVal value As IMessageHandler)
                _messageHandler = value
            End Set
        End Property

        Public ReadOnly Property State() As DatabaseChangingState
            Get
                Return _databaseChangingState
            End Get
        End Property

        Public ReadOnly Property Answer() As DialogResult
            Get
                Return _answer
            End Get
        End Property

        ''' <summary>
        ''' False after a cancel request, a caught exception, a finished commit or a rollback.
        ''' </summary>
        Friend ReadOnly Property CanContinue() As Boolean
            Get
                Return Not _cancel AndAlso _exception Is Nothing AndAlso _databaseChangingState <> DatabaseChangingState.Commited AndAlso _databaseChangingState <> DatabaseChangingState.Rollback
            End Get
        End Property

        ''' <summary>
        ''' Infos are only collected during Preparing, and empty or Nothing strings are dropped.
        ''' </summary>
        Public Sub AddInfo(ByVal info As String)
            If _databaseChangingState <> DatabaseChangingState.Preparing Then Return
            If Not String.IsNullOrEmpty(info) Then
                _infoList.Add(info)
            End If
        End Sub

        Public Sub SetMessageHandlerIfEmpty(ByVal messageHandler As IMessageHandler)
            If _messageHandler Is Nothing Then
                _messageHandler = messageHandler
            End If
        End Sub

        ''' <summary>
        ''' With afterCurrentStep False, the thrown exception leaves the running delegate, is caught
        ''' by the phase method and starts Rollback. With True, only the cancel flag is set, so the
        ''' current phase completes and CanContinue turns False.
        ''' </summary>
        Public Sub StopProcess(ByVal afterCurrentStep As Boolean)
            If Not afterCurrentStep Then
                Throw New ApplicationException("The process has been stopped programmatically")
            End If
            _cancel = True
        End Sub

        Public RestartAfterCommit As Boolean
        Public QuestionCaptionIcon As System.Drawing.Icon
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

        ''' <summary>
        ''' The question is asked only if at least one info exists and a message handler is set. The
        ''' infos are joined with a newline plus "- ", and the same prefix goes in front, so infos A
        ''' and B become two lines, each starting with "- ". The delegates run after the question
        ''' and can read Answer.
        ''' </summary>
        Friend Sub Execute()
            If _databaseChangingState <> DatabaseChangingState.Preparing Then Return
            If _infoList.Count > 0 AndAlso Not _messageHandler Is Nothing Then
                Dim prefix As String = Environment.NewLine & "- "

                _answer = _messageHandler.AskUser(String.Format(Properties.Resources.DbSwitch_BaseQuestion, _
                                                                _newConnection.Name, _
                                                                prefix, String.Join(prefix, _infoList.ToArray()), _
                                                                Environment.NewLine), QuestionCaptionIcon)
            End If
            Try
                _databaseChangingState = DatabaseChangingState.Execute
                RunDelegates()
                _lastSuccessful = _databaseChangingState
            Catch ex As Exception
                _exception = ex
                Rollback()
            End Try
        End Sub

        ''' <summary>
        ''' The delegates run before the new connection is activated, so a throwing delegate
        ''' triggers a rollback before the switch takes place. _lastSuccessful records Commit before
        ''' State becomes Commited, and that final state also keeps Dispose from rolling back. If
        ''' RestartAfterCommit is set, the application restarts after the activation.
        ''' </summary>
        Friend Sub Commit()
            Try
                _databaseChangingState = DatabaseChangingState.Commit
                RunDelegates()
                _rtmConfig.ConnectionStringSection.Activate(_newConnection)
                _lastSuccessful = _databaseChangingState
                _databaseChangingState = DatabaseChangingState.Commited
                If RestartAfterCommit Then [Application].Restart()
            Catch ex As Exception
                _exception = ex
                Rollback()
            End Try
        End Sub

        ''' <summary>
        ''' The delegates run in the dictionary's enumeration order. The first exception stops the
        ''' loop and reaches the calling phase.
        ''' </summary>
        Private Sub RunDelegates()
            If _delegates Is Nothing Then Return
            For Each changeDelegate As DatabaseChangingDelegate In _delegates.Values
                changeDelegate(Me)
            Next
        End Sub

        ''' <summary>
        ''' Unlike RunDelegates, each delegate's exception is swallowed so that every delegate gets
        ''' its rollback call. The old connection is reactivated only if it is no longer active. Any
        ''' error here is ignored, since Rollback is itself called from catch blocks and from
        ''' Dispose.
        ''' </summary>
        Private Sub Rollback()
            Try
                _databaseChangingState = DatabaseChangingState.Rollback
                If Not _delegates Is Nothing Then
                    For Each changeDelegate As DatabaseChangingDelegate In _delegates.Values
                        Try
                            changeDelegate(Me)
                        Catch
                        End Try
                    Next
                End If
                If Not Me._currentConnection.IsActive Then
                    _rtmConfig.ConnectionStringSection.Activate(Me._currentConnection)
                End If
            Catch ex As Exception
            End Try
        End Sub

        ' Hier der Code, um die verwalteten Ressourcen zu bereinigen
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

        ' Dispose(ByVal disposing As Boolean) führt die eigentliche Bereinigungs-Arbeit durch
        Private Sub Dispose(ByVal disposing As Boolean)
            'Nur aufräumen, wenn es noch nicht gemacht wurde
            If Not Me._disposed Then

                ' Set before the rollback, so a repeated Dispose call does nothing.
                Me._disposed = True
                Try
                    ' A cancelled switch is not rolled back here; only an unfinished switch that
                    ' was not cancelled is.
                    If _databaseChangingState <> DatabaseChangingState.Commited AndAlso _databaseChangingState <> DatabaseChangingState.Rollback AndAlso Not _cancel Then
                        Rollback()
                    End If
                Catch
                End Try

                If disposing Then
                    GC.SuppressFinalize(Me)
                End If
            End If
        End Sub

    End Class
End Namespace
