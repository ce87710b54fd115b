' Shows a one-column grid of error messages, each cell painted with the colour mapped to its
' message. Both constructors end with a message-to-colour dictionary, then bind its keys as rows
' through showList. Colouring is deferred to the Shown handler, which looks each displayed cell's
' text up in that same dictionary.
Imports System.Drawing
Imports System.Windows.Forms.Design
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Controls.DataGridViewModes

Public Class frmFehlerListe
    Private _lst As Dictionary(Of String, System.Drawing.Color)

    ''' <summary>
    ''' The caller's dictionary is kept as given, so its key order becomes the row order.
    ''' </summary>
    Public Sub New(ByVal Lst As Dictionary(Of String, Color))

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me._lst = Lst
        Call Me.showList()
    End Sub

    Public Sub New(ByVal lst As List(Of ImportException))
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        Me._lst = New Dictionary(Of String, Color)

        ' Exceptions with the same message collapse to one row, and the first one's colour is
        ' kept. For example, two exceptions both reading "X", coloured Red then Yellow, give a
        ' single Red row.
        For Each fex In lst
            If Not _lst.ContainsKey(fex.Message) Then
                Me._lst.Add(fex.Message, fex.Farbe)
            End If

        Next

        Call Me.showList()
    End Sub


    Private Sub showList()
        Dim dt As New DataTable
        dt.Columns.Add("Fehler")

        For Each key In Me._lst.Keys
            Dim row = dt.NewRow
            row(0) = key
            dt.Rows.Add(row)
        Next

        Me.dgvFehlerListe.DataSource = dt
        ' The single column is fixed at 500 pixels rather than sized to its content.
        Me.dgvFehlerListe.Columns(0).Width = 500

    End Sub

    Private Sub frmFehlerListe_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        For iZ As Integer = 0 To Me.dgvFehlerListe.Rows.Count - 1


            Dim Cell = Me.dgvFehlerListe.Rows(iZ).Cells(0)

            ' Blank cells and the grid's new-row placeholder, if present, have no value and are
            ' skipped.
            If Cell Is Nothing OrElse Cell.Value Is Nothing OrElse Cell.Value.ToString = "" Then Continue For

            If Me._lst.ContainsKey(Cell.Value.ToString) Then
                Cell.Style.BackColor = Me._lst(Cell.Value.ToString)
                ' Red rows select as DarkRed and every other colour selects as Khaki, so a
                ' highlighted row stays distinguishable.
                If Me._lst(Cell.Value.ToString) = Color.Red Then
                    Cell.Style.SelectionBackColor = Color.DarkRed
                Else
                    Cell.Style.SelectionBackColor = Color.Khaki
                End If

                ' Clearing the selection keeps the grid's default first-cell highlight from hiding
                ' the painted background.
                Cell.Selected = False
            End If

        Next
    End Sub

End Class
