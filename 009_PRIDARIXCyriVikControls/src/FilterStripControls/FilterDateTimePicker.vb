' Hosts a standard DateTimePicker in a tool strip so it can sit on a filter strip, and exposes the
' hosted control through a typed property.
Imports System.ComponentModel
Imports System.Windows.Forms
Namespace FilterStripControls

    <DefaultProperty("DateTimePicker")> _
    <System.Windows.Forms.Design.ToolStripItemDesignerAvailability(System.Windows.Forms.Design.ToolStripItemDesignerAvailability.All)> _
    Public Class FilterDateTimePicker
        Inherits ToolStripControlHost

        Public Sub New()
            MyBase.New(New DateTimePicker())
        End Sub

        Public ReadOnly Property DateTimePicker() As DateTimePicker
            Get
                ' The cast holds because the constructor always hosts a DateTimePicker.
                Return DirectCast(Control, DateTimePicker)
            End Get
        End Property

    End Class

End Namespace
