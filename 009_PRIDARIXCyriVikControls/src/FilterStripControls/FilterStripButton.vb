' Toggle tool strip button that shows its checked state in two ways, since both handlers run on
' every CheckedChanged. The background switches to the filter-set colour when checked. When the
' display style shows an image and both icons are set, the image switches between the checked and
' unchecked icon. The button owns the bitmap it creates from an icon and disposes the previous one
' on each change. The icon is swapped only when Checked changes, so the initial Image is whatever
' was assigned otherwise.
Imports PRIDARIX.CyriVik.Common.EnumHelper
Imports PRIDARIX.CyriVik.Controls.Common

Imports System.ComponentModel
Namespace FilterStripControls
Public Class FilterStripButton
    Inherits ToolStripButton

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub OnItemCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.CheckedChanged
        If Me.Checked Then
            Me.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.FilterSetBackgroundColor
        Else
            ' Nothing is Color.Empty, which returns the item to its default background.
            Me.BackColor = Nothing
        End If
    End Sub

#Region "Properties"
    <Category("Appearance")> _
    <Browsable(True)> _
    <Description("Image displayed, when Button ist checked")> _
    Public Property ImageChecked As Icon


    <Category("Appearance")> _
    <Browsable(True)> _
    <Description("Image displayed, when Button ist checked")> _
    Public Property ImageUnchecked As Icon


#End Region

#Region "Methods"

    ''' <summary>
    ''' Bitmap converted from the current icon; kept so it can be disposed when the next one
    ''' replaces it.
    ''' </summary>
    Private _generatedImage As Bitmap

    Private Sub Button_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.CheckedChanged
        '---------------------------------------------------------------------
        ' Updates the button image when it is checked or unchecked.
        '---------------------------------------------------------------------
        If {System.Windows.Forms.ToolStripItemDisplayStyle.Image, System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText}.Contains( _
            Me.DisplayStyle) AndAlso _
                Me.ImageChecked IsNot Nothing AndAlso Me.ImageUnchecked IsNot Nothing Then

            Dim oldImage As Bitmap = _generatedImage
            _generatedImage = (If(Me.Checked, Me.ImageChecked, Me.ImageUnchecked)).ToBitmap()
            Me.Image = _generatedImage
            ' Disposed only after Image points to the new bitmap, so the button never holds a
            ' disposed image.
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End If
    End Sub 'Button_CheckedChanged
#End Region

End Class
End Namespace
