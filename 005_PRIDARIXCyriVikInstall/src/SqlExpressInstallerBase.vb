' Runs an unattended SQL Server Express setup. Subclasses supply the installer file and an
' argument list. Install joins those arguments, fills in the instance name and password,
' optionally appends the network switches, runs the installer, and maps its exit code to a message
' or a CyriVikInstallationException. Whether SQL Server is already present is judged by the
' instance's service key under HKLM; Install returns early if that key exists, and CanInstall also
' requires admin rights and an existing installer file. GetLatestSqlInstaller prefers the 2019
' installer, then 2014, otherwise Nothing.
Imports System.Collections.Generic
Imports System.IO
Imports System.Security
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports Microsoft.Win32

Public MustInherit Class SqlExpressInstallerBase
    Inherits LogBase
    Implements ICyriVikInstaller

#Region "Fields"

    Private _SqlNetworkEnabled As String

    Private ReadOnly _pridarixConStr As CyriVikConnectionString
    Private ReadOnly _withNetwork As Boolean

#End Region ' Fields

#Region "Properties"

    Protected MustOverride ReadOnly Property SqlInstallArgumentList As IEnumerable(Of String)

    Private ReadOnly Property SqlInstallArguments As String
        Get
            ' Joins the subclass arguments with single spaces after trimming each, e.g. {" /Q ",
            ' "/ACTION=Install"} gives "/Q /ACTION=Install". Install uses the result as a
            ' String.Format pattern, so {0} and {1} receive instance name and password, and any
            ' literal brace in an argument must be doubled.
            Return SqlInstallArgumentList.Aggregate(String.Empty, Function(current, arg) String.Format("{0} {1}", current, arg.Trim())).Trim()
        End Get
    End Property
    
    Protected Overridable Property SqlNetworkEnabled As String
        Get
            Return _SqlNetworkEnabled
        End Get
        Set(value As String)
            _SqlNetworkEnabled = value
        End Set
    End Property

    Public MustOverride ReadOnly Property InstallFile As FileInfo

#End Region ' Properties

#Region "ctor"
    Public Sub New(pridarixConStr As CyriVikConnectionString, withNetwork As Boolean)
        ' Default switches enabling TCP and the browser service; Install appends them only when
        ' withNetwork is True, and subclasses may override the property.
        SqlNetworkEnabled = "/TCPENABLED=1 /BROWSERSVCSTARTUPTYPE=Automatic"
        If pridarixConStr Is Nothing Then
            Throw New ArgumentNullException("pridarixConStr")
        End If
        _pridarixConStr = pridarixConStr
        _withNetwork = withNetwork
    End Sub
#End Region ' ctor

