''' <summary>
''' Installs SQL Server 2014 Express from the older setup in the program's Resources folder.
''' </summary>
Public Class SqlExpressInstaller2014
    Inherits SqlExpressInstallerBase

    Public Sub New(pridarixConStr As CyriVikConnectionString, withNetwork As Boolean)
        MyBase.New(pridarixConStr, withNetwork)
    End Sub

    ' {0} is the instance name and {1} the sa password.
    Protected Overrides ReadOnly Property SqlInstallArgumentList As IEnumerable(Of String)
        Get
            Return {"/QS", "/ACTION=Install", "/FEATURES=SQLEngine", "/INSTANCENAME={0}", "/SECURITYMODE=SQL", "/SAPWD=""{1}""",
                    "/ADDCURRENTUSERASSQLADMIN", "/IACCEPTSQLSERVERLICENSETERMS", "/HIDECONSOLE"}
        End Get
    End Property

    Public Overrides ReadOnly Property InstallFile As FileInfo
        Get
            Return New FileInfo(CyriVikPath.ServerInstallFile2014)
        End Get
    End Property

End Class
