Namespace Logging
''' <summary>
''' Base class for implemenation of log methods.
''' </summary>
Public MustInherit Class LogBase

#Region "InstanceData"
  Private _log As log4net.ILog
  Protected ReadOnly IsDebugEnabled As Boolean
  Protected ReadOnly IsInfoEnabled As Boolean
  Protected ReadOnly IsWarnEnabled As Boolean
  Protected ReadOnly IsErrorEnabled As Boolean
  Protected ReadOnly IsFatalEnabled As Boolean
#End Region

#Region "c'tor"
  ''' <summary>
  ''' Every level flag is read once here. Level changes made later through Configure are not seen by
  ''' existing instances.
  ''' </summary>
  Protected Sub New()
    ' Get the real type of inherited log
    _log = LoggingManager.GetLogger(Me.GetType)

    IsDebugEnabled = _log.IsDebugEnabled
    IsInfoEnabled = _log.IsInfoEnabled
    IsWarnEnabled = _log.IsWarnEnabled
    IsErrorEnabled = _log.IsErrorEnabled
    IsFatalEnabled = _log.IsFatalEnabled
  End Sub

#End Region

#Region "Properties"

  ''' <summary>
  ''' Gets the log.
  ''' </summary>
  Protected ReadOnly Property Log() As log4net.ILog
    Get
      Return _log
    End Get
  End Property

#End Region

End Class
End Namespace
