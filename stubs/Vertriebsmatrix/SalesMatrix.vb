' Stand-in for the sales matrix Vertriebsmatrix.exe that the PRIDARIX menu's Vertriebsmatrix items
' start from the program's folder with "NoUI" and "<verb> <order id>". The sales matrix itself
' can't be had here: this program checks the command line against the verbs the program sends,
' says what it was asked to do and ends, 0 for a valid call, 87 (invalid parameter) otherwise.
Module SalesMatrix

    Function Main(args As String()) As Integer
        Dim verbs As New Dictionary(Of String, String) From {
            {"processmatrixorder", "process the order"},
            {"export2factory", "export the order to the factory"},
            {"export2heimdal", "export the order to Heimdal"},
            {"export2cmatrix", "export the order to CMatrix"},
            {"importaefile", "import the AE file of the order"}}
        Dim command As String() = If(args.Length = 2, args(1).Split(" "c), {})
        Dim orderId As Guid
        If args.Length <> 2 OrElse args(0) <> "NoUI" OrElse command.Length <> 2 OrElse
           Not verbs.ContainsKey(command(0)) OrElse Not Guid.TryParse(command(1), orderId) Then
            Console.Error.WriteLine("Usage: Vertriebsmatrix.exe NoUI ""<{0}> <order id>""", String.Join("|", verbs.Keys))
            Return 87
        End If

        Console.WriteLine("Vertriebsmatrix: asked to {0} ({1}, order {2}). The sales matrix is not available on this machine.", verbs(command(0)), command(0), orderId)
        Return 0
    End Function

End Module
