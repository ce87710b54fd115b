' Tool strip that marks active filters. Its private renderer fills a toggle button that has
' CheckOnClick set and is checked with the filter-set background colour. Every other button falls
' back to the professional renderer's default background.
Imports PRIDARIX.CyriVik.Common.FilterAndSortBase
Namespace FilterStripControls
Public Class FilterStrip

#Region "custom renderer"
    Private Class FilterStripRenderer
        Inherits ToolStripProfessionalRenderer

        Protected Overrides Sub OnRenderButtonBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)
            '---------------------------------------------------------------------
            ' Renders a custom background for checked filter buttons.
            '---------------------------------------------------------------------
            Dim btn As ToolStripButton = DirectCast(e.Item, ToolStripButton)
            If btn IsNot Nothing AndAlso btn.CheckOnClick AndAlso btn.Checked Then
                ' Starts at Point.Empty because the render event's Graphics uses the item's own
                ' coordinates.
                Dim bounds As New Rectangle(Point.Empty, e.Item.[Size])
                Using brush As New SolidBrush(PRIDARIX.CyriVik.Common.PositionLineColors.FilterSetBackgroundColor)
                    e.Graphics.FillRectangle(brush, bounds)
                End Using
            Else
                MyBase.OnRenderButtonBackground(e)
            End If
        End Sub ' OnRenderButtonBackground

    End Class
#End Region

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' Assigned after InitializeComponent, so a renderer or render mode set there is replaced
        ' by this one.
        Me.Renderer = New FilterStripRenderer()
    End Sub

End Class
End Namespace
