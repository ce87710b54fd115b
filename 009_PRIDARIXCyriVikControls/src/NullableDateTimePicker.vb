Imports System.ComponentModel

''' <summary>
''' A DateTimePicker that can hold no date (the order head's order date): ControlValue is
''' DBNull.Value while no date is set and then the picker shows NullText; choosing a date sets it,
''' Delete or Backspace clears it again. Value and Format keep their DateTimePicker meaning.
''' </summary>
Public Class NullableDateTimePicker
    Inherits DateTimePicker

    Private _isNull As Boolean
    Private _format As DateTimePickerFormat = DateTimePickerFormat.Long
    Private _customFormat As String
    Private _nullText As String

    ''' <summary>The date, or DBNull.Value when there is none (Nothing and DBNull.Value clear it).</summary>
    <Bindable(True), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ControlValue As Object
        Get
            If _isNull Then Return DBNull.Value
            Return Value
        End Get
        Set(value As Object)
            If value Is Nothing OrElse Convert.IsDBNull(value) Then
                SetNull(True)
            Else
                SetNull(False)
                Me.Value = CDate(value)
            End If
        End Set
    End Property

    ''' <summary>Shown while no date is set.</summary>
    Public Property NullText As String
        Get
            Return _nullText
        End Get
        Set(value As String)
            _nullText = value
            If _isNull Then ShowFormat()
        End Set
    End Property

    Public Shadows Property Format As DateTimePickerFormat
        Get
            Return _format
        End Get
        Set(value As DateTimePickerFormat)
            _format = value
            ShowFormat()
        End Set
    End Property

    Public Shadows Property CustomFormat As String
        Get
            Return _customFormat
        End Get
        Set(value As String)
            _customFormat = value
            ShowFormat()
        End Set
    End Property

    Private Sub SetNull(isNull As Boolean)
        If _isNull = isNull Then Return
        _isNull = isNull
        ShowFormat()
        OnControlValueChanged(EventArgs.Empty)
    End Sub

    Private Sub ShowFormat()
        If _isNull Then
            MyBase.Format = DateTimePickerFormat.Custom
            ' Quoted, so the text is shown as it is and not read as a date pattern.
            MyBase.CustomFormat = "'" & If(_nullText, String.Empty).Replace("'", "") & "'"
        Else
            MyBase.CustomFormat = _customFormat
            MyBase.Format = _format
        End If
    End Sub

    Public Event ControlValueChanged As EventHandler

    Protected Overridable Sub OnControlValueChanged(e As EventArgs)
        RaiseEvent ControlValueChanged(Me, e)
    End Sub

    Protected Overrides Sub OnValueChanged(eventargs As EventArgs)
        MyBase.OnValueChanged(eventargs)
        If Not _isNull Then OnControlValueChanged(eventargs)
    End Sub

    ''' <summary>Choosing a date in the calendar sets it, also when it equals the shown one.</summary>
    Protected Overrides Sub OnCloseUp(eventargs As EventArgs)
        MyBase.OnCloseUp(eventargs)
        SetNull(False)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
            SetNull(True)
            e.Handled = True
            Return
        End If
        MyBase.OnKeyDown(e)
        If Not e.Handled Then SetNull(False)
    End Sub

End Class
