' Central point for showing error, information, question and certificate dialogs and for turning
' exceptions into user messages. The shared Show functions each build a modal form and lock on
' that form's type, so concurrent callers wait their turn. Each form is disposed after its
' DialogResult is returned. HandleException sorts an exception into user information, user error,
' denied principal permission or unknown, and picks a message for each. Its return value and the
' ByRef exitApplikation flag tell the caller whether the exception was one of the expected kinds.
' The AskUser and InformUser overloads implement IMessageHandler on the single instance from
' Current by filling in default captions and buttons and forwarding to ShowQuestion or
' ShowInformation.
Imports System.Drawing
Imports System.Security
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Forms
Imports PRIDARIX.CyriVik.InformationManager

Namespace Common
    Public Class ExceptionHandler
        Inherits LogBase
        Implements IMessageHandler

#Region "Singleton"
        ''' <summary>
        ''' Created lazily on the first read of Current and stays Nothing until then.
        ''' </summary>
        Private Shared _instance As ExceptionHandler = Nothing
        ''' <summary>
        ''' Das globale ExceptionHandler Objekt (singleton).
        ''' </summary>
        ''' <value>Die globale Instanz des CyriVik ExceptionHandlers.</value>
        Public Shared ReadOnly Property Current As ExceptionHandler
            Get
                ' Double-checked locking: the outer test skips the lock once the instance exists,
                ' and the inner test stops two threads that both passed the outer test from each
                ' creating an instance.
                If _instance Is Nothing Then
                    SyncLock GetType(ExceptionHandler)
                        If _instance Is Nothing Then
                            _instance = New ExceptionHandler()
                        End If
                    End SyncLock
                End If
                Return _instance
            End Get
        End Property
#End Region

#Region "Public Interface"
        ''' <summary>
        ''' Shows the dialog without exception details, and no automatic report is sent because
        ''' reports need a non-Nothing exception.
        ''' </summary>
        Public Shared Function ShowError(message As String) As DialogResult
            Return ShowError(message, Nothing)
        End Function

        Public Shared Function ShowError(message As String, ex As Exception) As DialogResult
            ' Locking on the dialog's type means only one error dialog is built and shown at a
            ' time; other threads calling ShowError block until the user closes it.
            SyncLock GetType(PRIDARIX.CyriVik.Forms.frmErrorDialog)
                Using _frmError As New frmErrorDialog()
                _frmError.Init(message, ex)

                Dim _InfoHelper As New PRIDARIX.CyriVik.InformationManager.InformationHelper()
                ' Application information is appended to every error dialog, whether or not an
                ' exception was passed.
                _frmError.AppendInformation(_InfoHelper.ApplicationInformation)

                ' Reporting is best effort: any failure, including reading the configuration, is
                ' swallowed so the dialog is still shown.
                Try
                    ' Sends the exception with the current user's dataset to the configured client
                    ' web service URL, but only when the user configuration enables automatic
                    ' error reports.
                    If Nothing IsNot ex AndAlso CyriVikConfig.Current.UserConfiguration.AutoErrorReports Then
                        PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager _
                            .LogClientException(CyriVikContext.Current.CurrentUserDs,
                                                CyriVikConfig.Current.UserConfiguration _
                                                                .ClientWebServiceUrl,
                                                ex)
                    End If
                Catch
                End Try

                ' The Using block disposes the form after ShowDialog returns, so the result is
                ' read before disposal.
                Return _frmError.ShowDialog()
                End Using
            End SyncLock
        End Function

        Public Shared Function ShowInformation(message As String, Optional caption As String = "",
                        Optional captionIcon As Icon = Nothing, Optional buttons As MessageBoxButtons = MessageBoxButtons.OK,
                        Optional helpKeyword As String = "") As DialogResult
            ' Shares its lock with ShowQuestion because both use frmInformationDialog, so these
            ' two functions never show their dialogs at the same time.
            SyncLock GetType(PRIDARIX.CyriVik.Forms.frmInformationDialog)
                Using _frmInformation As New frmInformationDialog()
                ' A blank or whitespace-only caption falls back to the localised Information text.
                If String.IsNullOrWhiteSpace(caption) Then
                    caption = PRIDARIX.CyriVik.Localisation.Properties.Resources.Information
                End If
                _frmInformation.Init(message, caption, buttons, helpKeyword)
                ' Without a captionIcon the form keeps its own icon.
                If Nothing IsNot captionIcon Then
                    _frmInformation.Icon = captionIcon
                End If
                Return _frmInformation.ShowDialog()
                End Using
            End SyncLock
        End Function

        ''' <summary>
        ''' Unlike ShowInformation, buttons come before captionIcon here, so positional callers must
        ''' follow this order; the defaults are a Question caption and YesNo buttons.
        ''' </summary>
        Public Shared Function ShowQuestion(message As String, Optional caption As String = "",
                                           Optional buttons As MessageBoxButtons = MessageBoxButtons.YesNo,
                                           Optional captionIcon As Icon = Nothing,
                                            Optional helpKeyword As String = "") As DialogResult
            SyncLock GetType(PRIDARIX.CyriVik.Forms.frmInformationDialog)
                Using _frmQuestion As New frmInformationDialog()
                If String.IsNullOrWhiteSpace(caption) Then
                    caption = PRIDARIX.CyriVik.Localisation.Properties.Resources.Question
                End If
                If Nothing IsNot captionIcon Then
                    _frmQuestion.Icon = captionIcon
                End If
                ' Switches the form to question appearance; the rest of the setup is the same Init
                ' used for information dialogs.
                _frmQuestion.ShowQuestionIcon()
                _frmQuestion.Init(message, caption, buttons, helpKeyword)
                Return _frmQuestion.ShowDialog
                End Using
            End SyncLock
        End Function

        ''' <summary>
        ''' Returns True for Nothing or an expected kind that was shown to the user, and then sets
        ''' exitApplikation to False. Returns False for unknown exceptions or when handling itself
        ''' fails, leaving exitApplikation as the caller passed it. The incoming value only chooses
        ''' the message and log level for unknown exceptions.
        ''' </summary>
        Public Overloads Function HandleException(ex As Exception,
                                                  ByRef exitApplikation As Boolean) As Boolean _
            Implements IMessageHandler.HandleException
            ' A Nothing exception counts as handled, and exitApplikation is left untouched.
            If ex Is Nothing Then
                Return True
            End If
            Try
                ' An expected condition: its message goes to an information dialog with the
                ' default caption and is logged only at debug level.
                If TypeOf (ex) Is UserInformationException Then
                    If IsDebugEnabled Then Log.Debug("UserInformationException occured.", ex)
                    ShowInformation(ex.Message, "", Nothing)
                    exitApplikation = False
                    Return True
                End If

                If TypeOf (ex) Is UserErrorException Then
                    If IsErrorEnabled Then Log.Error("UserErrorException occured.", ex)
                    ' The dialog shows the wrapper's message but the inner exception's details,
                    ' and any automatic report carries the inner exception; with no inner
                    ' exception, no report is sent.
                    ShowError(ex.Message, ex.InnerException)
                    exitApplikation = False
                    Return True
                End If

                ' Recognises a denied PrincipalPermission demand, either thrown directly or
                ' wrapped once in a TypeInitializationException.
                Dim SecEx = EnpackSecurityException(ex)
                If SecEx IsNot Nothing Then
                    ' The cast holds because EnpackSecurityException only returns exceptions whose
                    ' Demanded is a PrincipalPermission.
                    Dim pp = CType(SecEx.Demanded, PrincipalPermission)
                    Dim xml As SecurityElement = (pp.ToXml())
                    ' The required role is read from the Role attribute of the Identity child in
                    ' the permission's XML. If either is missing, Role stays Nothing and only the
                    ' generic message is shown.
                    Dim ChildSecurityElement As SecurityElement = xml.SearchForChildByTag("Identity")
                    Dim Role As String = Nothing
                    If ChildSecurityElement IsNot Nothing Then
                        Dim ObjRole As Object = ChildSecurityElement.Attributes("Role")
                        If ObjRole IsNot Nothing AndAlso TypeOf ObjRole Is String Then
                            Role = ObjRole.ToString()
                        End If
                    End If

                    If IsDebugEnabled Then Log.Debug("No permission to perform the action for Role " & Role)

                    Dim sMessage As String = PRIDARIX.CyriVik.Localisation.Properties.Resources.NoPermissionForOperation
                    If Not String.IsNullOrEmpty(Role) Then
                        Try
                            ' Looks up a description so the message can name the missing
                            ' permission; for description Y and role X, the added line is
                            ' formatted with "Y (X)".
                            Dim sRolle As String =
                                    PRIDARIX.CyriVik.InformationManager.InfoManager.Current.UserManager _
                                                            .GetDescriptionForBerechtigung(Role)
                            If Not String.IsNullOrEmpty(sRolle) Then
                                sMessage &= Environment.NewLine
                                sMessage &= String.Format(PRIDARIX.CyriVik.Localisation.Properties.Resources _
                                                                               .RequestPermissionByAdmin,
                                                          sRolle & " (" & Role & ")")
                            End If
                        Catch e As Exception
                            ' Lookup failures are only logged, and the message keeps its generic
                            ' text.
                            If IsErrorEnabled Then Log.Error("Unknown error while resolving the description for a berechtigungsID.", e)
                        End Try
                    End If

                    ' The whole security exception is passed, so it is the one reported
                    ' automatically when reporting is enabled.
                    ShowError(sMessage, ex)
                    exitApplikation = False
                    Return True
                End If

                ' For any other exception, the caller's exitApplikation decides two things:
                ' whether the message also announces that the application is terminating, and
                ' whether it is logged as fatal or as an error. This method itself does not end
                ' the application.
                If exitApplikation Then
                    If IsFatalEnabled Then Log.Fatal("Unknown exception in ExceptionHandler. Exit application.", ex)
                    ShowError(PRIDARIX.CyriVik.Localisation.Properties.Resources.UnknownException _
                                    & " " & PRIDARIX.CyriVik.Localisation.Properties.Resources.ApplicationTerminating, ex)
                Else
                    If IsErrorEnabled Then Log.Error("Unknown exception in ExceptionHandler.", ex)
                    ShowError(PRIDARIX.CyriVik.Localisation.Properties.Resources.UnknownException, ex)
                End If

                ' False tells the caller the exception was not one of the expected kinds.
                Return False
            Catch exEx As Exception
                ' If showing a dialog or logging fails, the failure is only logged as fatal and
                ' the exception counts as unhandled.
                Log.Fatal("Unhandeled exception in ExceptionHandler.", exEx)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns the security exception to inspect, or Nothing when ex is not a
        ''' principal-permission denial at the top level or one level inside a
        ''' TypeInitializationException; deeper nesting is not searched.
        ''' </summary>
        Private Function EnpackSecurityException(ex As Exception) As SecurityException
            If CheckIfExceptionIsSecurityException(ex) Then
                Return DirectCast(ex, SecurityException)
            ElseIf TypeOf ex Is TypeInitializationException _
                AndAlso ex.InnerException IsNot Nothing _
                AndAlso CheckIfExceptionIsSecurityException(ex.InnerException) Then
                Return DirectCast(ex.InnerException, SecurityException)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' AndAlso short-circuits, so both casts run only after the type test has passed.
        ''' </summary>
        Private Function CheckIfExceptionIsSecurityException(ex As Exception) As Boolean
            Return TypeOf ex Is SecurityException _
                AndAlso DirectCast(ex, SecurityException).Demanded IsNot Nothing _
                AndAlso TypeOf DirectCast(ex, SecurityException).Demanded Is PrincipalPermission
        End Function


        ''' <summary>
        ''' Defaults for the AskUser and InformUser overloads; they match the optional parameter
        ''' defaults of ShowQuestion and ShowInformation.
        ''' </summary>
        Private Shared ReadOnly Property DefaultQuestionCaption As String
            Get
                Return PRIDARIX.CyriVik.Localisation.Properties.Resources.Question
            End Get
        End Property

        Private Shared ReadOnly Property DefaultQuestionButtons As MessageBoxButtons
            Get
                Return MessageBoxButtons.YesNo
            End Get
        End Property

        Private Shared ReadOnly Property DefaultInformationButtons As MessageBoxButtons
            Get
                Return MessageBoxButtons.OK
            End Get
        End Property

        ''' <summary>
        ''' Every AskUser overload fills in missing arguments and ends in the four-argument
        ''' overload, which passes no help keyword.
        ''' </summary>
        Public Function AskUser(question As String) As DialogResult Implements IMessageHandler.AskUser
            Return AskUser(question, DefaultQuestionCaption, DefaultQuestionButtons)
        End Function

        Public Function AskUser(question As String, captionIcon As Icon) As DialogResult _
            Implements IMessageHandler.AskUser
            Return AskUser(question, DefaultQuestionCaption, captionIcon, DefaultQuestionButtons)
        End Function

        Public Function AskUser(question As String, caption As String) As DialogResult _
            Implements IMessageHandler.AskUser
            Return AskUser(question, caption, DefaultQuestionButtons)
        End Function

        Public Function AskUser(question As String, buttons As MessageBoxButtons) As DialogResult _
            Implements IMessageHandler.AskUser
            Return AskUser(question, DefaultQuestionCaption, buttons)
        End Function

        Public Function AskUser(question As String, caption As String, buttons As MessageBoxButtons) As DialogResult _
            Implements IMessageHandler.AskUser
            ' Passing Nothing as the icon keeps the question dialog's own icon.
            Return AskUser(question, caption, Nothing, buttons)
        End Function

        Public Function AskUser(question As String,
                                caption As String,
                                captionIcon As Icon,
                                buttons As MessageBoxButtons) As DialogResult _
            Implements IMessageHandler.AskUser

            ' Arguments are reordered because ShowQuestion takes buttons before captionIcon; a
            ' blank caption there still falls back to the Question text.
            Return ShowQuestion(question, caption, buttons, captionIcon)
        End Function

        ''' <summary>
        ''' Every InformUser overload ends in ShowInformation with no custom icon and no help
        ''' keyword, and a missing or blank caption becomes the Information text.
        ''' </summary>
        Public Function InformUser(message As String) As DialogResult Implements IMessageHandler.InformUser
            Return ShowInformation(message)
        End Function

        Public Function InformUser(message As String, caption As String) As DialogResult _
            Implements IMessageHandler.InformUser
            Return InformUser(message, caption, DefaultInformationButtons)
        End Function

        Public Function InformUser(message As String, buttons As MessageBoxButtons) As DialogResult _
            Implements IMessageHandler.InformUser
            ' The named argument leaves caption, icon and help keyword at their defaults.
            Return ShowInformation(message, buttons:=buttons)
        End Function

        Public Function InformUser(message As String, caption As String, buttons As MessageBoxButtons) As DialogResult _
            Implements IMessageHandler.InformUser
            Return ShowInformation(message, caption, Nothing, buttons)
        End Function

        ''' <summary>
        ''' Uses its own lock, separate from the error and information dialogs, so a certificate
        ''' question can be shown while one of those is open on another thread.
        ''' </summary>
        Public Shared Function ShowCertificateQuestion(message As String, title As String) As DialogResult
            SyncLock GetType(PRIDARIX.CyriVik.Forms.frmShowCertificateQuestion)
                Using _frmCertificateQuestion As New frmShowCertificateQuestion
                _frmCertificateQuestion.Init(message, title)
                Return _frmCertificateQuestion.ShowDialog
                End Using
            End SyncLock
        End Function

#End Region
    End Class
End Namespace
