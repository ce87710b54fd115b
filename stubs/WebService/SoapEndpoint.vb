' Stand-in for the order-portal web server: the HTTP and SOAP side of ClientWS.asmx. It reads the
' messages exactly as 002's ClientWSProxy writes them (SOAP 1.1, document/literal, wrapped; the
' element layout is taken from ClientWSProxy's own method signatures) and gzip-compresses its answer
' whenever the request came compressed by 002's CompressionExtension.

''' <summary>
''' Serves one OrderPortal over HTTP: the body's wrapper element names the operation, whose
''' parameters are read with the request layout of the ClientWSProxy method of that name; the
''' OrderPortal method of that name computes the answer.
''' </summary>
Public Class SoapEndpoint

    Private Const SoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Public Const CatalogPath As String = "/cataloges/"

    Private ReadOnly _portal As OrderPortal
    Private ReadOnly _listener As New HttpListener()
    Private ReadOnly _serializers As New Dictionary(Of String, XmlSerializer())

    Public Sub New(portal As OrderPortal)
        _portal = portal
    End Sub

    Public Sub Start(url As String)
        Dim uri As New Uri(url)
        _listener.Prefixes.Add(String.Format("http://{0}:{1}/", uri.Host, uri.Port))
        _listener.Start()
        Dim worker As New Threading.Thread(AddressOf Listen) With {.IsBackground = True}
        worker.Start()
    End Sub

    Public Sub [Stop]()
        _listener.Close()
    End Sub

    Private Sub Listen()
        While _listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = _listener.GetContext()
            Catch ex As HttpListenerException
                Return
            Catch ex As ObjectDisposedException
                Return
            End Try
            Try
                Handle(context)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
                context.Response.Abort()
            End Try
        End While
    End Sub

    Private Sub Handle(context As HttpListenerContext)
        ' Any GET is answered from the catalogue path alone, so a GET on ClientWS.asmx itself,
        ' with or without ?WSDL, gives 404 here, unlike an ASP.NET .asmx service, which answers
        ' such a GET with its help page or its WSDL.
        If context.Request.HttpMethod = "GET" Then
            ServeCatalogFile(context)
            Return
        End If

        Dim received As New MemoryStream()
        context.Request.InputStream.CopyTo(received)
        Dim body As Byte() = received.ToArray()
        Dim compressed As Boolean = body.Length >= 2 AndAlso body(0) = &H1F AndAlso body(1) = &H8B
        If compressed Then
            Dim plain As New MemoryStream()
            Using zip As New GZipStream(New MemoryStream(body), CompressionMode.Decompress)
                zip.CopyTo(plain)
            End Using
            body = plain.ToArray()
        End If

        Dim status As Integer = 200
        Dim answer As Byte()
        Try
            answer = Respond(body)
        Catch ex As Exception
            If TypeOf ex Is TargetInvocationException Then ex = ex.InnerException
            Console.Error.WriteLine(ex)
            status = 500
            answer = Fault(ex.Message)
        End Try

        If compressed Then
            Dim packed As New MemoryStream()
            Using zip As New GZipStream(packed, CompressionMode.Compress, True)
                zip.Write(answer, 0, answer.Length)
            End Using
            answer = packed.ToArray()
        End If

        context.Response.StatusCode = status
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = answer.Length
        context.Response.OutputStream.Write(answer, 0, answer.Length)
        context.Response.OutputStream.Close()
    End Sub

    ''' <summary>
    ''' The catalogue download path (UserConfig.TaldetraCatalogDownloadBasePath) on the same host:
    ''' GET /cataloges/&lt;file name&gt; gives that file of the update files HoleUpdateInfos2 lists.
    ''' </summary>
    Private Sub ServeCatalogFile(context As HttpListenerContext)
        Dim requested As String = context.Request.Url.AbsolutePath
        Dim content As Byte() = Nothing
        If requested.StartsWith(CatalogPath, StringComparison.OrdinalIgnoreCase) Then
            content = _portal.CatalogFile(Uri.UnescapeDataString(requested.Substring(CatalogPath.Length)))
        End If
        context.Response.StatusCode = If(content Is Nothing, 404, 200)
        If content IsNot Nothing Then
            context.Response.ContentType = "application/octet-stream"
            context.Response.ContentLength64 = content.Length
            context.Response.OutputStream.Write(content, 0, content.Length)
        End If
        context.Response.OutputStream.Close()
    End Sub

    ''' <summary>Reads the SOAP request, runs the operation it names and writes the SOAP answer.</summary>
    Private Function Respond(request As Byte()) As Byte()
        Using reader As XmlReader = XmlReader.Create(New MemoryStream(request))
            reader.MoveToContent()
            reader.ReadStartElement("Envelope", SoapNamespace)
            reader.MoveToContent()
            If reader.LocalName = "Header" AndAlso reader.NamespaceURI = SoapNamespace Then
                reader.Skip()
                reader.MoveToContent()
            End If
            reader.ReadStartElement("Body", SoapNamespace)
            reader.MoveToContent()

            Dim operation As String = reader.LocalName
            Dim proxyMethod As MethodInfo = GetType(ClientWSProxy).GetMethod(operation)
            Dim portalMethod As MethodInfo = GetType(OrderPortal).GetMethod(operation)
            If proxyMethod Is Nothing OrElse portalMethod Is Nothing OrElse
               proxyMethod.GetCustomAttribute(Of SoapDocumentMethodAttribute)() Is Nothing Then
                Throw New InvalidOperationException("Unknown operation " & operation)
            End If

            Dim serializers As XmlSerializer() = GetSerializers(proxyMethod)
            Dim arguments As Object() = DirectCast(serializers(0).Deserialize(reader), Object())
            Dim result As Object = portalMethod.Invoke(_portal, arguments)

            ' Response layout as ClientWSProxy reads it: the result first, then every ByRef
            ' parameter in declaration order.
            Dim outValues As New List(Of Object) From {result}
            Dim parameters As ParameterInfo() = proxyMethod.GetParameters()
            For i As Integer = 0 To parameters.Length - 1
                If parameters(i).ParameterType.IsByRef Then outValues.Add(arguments(i))
            Next
            Return Envelope(Sub(writer) serializers(1).Serialize(writer, outValues.ToArray()))
        End Using
    End Function

    ''' <summary>
    ''' The request and response serializers of one operation, built from the ClientWSProxy method
    ''' the way the client builds its own: wrapped, literal, in the method's namespaces.
    ''' </summary>
    Private Function GetSerializers(method As MethodInfo) As XmlSerializer()
        SyncLock _serializers
            Dim found As XmlSerializer() = Nothing
            If _serializers.TryGetValue(method.Name, found) Then Return found

            Dim soap As SoapDocumentMethodAttribute = method.GetCustomAttribute(Of SoapDocumentMethodAttribute)()
            Dim importer As New XmlReflectionImporter()
            Dim requestMembers As New List(Of XmlReflectionMember)
            Dim responseMembers As New List(Of XmlReflectionMember) From {
                New XmlReflectionMember With {.MemberName = method.Name & "Result", .MemberType = method.ReturnType,
                                              .XmlAttributes = New XmlAttributes(method.ReturnTypeCustomAttributes)}}
            For Each parameter As ParameterInfo In method.GetParameters()
                Dim member As New XmlReflectionMember With {
                    .MemberName = parameter.Name,
                    .MemberType = If(parameter.ParameterType.IsByRef, parameter.ParameterType.GetElementType(), parameter.ParameterType),
                    .XmlAttributes = New XmlAttributes(parameter)}
                requestMembers.Add(member)
                If parameter.ParameterType.IsByRef Then responseMembers.Add(member)
            Next
            Dim requestMapping As XmlMembersMapping = importer.ImportMembersMapping(method.Name, soap.RequestNamespace, requestMembers.ToArray(), True)
            Dim responseMapping As XmlMembersMapping = importer.ImportMembersMapping(method.Name & "Response", soap.ResponseNamespace, responseMembers.ToArray(), True)
            found = XmlSerializer.FromMappings(New XmlMapping() {requestMapping, responseMapping})
            _serializers.Add(method.Name, found)
            Return found
        End SyncLock
    End Function

    Private Shared Function Fault(message As String) As Byte()
        Return Envelope(Sub(writer)
                            writer.WriteStartElement("soap", "Fault", SoapNamespace)
                            writer.WriteElementString("faultcode", "soap:Server")
                            writer.WriteElementString("faultstring", message)
                            writer.WriteEndElement()
                        End Sub)
    End Function

    Private Shared Function Envelope(writeBody As Action(Of XmlWriter)) As Byte()
        Dim buffer As New MemoryStream()
        Using writer As XmlWriter = XmlWriter.Create(buffer, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            writer.WriteStartDocument()
            writer.WriteStartElement("soap", "Envelope", SoapNamespace)
            writer.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            writer.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
            writer.WriteStartElement("soap", "Body", SoapNamespace)
            writeBody(writer)
            writer.WriteEndElement()
            writer.WriteEndElement()
        End Using
        Return buffer.ToArray()
    End Function

End Class
