' Event data for one grid cell, identified by column and row index, together with a foreground
' color, a background color and a message text. Every member is read-write and the only
' constructor takes no arguments, so the values are filled in after construction.
Imports System.Drawing

Public Class ChangeCellColorEventArgs
    Inherits EventArgs

#Region "Properties"

    Private _ColumnIndex As Integer

    Private _RowIndex As Integer

    ''' <summary>
    ''' Nothing on the Color structure gives its default, Color.Empty, so an unset color can be
    ''' detected with IsEmpty.
    ''' </summary>
    Private _ForeColor As Color = Nothing

    Private _BackColor As Color = Nothing

    ''' <summary>
    ''' Starts as String.Empty rather than Nothing, so reading Message before it is set yields an
    ''' empty string.
    ''' </summary>
    Private _Message As String = String.Empty

    Public Property ColumnIndex As Integer
        Get
            Return _ColumnIndex
        End Get
        Set(value As Integer)
            _ColumnIndex = value
        End Set
    End Property

    Public Property RowIndex As Integer
        Get
            Return _RowIndex
        End Get
        Set(value As Integer)
            _RowIndex = value
        End Set
    End Property

    Public Property ForeColor As Color
        Get
            Return _ForeColor
        End Get
        Set(value As Color)
            _ForeColor = value
        End Set
    End Property

    Public Property BackColor As Color
        Get
            Return _BackColor
        End Get
        Set(value As Color)
            _BackColor = value
        End Set
    End Property

    Public Property Message As String
        Get
            Return _Message
        End Get
        Set(value As String)
            _Message = value
        End Set
    End Property

#End Region

#Region ".Ctor"

    Public Sub New()
    End Sub

#End Region

End Class
