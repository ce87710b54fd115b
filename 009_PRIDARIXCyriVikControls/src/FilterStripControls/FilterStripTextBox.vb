Imports PRIDARIX.CyriVik.Controls.Common
Namespace FilterStripControls

Public Class FilterStripTextBox
    Inherits System.Windows.Forms.ToolStripTextBox

#Region "constructor"
    Public Sub New()
        Me.InitializeComponent()

    End Sub

#End Region


    ''' <summary>
    ''' Base raises TextChanged first, so handlers run before the background is recolored.
    ''' </summary>
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        ' Any non-empty text counts as an active filter, including whitespace alone.
        If String.IsNullOrEmpty(Me.Text) Then
            ' Nothing becomes Color.Empty, which lets the box return to its default background
            ' once the filter text is cleared.
            Me.BackColor = Nothing
        Else
            Me.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.FilterSetBackgroundColor
        End If
    End Sub
End Class
End Namespace
