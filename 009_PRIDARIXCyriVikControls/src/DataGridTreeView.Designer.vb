Imports System.ComponentModel

Partial Class DataGridTreeView
    Inherits PridarixDataGridView

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        'setzt die Zeile
        MyBase.RowTemplate = New DataGridTreeViewRow
    End Sub

    'Die Komponente überschreibt den minimalen Initialisierungscode.
    <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposin As Boolean)
        Try
            If disposin AndAlso components IsNot Nothing Then
                components.Dispose()
                Me.ContextMenuStrip = Nothing
            End If
        Finally
            MyBase.Dispose(disposin)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New Container
    End Sub

End Class
