''' <summary>
''' Dialog form that caches the logger's level flags once at construction, brings itself to the
''' front and focuses btnButton3 on load, redirects focus away from the message box, and toggles a
''' details panel by resizing the form and pnDetailPart together in 20-pixel steps while shifting
''' MinimumSize.
''' </summary>
Public Class UserDialog
    Private _log As log4net.ILog = Nothing

    Protected Sub New()
        InitializeComponent()

        ' The logger is keyed by the runtime type, so subclasses log under their own type; it must
        ' exist before the flag reads below.
        _log = PRIDARIX.CyriVik.Common.LoggingManager.GetLogger(Me.GetType)

        ' These ReadOnly fields are set only here, so later logging configuration changes are not
        ' reflected.
        IsDebugEnabled = _log.IsDebugEnabled()
        IsInfoEnabled = _log.IsInfoEnabled()
        IsWarnEnabled = _log.IsWarnEnabled()
        IsErrorEnabled = _log.IsErrorEnabled()
        IsFatalEnabled = _log.IsFatalEnabled()
    End Sub

    Private Sub UserDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Activate()
        Me.ActiveControl = btnButton3    ' that is: OK button 
    End Sub

#Region "Expand control"
    Private _detailsAreaExpanded As Boolean = False
    Private DETAILS_HEIGHT As Integer = 180

    Private Sub btnDetails_Click(sender As System.Object, e As System.EventArgs) Handles btnDetails.Click

        _detailsAreaExpanded = Not _detailsAreaExpanded

        Try
            ' 180 \ 20 gives 9 steps of 20 pixels, exactly DETAILS_HEIGHT; a height not divisible
            ' by 20 would leave a remainder unmoved.
            Dim [iS] As Integer = DETAILS_HEIGHT \ 20

            ' Collapsing lowers the minimum first, or the minimum would stop the form from
            ' shrinking; expanding raises it only after growing.
            If Not _detailsAreaExpanded Then
                Me.MinimumSize = New Drawing.Size(Me.MinimumSize.Width, Me.MinimumSize.Height - DETAILS_HEIGHT)
            End If

            For i As Integer = 1 To [iS]
                Me.SuspendLayout()
                If _detailsAreaExpanded Then
                    Me.Height = Me.Height + 20
                    With Me.pnDetailPart
                        .Height = .Height + 20
                    End With
                Else
                    With Me.pnDetailPart
                        .Height = .Height - 20
                    End With
                    Me.Height = Me.Height - 20
                End If
                ' Layout runs on each step so every intermediate height is shown.
                Me.ResumeLayout(True)
                Me.PerformLayout()
            Next

            If _detailsAreaExpanded Then
                Me.MinimumSize = New Drawing.Size(Me.MinimumSize.Width, Me.MinimumSize.Height + DETAILS_HEIGHT)
            End If
        Catch ex As Exception
            Log.Error("Error while expandig details.", ex)
        End Try
    End Sub
#End Region

#Region "Message text field"
    ''' <summary>
    ''' Focus entering the message box is sent straight back to btnButton3.
    ''' </summary>
    Private Sub txtMessage_Enter(sender As System.Object, e As System.EventArgs) Handles txtMessage.Enter
        Me.ActiveControl = btnButton3
    End Sub
#End Region

#Region "Logging"
    Protected ReadOnly Property Log As log4net.ILog
        Get
            Return _log
        End Get
    End Property
    Protected ReadOnly IsDebugEnabled As Boolean = False
    Protected ReadOnly IsInfoEnabled As Boolean = False
    Protected ReadOnly IsWarnEnabled As Boolean = False
    Protected ReadOnly IsErrorEnabled As Boolean = False
    Protected ReadOnly IsFatalEnabled As Boolean = False
#End Region

End Class
