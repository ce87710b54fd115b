' Wraps the "GridViews" element and keeps one GridConfiguration per grid. It derives each grid's
' id from the names along the control's parent chain and delegates initialisation to that entry.
Imports System.Xml.Linq
Imports System.Windows.Forms

Namespace Configuration.UserConfigNeu

    Public Class GridConfigurationCollection
        Inherits BaseCollection

        Friend Const ElementId As String = "GridViews"

        Friend Sub New(ByVal element As XElement)
            MyBase.New(element)
            If Not (ElementId) = element.Name Then
                Throw New ArgumentException()
            End If
        End Sub

        Private Shared Function GetUniqueControlID(ByVal control As Control) As String
            If control.Parent Is Nothing Then
                Return control.Name
            End If
            ' Names are joined from the top-level parent down with no separator. For example, form
            ' "Main", panel "pnl" and grid "grid1" give "Mainpnlgrid1".
            Return GetUniqueControlID(control.Parent) & control.Name
        End Function

#Region "Friend properties"

        Default Friend ReadOnly Property Item(ByVal itemId As String) As GridConfiguration
            Get
                Dim childElement As XElement = GetChildElement(itemId)
                If childElement Is Nothing Then
                    Dim newChildItem = New GridConfiguration(itemId)
                    Element.Add(newChildItem.Element)
                    Return newChildItem
                End If
                Return New GridConfiguration(childElement)
            End Get
        End Property

#End Region

        Public Sub InitGrid(ByVal grid As DataGridView)
            Dim idString As String = GetUniqueControlID(grid)

            ' The indexer creates the grid's entry on first use, so every initialised grid gets a
            ' stored configuration.
            Me(idString).InitGrid(grid)
        End Sub

    End Class

End Namespace
