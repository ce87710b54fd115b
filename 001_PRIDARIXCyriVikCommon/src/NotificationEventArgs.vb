''' <summary>
''' Event data for progress notifications: a text, a completion percentage and an arbitrary state
''' object. All are read-only and set only through the constructors, each of which adds one more
''' value to the previous one. Values not passed stay at String.Empty, 0 and Nothing.
''' </summary>
Public Class NotificationEventArgs
    Inherits EventArgs

#Region "Properties"

    'Diese Eigenschaft ist wie folgt gelagert, damit die impliziten CTor eindeutig sind
    'sonst ist System.Int32 is notification = 0 nicht eindeutig

    Private ReadOnly _notification As String = String.Empty

    ''' <summary>
    ''' Stored as given; no check against a 0 to 100 range is made.
    ''' </summary>
    Private ReadOnly _percentComplete As Integer = 0

    Private ReadOnly _objectState As Object = Nothing

    Public ReadOnly Property Notification As String
        Get
            Return _notification
        End Get
    End Property

    Public ReadOnly Property PercentComplete As Integer
        Get
            Return _percentComplete
        End Get
    End Property

    Public ReadOnly Property ObjectState As Object
        Get
            Return _objectState
        End Get
    End Property

#End Region

#Region ".Ctor"

    Public Sub New()
    End Sub

    Public Sub New(ByVal notification As String)
        Me._notification = notification
    End Sub

    Public Sub New(ByVal notification As String, ByVal percentComplete As Integer)
        Me._notification = notification
        Me._percentComplete = percentComplete
    End Sub

    Public Sub New(ByVal notification As String, ByVal percentComplete As Integer, ByVal objectState As Object)
        Me._notification = notification
        Me._percentComplete = percentComplete
        Me._objectState = objectState
    End Sub

#End Region

End Class
