' Pairs a display text with any value for list controls, so a combo box can show Text while code
' reads Value.
Namespace Common
    Public Structure ComboBoxItem
        Private _Text As String
        Private _Value As Object

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(ByVal value As String)
                _Text = value
            End Set
        End Property

        Public Property Value As Object
            Get
                Return _Value
            End Get
            Set(ByVal value As Object)
                _Value = value
            End Set
        End Property

        Public Sub New(value As Object, text As String)
            Me.Value = value
            Me.Text = text
        End Sub

        ''' <summary>
        ''' Combo boxes without a DisplayMember show each item through ToString, so the user sees
        ''' Text and Value stays hidden.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Structure
End Namespace
