Imports System.Reflection
Imports PRIDARIX.CyriVik.Controls
Imports Xunit

Public Class QrCodeReaderTests

    ''' <summary>Types a scanned code into the reader's text box and ends it with Enter, as the scanner does.</summary>
    Private Shared Sub Scan(reader As frmQrCodeReader, code As String)
        ' Find searches nested controls as well. Single fails if the form has no txtInput or has
        ' more than one.
        Dim input = DirectCast(reader.Controls.Find("txtInput", True).Single(), TextBox)
        input.Text = code
        ' OnKeyDown is protected, so reflection raises KeyDown with Enter. This is the key that
        ' ends a scan and makes the form parse the text.
        Dim onKeyDown = GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic)
        onKeyDown.Invoke(input, New Object() {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub ScannedCodesAreParsedIntoTheirPartsAndListed()
        Using reader As New frmQrCodeReader()
            ' The first code is typed in lower case, yet its parts come back in upper case.
            Scan(reader, "h1234567z   a12  cb")
            Scan(reader, "H7654321S00000007AQ")
            ' A five-character code is still added to the list.
            Scan(reader, "12345")

            Assert.Equal(3, reader.QrCodes.Count)
            Dim first = reader.QrCodes(0)
            Assert.True(first.CorrectCliqQrcode)
            Assert.Equal("H1234567", first.AnlNummer)
            Assert.Equal("Z", first.PositionsTyp)
            Assert.Equal("A12", first.Marking)
            Assert.Equal(New Date(2015, 3, 1), first.HerstellDatum)
            ' Year letters past 2028 count from 2004 again.
            Assert.Equal(New Date(2004, 1, 1), reader.QrCodes(1).HerstellDatum)

            ' A code too short for the layout is kept, marked as not a correct code.
            Dim broken = reader.QrCodes(2)
            Assert.False(broken.CorrectCliqQrcode)
            Assert.NotEmpty(broken.Fehlertext)
            Assert.Equal("12345", broken.QrCodeString)

            ' The grid is bound to a DataTable with one row per scanned code, in scan order. The
            ' input box is empty again after the last scan.
            Dim grid = DirectCast(reader.Controls.Find("dgvQrCodeInfos", True).Single(), DataGridView)
            Dim table = DirectCast(grid.DataSource, DataTable)
            Assert.Equal(3, table.Rows.Count)
            Assert.Equal("A12", table.Rows(0)("Marking"))
            Assert.Equal("", DirectCast(reader.Controls.Find("txtInput", True).Single(), TextBox).Text)
        End Using
    End Sub

    <Fact>
    Public Sub CloseTypedAsCodeClosesTheReaderWithoutAddingIt()
        Using reader As New frmQrCodeReader()
            ' The form is shown so that the test can tell it was closed. Either a disposed form or
            ' a hidden form passes.
            reader.Show()
            Scan(reader, "close")
            Assert.Empty(reader.QrCodes)
            Assert.True(reader.IsDisposed OrElse Not reader.Visible)
        End Using
    End Sub

End Class
