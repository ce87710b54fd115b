' Stand-in for the SQL Server Express setup program (SQLEXPR15_x64_ENU.exe / SQLEXPR.EXE).
' SQL Server itself can't be installed here; the server is the SQL Server stand-in of stubs/.
' This program checks the command line the installer builds, as the setup would, and reports
' the result through its exit code: 0 for a good command line, 87 (invalid parameter) otherwise.
' The instance it installs takes the sa password it is given (/SECURITYMODE=SQL /SAPWD=...).
Module Setup

    Function Main(args As String()) As Integer
        Dim options As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each arg As String In args
            If Not arg.StartsWith("/") Then
                Console.Error.WriteLine("Unknown argument: " & arg)
                Return 87
            End If
            Dim pos As Integer = arg.IndexOf("="c)
            If pos < 0 Then
                options(arg.Substring(1)) = String.Empty
            Else
                options(arg.Substring(1, pos - 1)) = arg.Substring(pos + 1).Trim(""""c)
            End If
        Next

        Dim missing As New List(Of String)
        For Each name As String In {"ACTION", "INSTANCENAME", "IACCEPTSQLSERVERLICENSETERMS"}
            If Not options.ContainsKey(name) Then missing.Add(name)
        Next
        If options.ContainsKey("SECURITYMODE") AndAlso String.IsNullOrEmpty(If(options.ContainsKey("SAPWD"), options("SAPWD"), "")) Then missing.Add("SAPWD")
        If missing.Count > 0 Then
            Console.Error.WriteLine("Missing setup parameters: " & String.Join(", ", missing))
            Return 87
        End If
        If Not String.Equals(options("ACTION"), "Install", StringComparison.OrdinalIgnoreCase) Then
            Console.Error.WriteLine("Unsupported action: " & options("ACTION"))
            Return 87
        End If

        ' The sa password, noted in the SQL Server stand-in's data folder (start.sh's) for its next login.
        If options.ContainsKey("SECURITYMODE") Then
            Dim folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SqlServerStandIn")
            IO.Directory.CreateDirectory(folder)
            IO.File.WriteAllText(IO.Path.Combine(folder, options("INSTANCENAME").ToUpperInvariant() & ".sapwd"), options("SAPWD"))
        End If

        Console.WriteLine("SQL Server Express instance {0} installed (stand-in; the server is the SQL Server stand-in).", options("INSTANCENAME"))
        Return 0
    End Function

End Module
