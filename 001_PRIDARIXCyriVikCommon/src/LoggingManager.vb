Imports System.IO

Imports log4net
Imports log4net.Core
Imports log4net.Appender
Imports log4net.Repository.Hierarchy
Imports log4net.Layout
Imports PRIDARIX.CyriVik.Common.Logging


''' <summary>
''' Manages log methods for all modules.
''' </summary>
Public Class LoggingManager

#Region "Constants"
  Private Const DEFAULT_APPENDER_NAME As String = "DefaultCyriVikAppender"
#End Region

#Region "C'tor"

  Public Sub New()

  End Sub

#End Region

#Region "Methods"

  ''' <summary>
  ''' Configures log4net
  ''' </summary>
  ''' <param name="logFilePath">file path to log file</param>
  ''' <param name="logLevel">log level to use (as string)</param>
  Public Shared Sub Configure(ByVal logFilePath As String, ByVal logLevel As String)
    ' Serializes concurrent configuration of the shared log4net repository.
    SyncLock GetType(LoggingManager)
      Dim root As Hierarchy = CType(LogManager.GetRepository(), Hierarchy)

      ' Put an renderer for any exception ...
      root.RendererMap.Put(GetType(Exception), New ExceptionRenderer)

      ' An unknown level name gives Nothing, and the root level is then left unchanged.
      Dim rootLevel As Level = root.LevelMap(logLevel)

      If Not rootLevel Is Nothing Then
        root.Root.Level = rootLevel
      End If

      Dim appender As New RollingFileAppender

      appender.File = logFilePath
      appender.AppendToFile = True
      appender.RollingStyle = RollingFileAppender.RollingMode.Size
      ' 2097152 bytes is 2 MiB. With one backup, at most about 4 MiB stays on disk.
      appender.MaxFileSize = 2097152
      appender.MaxSizeRollBackups = 1
      appender.StaticLogFileName = True

      ' The exclusive lock keeps the file open, so another process cannot write to the same file.
      appender.LockingModel = New FileAppender.ExclusiveLock
      ' Encoding.Default is the system ANSI code page.
      appender.Encoding = System.Text.Encoding.Default

      appender.Name = DEFAULT_APPENDER_NAME

      appender.Layout = New PatternLayout("%date [%thread] %-5level %logger - %message%newline")
      ' ActivateOptions must come after all property settings, because it opens the file with
      ' them.
      appender.ActivateOptions()

      ' Each call adds another appender to the root, so repeated calls write every message more
      ' than once.
      log4net.Config.BasicConfigurator.Configure(root, appender)
    End SyncLock

    ' Logged after configuration so the message goes to the new file.
    LoggingManager.GetLogger(GetType(LoggingManager)).Info("Log level is set to " & logLevel)
  End Sub

  ''' <summary>
  ''' Shuts down log4net
  ''' </summary>
  Public Shared Sub ShutDown()
    LogManager.Shutdown()
  End Sub

  ''' <summary>
  ''' Gets a new ILog with the name of the given type.
  ''' </summary>
  ''' <param name="type">The type.</param>
  ''' <returns>an ILog named like type.Name</returns>
  Public Shared Function GetLogger(ByVal type As Type) As ILog
    ' Uses type.Name without its namespace, so equally named types in different namespaces share
    ' one logger.
    Return LogManager.GetLogger(type.Name)
  End Function

#End Region

End Class
