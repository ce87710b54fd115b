Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The SQL Server that the tests reach: the stand-in that .ci/run starts on 127.0.0.1:1433 (sa
''' password in SQLSTANDIN_SA_PASSWORD), or else one that this fixture starts from stubs/SqlServer on
''' a free port with a fresh data folder, and stops again.
''' </summary>
Public NotInheritable Class SqlStandIn
    Implements IDisposable

    ''' <summary>
    ''' Set only when this fixture starts a server of its own. It stays Nothing when an already
    ''' running server is reused, which Dispose checks.
    ''' </summary>
    Private ReadOnly _process As Process
    Private ReadOnly _dataFolder As String

    Public ReadOnly Property DataSource As String
    Public ReadOnly Property SaPassword As String

    ''' <summary>
    ''' The parameterless constructor lets xUnit build the fixture: no instance name, and a unique
    ''' data folder under the temp path.
    ''' </summary>
    Public Sub New()
        Me.New(Nothing, Path.Combine(Path.GetTempPath(), "sqlstandin-" & Guid.NewGuid().ToString("N")))
    End Sub

    ''' <summary>With an instance name, always one of its own that serves that instance from the data folder.</summary>
    Friend Sub New(instance As String, dataFolder As String)
        Dim password As String = Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD")
        ' The running server is reused only when no instance is asked for, the sa password is
        ' given in the environment and something accepts connections on port 1433.
        If instance Is Nothing AndAlso Not String.IsNullOrEmpty(password) AndAlso Listens(1433) Then
            DataSource = "127.0.0.1"
            SaPassword = password
            Return
        End If

        ' Builds the server project and waits for the build, so that the DLL started below exists.
        Dim folder As String = Path.Combine(FindRepositoryRoot(), "stubs", "SqlServer")
        Using build As Process = Process.Start(New ProcessStartInfo("dotnet", "build """ & Path.Combine(folder, "SqlServer.csproj") & """ -c Release -nologo -v q") With {.UseShellExecute = False})
            build.WaitForExit()
        End Using
        Dim port As Integer = FreePort()
        _dataFolder = dataFolder
        SaPassword = "Tests-sa-1"
        _process = Process.Start(New ProcessStartInfo("dotnet", String.Format("""{0}"" --port {1} --data ""{2}"" --sa-password {3} --no-browser{4}",
                                 Path.Combine(folder, "bin", "Release", "net10.0", "SqlServerStandIn.dll"), port, _dataFolder, SaPassword, If(instance Is Nothing, "", " --instance " & instance))) With {.UseShellExecute = False})
        ' Polls the port up to 150 times at 200 ms, about 30 seconds. The loop ends as soon as the
        ' server accepts a connection.
        For i As Integer = 1 To 150
            If Listens(port) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        ' The "host,port" form is how SQL client connection strings name a port.
        DataSource = "127.0.0.1," & port
    End Sub

    ''' <summary>
    ''' Tries a TCP connect on loopback: success means something listens, and a SocketException
    ''' means nothing does. The client is disposed in both cases.
    ''' </summary>
    Private Shared Function Listens(port As Integer) As Boolean
        Using client As New TcpClient()
            Try
                client.Connect(IPAddress.Loopback, port)
                Return True
            Catch ex As SocketException
                Return False
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Port 0 lets the system pick a free port. The listener is stopped again so the server can
    ''' bind that port.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    ''' <summary>
    ''' Walks up from the test binaries' folder, one parent at a time, until a folder holds
    ''' CyriVik.slnx.
    ''' </summary>
    Private Shared Function FindRepositoryRoot() As String
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(folder.FullName, "CyriVik.slnx"))
            folder = folder.Parent
        End While
        Return folder.FullName
    End Function

    ''' <summary>
    ''' Kills the started server and waits for it to exit before it deletes the data folder, so its
    ''' files are no longer in use.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _process Is Nothing Then Return
        _process.Kill()
        _process.WaitForExit()
        _process.Dispose()
        Directory.Delete(_dataFolder, True)
    End Sub

End Class
