''' <summary>
''' A message goes through CompressionExtension on both sides of the wire: the echo server answers
''' with the message it received, packed the way it arrived, so what the call returns has been
''' written by the extension and read back in by it.
''' </summary>
Public Class CompressionExtensionTests

    ''' <summary>
    ''' The binding, the SOAP actions and both message elements share this namespace; the echo
    ''' server keeps it, since it only renames elements.
    ''' </summary>
    Private Const Ns As String = "urn:ws-tests"

    <WebServiceBinding(Name:="EchoSoap", [Namespace]:=Ns)>
    Private Class EchoProxy
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' The two proxy methods differ only in CompressionExtension(True) here and False on
        ''' EchoPlain, so their wire lengths can be compared.
        ''' </summary>
        <SoapDocumentMethod(Ns & "/EchoCompressed", RequestNamespace:=Ns, ResponseNamespace:=Ns), CompressionExtension(True)>
        Public Function EchoCompressed(text As String) As <XmlElement("text")> String
            ' Invoke returns the response's out values; index 0 is the text element.
            Return CStr(Invoke("EchoCompressed", New Object() {text})(0))
        End Function

        <SoapDocumentMethod(Ns & "/EchoPlain", RequestNamespace:=Ns, ResponseNamespace:=Ns), CompressionExtension(False)>
        Public Function EchoPlain(text As String) As <XmlElement("text")> String
            Return CStr(Invoke("EchoPlain", New Object() {text})(0))
        End Function
    End Class

    ''' <summary>Answers each request with its own message under the response element, packed as it came.</summary>
    Private Shared Sub Echo(context As HttpListenerContext, wireLengths As List(Of Integer))
        ' The body is buffered so its first two bytes can be sniffed and then read again from the
        ' start.
        Dim body As New MemoryStream()
        context.Request.InputStream.CopyTo(body)
        wireLengths.Add(CInt(body.Length))
        body.Position = 0
        ' 0x1F 0x8B are the gzip magic bytes; otherwise the body is read as plain XML.
        Dim compressed As Boolean = body.ReadByte() = &H1F AndAlso body.ReadByte() = &H8B
        body.Position = 0
        Dim message As String
        Using reader As New StreamReader(If(compressed, New GZipStream(body, CompressionMode.Decompress), CType(body, Stream)))
            message = reader.ReadToEnd()
        End Using
        ' Renames opening and closing method elements, e.g. <EchoPlain> to <EchoPlainResponse>, so
        ' the proxy reads its own text element back unchanged.
        Dim answer As Byte() = Text.Encoding.UTF8.GetBytes(Text.RegularExpressions.Regex.Replace(message, "<(/?)(Echo\w+)([ >])", "<$1$2Response$3"))
        If compressed Then
            Dim packed As New MemoryStream()
            ' The GZipStream must be closed before ToArray, or the packed bytes lack the gzip
            ' trailer.
            Using zip As New GZipStream(packed, CompressionMode.Compress)
                zip.Write(answer, 0, answer.Length)
            End Using
            answer = packed.ToArray()
        End If
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = answer.Length
        context.Response.OutputStream.Write(answer, 0, answer.Length)
        ' Closing the output stream ends the response.
        context.Response.OutputStream.Close()
    End Sub

    <Fact>
    Public Sub MessageComesBackTheSameAndIsSmallerOnTheWireWhenCompressed()
        ' Port 0 lets the OS pick a free loopback port; the probe is stopped so HttpListener can
        ' bind it.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()

        Dim wireLengths As New List(Of Integer)
        Using listener As New HttpListener()
            listener.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", port))
            listener.Start()
            Dim server As New Threading.Thread(
                Sub()
                    ' Two requests are served, one per proxy call, in order, so wireLengths(0) is
                    ' the compressed body and wireLengths(1) the plain one.
                    Echo(listener.GetContext(), wireLengths)
                    Echo(listener.GetContext(), wireLengths)
                End Sub) With {.IsBackground = True}
            server.Start()

            Dim proxy As New EchoProxy With {.Url = String.Format("http://127.0.0.1:{0}/Echo.asmx", port)}
            ' Repeated text compresses well; ß, the umlauts and <&> check that encoding and XML
            ' escaping survive both paths.
            Dim message As String = String.Join(" ", Enumerable.Repeat("Schließplan Zylinder Z1 Schlüssel S1 <&>", 200))
            Assert.Equal(message, proxy.EchoCompressed(message))
            Assert.Equal(message, proxy.EchoPlain(message))
            server.Join(10000)
        End Using

        Assert.Equal(2, wireLengths.Count)
        ' Compressed must be under a quarter of plain, e.g. 40000 plain bytes give 10000, so at
        ' most 9999 compressed.
        Assert.True(wireLengths(0) < wireLengths(1) \ 4, String.Format("compressed {0} bytes, plain {1} bytes", wireLengths(0), wireLengths(1)))
    End Sub

End Class
