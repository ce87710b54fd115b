' Stand-in for the vendor's order-portal SOAP service (ClientWS.asmx, binding AuftragsabwicklungSoap),
' which can't be had here, and for the catalogue download path on the same host. It listens on
' 127.0.0.1 only and points the user's web-service URL setting (UserConfig.ClientWebServiceUrl, the
' one Options/Extras edits) and catalogue download path (TaldetraCatalogDownloadBasePath) at itself.
'
'   mono WebServiceStandIn.exe [--port 8731] [--data <folder>] [--keep-user-url]
'
' The registration is the vendor's licence check: this stand-in never confirms one and never grants
' a licence type; every caller is answered as a customer not yet confirmed.

Public Module Program

    Public Const DefaultPort As Integer = 8731

    Public Function Main(args As String()) As Integer
        Dim port As Integer = DefaultPort
        Dim dataFolder As String = Path.Combine(Path.GetTempPath(), "CyriVikClientWS")
        Dim setUserUrl As Boolean = True
        For i As Integer = 0 To args.Length - 1
            Select Case args(i)
                Case "--port" : i += 1 : port = Integer.Parse(args(i))
                Case "--data" : i += 1 : dataFolder = args(i)
                Case "--keep-user-url" : setUserUrl = False
            End Select
        Next

        Dim url As String = String.Format("http://127.0.0.1:{0}/ClientWS.asmx", port)
        Dim endpoint As New SoapEndpoint(New OrderPortal(dataFolder))
        endpoint.Start(url)

        If setUserUrl Then
            Using userConfig As New UserConfig(CyriVikPath.UserConfigurationFile2)
                userConfig.ClientWebServiceUrl = url
                userConfig.TaldetraCatalogDownloadBasePath = New Uri(New Uri(url), SoapEndpoint.CatalogPath).ToString()
                userConfig.Save()
            End Using
        End If

        Console.WriteLine("Order-portal stand-in listening on {0} (data in {1})", url, dataFolder)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function

End Module