#Region "Methods"


    Public ReadOnly Property SqlServerAlreadyInstalled() As Boolean
        Get
            Dim localKey As RegistryKey = Nothing

            Try
                Dim instServiceName As String
                ' A named instance registers service "MSSQL$<name>", the default instance
                ' "MSSQLSERVER"; e.g. instance "SQLEXPRESS" probes Services\MSSQL$SQLEXPRESS.
                If Not String.IsNullOrEmpty(_pridarixConStr.InstanceName) Then
                    instServiceName = String.Format("MSSQL${0}", _pridarixConStr.InstanceName)
                Else
                    instServiceName = "MSSQLSERVER"
                End If

                Dim key As String = "SYSTEM\CurrentControlSet\Services\" & instServiceName
                ' Opened read-only; a missing key returns Nothing, which here means not installed.
                localKey = Registry.LocalMachine.OpenSubKey(key, False)
                Return localKey IsNot Nothing

            Catch ex As SecurityException
                Throw
            Catch ex As Exception
                Return False
            Finally
                ' Runs on every exit path, including the Return inside Try, so the key handle is
                ' released.
                If localKey IsNot Nothing Then
                    localKey.Close()
                End If
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Checks if the SQL Server Express installer is ready for installation.
    ''' </summary>
    ''' <value>True if installer has admin rights, SQL Server Express installer exists and SQL Server Express not installed.</value>
    Public ReadOnly Property CanInstall() As Boolean
        Get
            Dim isAdmin As Boolean = SecurityHelper.IsCurrentUserAdmin
            If IsDebugEnabled Then
                Dim alreadyInstalled As String = "unknown"
                ' Only admins run the registry probe for this message, otherwise "unknown" is
                ' logged, so debug output does not call a check that may throw SecurityException.
                If isAdmin Then
                    alreadyInstalled = SqlServerAlreadyInstalled.ToString()
                End If
                Log.DebugFormat("Checking the installation for SQL Server. IsCurrentUserAdmin: {0}, InstallFileExists: {1}, SqlServerAlreadyInstalled: {2}", _
                                        isAdmin, InstallFile.Exists, alreadyInstalled)
            End If


            ' AndAlso short-circuits: the registry is read only when the user is admin and the
            ' installer file exists.
            Return isAdmin AndAlso InstallFile.Exists AndAlso Not SqlServerAlreadyInstalled
        End Get
    End Property

    ''' <summary>
    ''' Install SQL Server Express
    ''' </summary>
    ''' <exception cref="System.ComponentModel.Win32Exception">Installation failed</exception>
    Public Sub Install() Implements ICyriVikInstaller.Install

        ' Checked again independently of CanInstall, so calling Install on a machine with the
        ' instance present is a logged no-op.
        If SqlServerAlreadyInstalled Then
            If IsInfoEnabled Then
                Log.Info("Cannot install the SQL Server, because it is already installed.")
            End If
            Return
        End If

        If IsDebugEnabled Then
            Log.Debug("Start install SQL Server")
        End If

        ' Instance name fills {0} and password fills {1} of the joined argument string; network
        ' switches are appended after formatting, so they are not treated as a pattern.
        Dim arguments As String = String.Format(SqlInstallArguments, _pridarixConStr.InstanceName, _pridarixConStr.Password)
        If _withNetwork Then arguments += " " & SqlNetworkEnabled
        ' The exit code goes to EvaluateExitCode, which throws for failures, so the info log below
        ' is reached only for 0, 1641 or 3010.
        Dim exitCode As Integer = CommandLineInstaller.StartProcess(InstallFile.FullName, arguments, True, True)

        Dim returnText As String = EvaluateExitCode(exitCode)
        If IsInfoEnabled Then
            Log.InfoFormat("SQL Server installed with return code {0}.", returnText)
        End If
    End Sub

    ''' <summary>
    ''' Availability decides the version: the 2019 installer wins if its file exists, then 2014;
    ''' callers must handle Nothing when neither file is present.
    ''' </summary>
    Public Shared Function GetLatestSqlInstaller(pridarixConStr As CyriVikConnectionString, withNetwork As Boolean) As SqlExpressInstallerBase
        Dim sqlExpressInstaller As New SqlExpressInstaller2019(pridarixConStr, withNetwork)
        If sqlExpressInstaller.InstallFile.Exists Then
            Return sqlExpressInstaller
        End If
        
        Dim sqlExpressInstaller2014 As New SqlExpressInstaller2014(pridarixConStr, withNetwork)
        If sqlExpressInstaller2014.InstallFile.Exists Then
            Return sqlExpressInstaller2014
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Evaluates the windows exit code of the SQL Server Express installer.
    ''' </summary>
    ''' <param name="exitCode">The windows exit code of the application start call.</param>
    ''' <returns>Text with the result of the windows exit code.</returns>
    ''' <exception cref="CyriVikInstallationException">Thrown for special exit codes.</exception>
    Private Function EvaluateExitCode(exitCode As Integer) As String
        ' 0 is plain success and 1641 or 3010 success requiring a reboot; listed failure codes
        ' throw with specific messages, and any other code, e.g. 1603, throws the general failure
        ' text formatted with that code.
        Select Case exitCode
            Case 0
                Return PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_Success
            Case 1641, 3010
                Return PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_SuccessReboot
            Case 50037, 50251
                Throw New CyriVikInstallationException(PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_MissingMSXml)
            Case 50198, 50236
                Throw New CyriVikInstallationException(PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_MissingMSXml)
            Case 50222, 70003
                Throw New CyriVikInstallationException(PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_InsufficientHardware)
            Case 50247, 50248
                Throw New CyriVikInstallationException(PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_InvalidPaltformIE)
            Case 70004
                Throw New CyriVikInstallationException(PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_AnotherInstanceRunning)
            Case 70032
                Throw New CyriVikInstallationException(PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_BetaComponentsFailure)
            Case 70033
                Throw New CyriVikInstallationException(PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_InvalidPlatformArchitecture)
            Case Else
                Throw New CyriVikInstallationException(String.Format(PRIDARIX.CyriVik.Localisation.Properties.Resources.Install_GeneralFailure, exitCode))
        End Select
    End Function

#End Region ' Methods

End Class
