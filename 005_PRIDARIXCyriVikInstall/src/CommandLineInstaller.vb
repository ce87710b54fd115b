''' <summary>
''' Starts setup programs from the command line and waits for installer processes.
''' </summary>
Public NotInheritable Class CommandLineInstaller

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Starts a program. When waitForExit is set, returns its exit code; otherwise 0.
    ''' </summary>
    Public Shared Function StartProcess(fileName As String, arguments As String, waitForExit As Boolean, hideWindow As Boolean) As Integer
        Dim startInfo As New ProcessStartInfo(fileName, arguments) With {
            .UseShellExecute = False,
            .CreateNoWindow = hideWindow,
            .WorkingDirectory = IO.Path.GetDirectoryName(fileName)
        }
        Using process As Process = Process.Start(startInfo)
            If Not waitForExit Then Return 0
            process.WaitForExit()
            Return process.ExitCode
        End Using
    End Function

    ''' <summary>
    ''' Waits until no process of the given name (without ".exe") runs any more.
    ''' </summary>
    Public Shared Sub WaitForRunningProcessExit(processName As String)
        For Each running As Process In Process.GetProcessesByName(processName)
            Using running
                running.WaitForExit()
            End Using
        Next
    End Sub

End Class
