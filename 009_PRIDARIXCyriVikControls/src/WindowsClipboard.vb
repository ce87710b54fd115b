' Pastes clipboard text into a DataGridView column and supplies per-cell check and modify
' functions for the paste. HasData and Paste read Unicode text first and fall back to plain text.
' Paste splits the text into rows and drops trailing empty rows. It then hands the rows, target
' column, start row and PasteSpecification to a PasteFromClipboardWorker, which runs inside a
' modal progress dialog. PasteCheckMethods and PasteModifyMethods take the column, row, input and
' specification. Cut also has a ByRef skip flag that it never sets.
Imports ky = PRIDARIX.CyriVik.Controls.My.Resources.Resources
Imports ln = PRIDARIX.CyriVik.Localisation.Properties.Resources

Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Common.StringExtensionsclass
Imports System.Collections.Generic
Public Class WindowsClipboard
#Region "new methodes"


    Public Shared Function HasData() As Boolean

        If Clipboard.ContainsText(TextDataFormat.UnicodeText) Then
            Return True
        Else
            Return Clipboard.ContainsText(TextDataFormat.Text)
        End If


    End Function

    Public Shared Sub Paste(ByVal grid As DataGridView, ByVal columnIndex As Integer, ByVal startRowIndex As Integer, ByVal specification As PasteSpecification)

        ' Unicode is tried first; plain text is read only when that yields nothing.
        Dim pasteStr = Clipboard.GetText(TextDataFormat.UnicodeText)
        If String.IsNullOrEmpty(pasteStr) Then
            pasteStr = Clipboard.GetText(TextDataFormat.Text)

        End If
        If String.IsNullOrEmpty(pasteStr) Then Return

        ' Konvertiere den eingefügten Inhalt in eine Liste von Strings.
        Dim rows As New List(Of String)(pasteStr.Split(New String() {Environment.NewLine}, StringSplitOptions.None))

        ' Bestimme den ersten Index der leeren Strings am Ende der Liste.
        ' Schneide von diesem Index die Liste nach rechts ab.
        Dim lastIndex As Integer = -1
        ' Example: "a\r\nb\r\n\r\n" splits into "a","b","",""; the scan stops at "b" with
        ' lastIndex 2.
        For j = rows.Count - 1 To 0 Step -1

            If Not String.IsNullOrEmpty(rows(j)) Then Exit For
            lastIndex = j

        Next
        If lastIndex > -1 Then
            ' Removes from lastIndex to the end; in the example, rows become "a","b".
            While rows.Count > lastIndex
                rows.RemoveAt(lastIndex)
            End While
        End If

        ' Prüfe, ob etwas eingefügt werden muss.
        If rows.Count = 0 Then
            ' Reached when every row was empty: lastIndex ended at 0 and all rows were removed.
            Return
        End If

        Dim proBar As New frmProgressBar()
        proBar.Text = ln.Paste_Caption
        proBar.Icon = My.Resources.Resources.SpalteEinfuegenr

        ' The worker receives a copy of the rows as an array together with the grid, column, start
        ' row and specification.
        proBar.AddWorker(New Controls.ProgressBarDlg.PasteFromClipboardWorker(proBar, grid, columnIndex, startRowIndex, rows.ToArray(), specification))
        proBar.ShowDialog()
        ' Disposed only after the modal dialog has closed.
        proBar.Dispose()

    End Sub

#End Region

    Public Class PasteCheckMethods
        Public Shared Function CheckStrLen(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal input As String, ByVal specification As PasteSpecification) As Boolean
            ' A MaxLength of 0 means no length limit here, and a Nothing input passes.
            If input Is Nothing OrElse specification.MaxLength = 0 Then Return True
            Return input.Length <= specification.MaxLength

        End Function

        Public Shared Function CheckPositiveInteger(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal input As String, ByVal specification As PasteSpecification) As Boolean
            If String.IsNullOrEmpty(input) Then Return True
            Dim value As Integer
            ' Empty input passes; "12" passes, while "-1", "1.5" and "abc" fail.
            Return Integer.TryParse(input, value) AndAlso value >= 0
        End Function

        Public Shared Function CheckForTabsAndCRLF(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal input As String, ByVal specification As PasteSpecification) As Boolean
            If String.IsNullOrEmpty(input) Then
                Return True
            End If
            ' Rejects any input that contains a tab or a line break, as reported by the string
            ' extensions.
            Return Not (input.ContainsTabs OrElse input.ContainsReturns)
        End Function

    End Class

    Public Class PasteModifyMethods
        Public Shared Function Cut(ByVal specification As PasteSpecification, ByVal input As String, ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByRef skip As Boolean) As String
            ' Returns the input unchanged when it fits; example: MaxLength 3 with "abcdef" returns
            ' "abc". With MaxLength 0, any non-empty input becomes an empty string.
            If String.IsNullOrEmpty(input) OrElse input.Length <= specification.MaxLength Then
                Return input
            End If
            Return input.Substring(0, specification.MaxLength)

        End Function


    End Class

End Class
