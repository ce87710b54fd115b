''' <summary>
''' Shows a message above a read-only style list of markings, one per line, narrowed by prefix as
''' the search box changes. Every keystroke rebuilds the whole text from the stored sequence, so the
''' sequence is enumerated again on each change.
''' </summary>
Public Class frmMarkingListe
    Dim _markinglist As IEnumerable(Of String)

    Public Sub New(ByVal message As String, ByVal markinglist As IEnumerable(Of String))
        InitializeComponent()
        Me.lblMessage.Text = message
        _markinglist = markinglist
        Call SetList()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles txtSearch.TextChanged
        Call SetList()
    End Sub

    Private Sub SetList()
        If (txtSearch.Text.Trim.Length = 0) Then
            ' Each entry is followed by a newline, so {"A1","B2"} becomes "A1", newline, "B2",
            ' newline.
            txtList.Text = _markinglist.Aggregate(String.Empty, Function(current, s) current & s & vbNewLine)
        Else
            ' Trimming only decides whether to filter at all. StartsWith receives the untrimmed,
            ' case-sensitive, culture-aware search text, so " A" matches only entries that begin
            ' with a space followed by A.
            txtList.Text = _markinglist.Where(Function(ml) ml.StartsWith(txtSearch.Text)).Aggregate(String.Empty, Function(current, s) current & s & vbNewLine)
        End If

        ' Puts the caret at the start with nothing selected after each rebuild.
        txtList.SelectionStart = 0
        txtList.SelectionLength = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
