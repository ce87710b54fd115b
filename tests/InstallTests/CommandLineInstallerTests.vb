Imports System.IO
Imports PRIDARIX.CyriVik.Install
Imports Xunit

''' <summary>
''' Runs real processes through /bin/sh and a copy of /bin/sleep, so these tests need a Unix-like
''' system with both programs.
''' </summary>
Public Class CommandLineInstallerTests

    <Fact>
    Public Sub StartProcessWaitsForTheProcessAndReturnsItsExitCode()
        Dim marker As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' The script sleeps before it touches the marker and exits with 3. A return value of 3
        ' together with the marker file shows that the call waited for the script to end.
        Dim exitCode As Integer = CommandLineInstaller.StartProcess("/bin/sh", "-c ""sleep 1; touch " & marker & "; exit 3""", True, True)
        Assert.Equal(3, exitCode)
        Assert.True(File.Exists(marker))
        File.Delete(marker)
    End Sub

    <Fact>
    Public Sub WaitForRunningProcessExitReturnsOnceTheProcessHasEnded()
        ' A copy of sleep under a name of its own, so that no other process of that name is waited for.
        Dim name As String = "cvw" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim program As String = Path.Combine(Path.GetTempPath(), name)
        File.Copy("/bin/sleep", program)
        Try
            Using running As Process = Process.Start(New ProcessStartInfo(program, "2") With {.UseShellExecute = False})
                ' Checks that the copy is running under its name first, so the wait below has a
                ' process to wait for.
                Assert.NotEmpty(Process.GetProcessesByName(name))
                CommandLineInstaller.WaitForRunningProcessExit(name)
                Assert.True(running.HasExited)
            End Using
        Finally
            ' Deletes the copy in Finally, so it is removed even when an assertion fails.
            File.Delete(program)
        End Try
    End Sub

End Class
