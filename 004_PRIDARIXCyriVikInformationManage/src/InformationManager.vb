' Defines shared separator characters and two event-argument types that carry a message, a cancel
' flag and optional state. ShowCertEventArgs adds an X509 certificate and a background-thread
' flag. Cancel has a setter, so a handler can change it on the argument object it receives.
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.WSProxy
Imports PRIDARIX.CyriVik.Common
Public Class Constants
    Public Const RIGHTS_STRING_SEPARATOR As Char = ","c
    Public Const RIGHTS_DESCRIPTIONID_SEPARATOR As Char = "$"c
#Region "Constructors & Destructors"
    ''' <summary>
    ''' The private constructor keeps the class from being instantiated, so it is used only for its
    ''' constants.
    ''' </summary>
    Private Sub New()
    End Sub
#End Region
End Class

Public Class ConformationEventArg
    Inherits EventArgs

#Region "Field"

    Private _Message As String = String.Empty
    ''' <summary>
    ''' Nothing for a Boolean is False, so Cancel starts as False.
    ''' </summary>
    Private _Cancel As Boolean = Nothing

#End Region

#Region "Constructors"

    Public Sub New()
        ' Assigning Nothing to the Boolean Cancel stores False.
        Me.Cancel = Nothing
    End Sub

    Public Sub New(ByVal message As String)
        _Message = message
        Me.Cancel = Nothing
    End Sub

    Public Sub New(ByVal message As String, ByVal cancel As Boolean)
        _Message = message
        Me.Cancel = cancel
    End Sub

    Public Sub New(ByVal message As String, ByVal cancel As Boolean, ByVal objectState As Object)
        _Message = message
        Me.Cancel = cancel
        Me.ObjectState = objectState
    End Sub

#End Region

#Region "Property"

    Public ReadOnly Property Message() As String
        Get
            Return _Message
        End Get
    End Property

    Public Property Cancel() As Boolean
        Get
            Return _Cancel
        End Get
        Set(ByVal value As Boolean)
            _Cancel = value
        End Set
    End Property

    Public Property ObjectState() As Object

#End Region

End Class

Public Class ShowCertEventArgs
    Inherits ConformationEventArg

#Region "Properties"

    Public Property Certificate() As System.Security.Cryptography.X509Certificates.X509Certificate

    Public Property IsBackgroundThread() As Boolean

#End Region

#Region "Constructors"

    ''' <summary>
    ''' The implicit call to the base parameterless constructor leaves Message empty, Cancel False
    ''' and ObjectState Nothing.
    ''' </summary>
    Public Sub New(ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal isBackgroundThread As Boolean)
        Me.Certificate = certificate
        Me.IsBackgroundThread = isBackgroundThread
    End Sub

#End Region

End Class
