' Exception for a configuration-file problem that carries the file name alongside the message. The
' one- and two-argument constructors chain to the three-argument one, which is the only
' constructor that sets FileName.
Namespace Exceptions
Public Class ConfigurationFileException
    Inherits CyriVikException

#Region "Properties"

    Private _fileName As String

    Public ReadOnly Property FileName As String
        Get
            Return _fileName
        End Get
    End Property

#End Region

#Region ".ctor"

    ''' <summary>
    ''' Leaves FileName Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal fileName As String)
        Me.New(fileName, Nothing, Nothing)
    End Sub

    Public Sub New(ByVal fileName As String, ByVal message As String)
        Me.New(fileName, message, Nothing)
    End Sub

    ''' <summary>
    ''' Restores only base-class state, so FileName is Nothing after deserialization.
    ''' </summary>
    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    Public Sub New(ByVal fileName As String, ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
        _fileName = fileName
    End Sub

#End Region

End Class
End Namespace
