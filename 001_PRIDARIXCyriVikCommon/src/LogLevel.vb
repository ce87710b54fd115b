''' <summary>
''' Repräsentiert die möglichen Logging - Level
''' </summary>
Public Enum LogLevel
  ''' <summary>
  ''' Das Logging ist ausgeschaltet
  ''' </summary>
  OFF = Integer.MaxValue

  ''' <summary>
  ''' Alle Anfragen werden geloggt
  ''' </summary>
  ALL = Integer.MinValue

  ''' <summary>
  ''' Debug - loggt aber die Lizenz-Anfragen dabei
  ''' </summary>
  DEBUG = 30000

  ''' <summary>
  ''' Info-Meldungen
  ''' </summary>
  INFO = 40000

  ''' <summary>
  ''' Wichtiger diese Meldungen zu sehen
  ''' </summary>
  WARN = 60000

  ''' <summary>
  ''' Fehlermeldungen
  ''' </summary>
  [ERROR] = 70000

  ''' <summary>
  ''' Fatale Fehler
  ''' </summary>
  FATAL = 110000
End Enum
