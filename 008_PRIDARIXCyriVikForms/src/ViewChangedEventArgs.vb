''' <summary>
''' Event data holding one Controls.MainViewBase.View value, which the constructor sets and NewView
''' reads or replaces through the same private field, so a handler's change is visible afterwards.
''' </summary>
Public Class ViewChangedEventArgs
    Inherits EventArgs

    Private _newView As Controls.MainViewBase.View

    Public Sub New(ByVal newView As Controls.MainViewBase.View)
        MyBase.new()
        _newView = newView
    End Sub

    Public Property NewView() As Controls.MainViewBase.View
        Get
            Return _newView
        End Get
        Set(ByVal Value As Controls.MainViewBase.View)
            _newView = Value
        End Set
    End Property
End Class
