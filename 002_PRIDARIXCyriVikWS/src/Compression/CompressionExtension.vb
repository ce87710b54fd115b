Namespace Compression

    ''' <summary>
    ''' Put on a web method of ClientWSProxy: its SOAP message goes through CompressionExtension.
    ''' With compress True the message written is gzip-compressed on the wire; a gzip-compressed
    ''' message read is always unpacked, whatever the flag.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Method)>
    Public NotInheritable Class CompressionExtensionAttribute
        Inherits SoapExtensionAttribute

        Private _priority As Integer

        Public Sub New(compress As Boolean)
            Me.Compress = compress
        End Sub

        Public ReadOnly Property Compress As Boolean

        Public Overrides ReadOnly Property ExtensionType As Type
            Get
                Return GetType(CompressionExtension)
            End Get
        End Property

        Public Overrides Property Priority As Integer
            Get
                Return _priority
            End Get
            Set(value As Integer)
                _priority = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Gzips the serialized SOAP message on its way to the wire when the flag says so, and
    ''' unpacks a gzip-compressed message (it starts with the gzip magic bytes 1F 8B, which no XML
    ''' text does) before it is deserialized. A plain message passes unchanged.
    ''' </summary>
    Public Class CompressionExtension
        Inherits SoapExtension

        Private _compress As Boolean
        Private _wireStream As Stream
        Private _messageStream As MemoryStream

        Public Overloads Overrides Function GetInitializer(methodInfo As LogicalMethodInfo, attribute As SoapExtensionAttribute) As Object
            Return DirectCast(attribute, CompressionExtensionAttribute).Compress
        End Function

        Public Overloads Overrides Function GetInitializer(serviceType As Type) As Object
            Return True
        End Function

        Public Overrides Sub Initialize(initializer As Object)
            _compress = CBool(initializer)
        End Sub

        ''' <summary>Called once for the message written and once for the message read.</summary>
        Public Overrides Function ChainStream(stream As Stream) As Stream
            _wireStream = stream
            _messageStream = New MemoryStream()
            Return _messageStream
        End Function

        Public Overrides Sub ProcessMessage(message As SoapMessage)
            Select Case message.Stage
                Case SoapMessageStage.AfterSerialize
                    _messageStream.Position = 0
                    If _compress Then
                        Using zip As New GZipStream(_wireStream, CompressionMode.Compress, True)
                            _messageStream.CopyTo(zip)
                        End Using
                    Else
                        _messageStream.CopyTo(_wireStream)
                    End If
                    _wireStream.Flush()

                Case SoapMessageStage.BeforeDeserialize
                    Dim received As New MemoryStream()
                    _wireStream.CopyTo(received)
                    Dim bytes As Byte() = received.ToArray()
                    received.Position = 0
                    If bytes.Length >= 2 AndAlso bytes(0) = &H1F AndAlso bytes(1) = &H8B Then
                        Using zip As New GZipStream(received, CompressionMode.Decompress)
                            zip.CopyTo(_messageStream)
                        End Using
                    Else
                        received.CopyTo(_messageStream)
                    End If
                    _messageStream.Position = 0
            End Select
        End Sub
    End Class

End Namespace
