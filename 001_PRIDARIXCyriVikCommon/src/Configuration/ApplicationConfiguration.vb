' Exposes application settings as typed properties over ConfigurationBase, reading each one by key
' through GetValue with a default and writing it back through SetValue as a string.
Namespace Configuration
''' <summary>
''' Represents our Application Config with all its various Sections
''' </summary>
Public Class ApplicationConfiguration
    Inherits ConfigurationBase
    Public Sub New(fileName As String)
        MyBase.FileName = fileName
    End Sub

    Public Sub New(fileName As String, withLogging As Boolean)
        MyBase.New(withLogging)
        MyBase.FileName = fileName
    End Sub


    Public Function Clone() As ApplicationConfiguration
        ' The copy is built with the single-argument constructor, so no withLogging value is
        ' passed to its base constructor.
        Dim config As New ApplicationConfiguration(Me.FileName)
        Me.CloneInternal(config)
        Return config
    End Function

    Public Property OnlineConnectionStringIsUserDefined As Boolean
        Get
            Return Me.GetValue(Of Boolean)("OnlineConnectionStringIsUserDefined", False)
        End Get
        Set(value As Boolean)
            ' Stored as "True" or "False" through CStr and read back with False as the default.
            SetValue("OnlineConnectionStringIsUserDefined", CStr(value))
        End Set
    End Property

    Public Property OnlineConnectionString As String
        Get
            Return Me.GetValue(Of String)("OnlineConnectionString", String.Empty)
        End Get
        Set(value As String)
            SetValue("OnlineConnectionString", value)
        End Set
    End Property

    Public ReadOnly Property OnlineConnectionStringBuilder As CyriVikConnectionString
        Get
            Dim connStr As String = OnlineConnectionString

            ' An empty string, which is also the getter's default, gives the default connection;
            ' otherwise the string is used with the second argument set to the opposite of the
            ' user-defined flag, so a flag of False passes True.
            If (connStr.Length = 0) Then
                Return CyriVikConnectionString.DefaultConnection
            Else
                Return CyriVikConnectionString.GetCustomConnection(connStr, Not OnlineConnectionStringIsUserDefined)
            End If

        End Get

    End Property
    ''' <summary>
    ''' Gets or Sets the current Level of Logging used by the System.
    ''' </summary>
    Public Property LogLevel As LogLevel
        Get
            Return Me.GetValue(Of LogLevel)("LogLevel", LogLevel.WARN)
        End Get
        Set(value As LogLevel)
            ' The "g" format stores the enum member's name, for example WARN, not its number;
            ' reading falls back to WARN.
            SetValue("LogLevel", value.ToString("g"))
        End Set
    End Property

    ''' <summary>
    ''' gets / sets if a a new AuthenicationOrder should be send 
    ''' </summary>
    Public Property AuthenticationOrderSend As Boolean
        Get
            Return Me.GetValue(Of Boolean)("AuthenticationOrderSend", False)
        End Get
        Set(value As Boolean)
            SetValue("AuthenticationOrderSend", CStr(value))
        End Set
    End Property


End Class
End Namespace
