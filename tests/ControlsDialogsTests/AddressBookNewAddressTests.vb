Imports System.Reflection
Imports PRIDARIX.CyriVik.Controls.Common

''' <summary>
''' The address book as the Orders toolbar opens it: new addresses are added and saved one after
''' another.
''' </summary>
Public Class AddressBookNewAddressTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    <Fact>
    Public Sub TwoNewAddressesInARowAreAddedAndSaved()
        Dim suffix As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        Using dialog As New frmAddressBook(Nothing, frmAddressBook.OpenMode.AddressBook)
            dialog.Show()
            Dim newAddress = DirectCast(GetType(frmAddressBook).GetProperty("tsbNewAddress", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog), ToolStripItem)
            For Each company In {"First " & suffix, "Second " & suffix}
                ' New address, fill it, Save address.
                newAddress.PerformClick()
                PositionsGrid.Part(Of TextBox)(dialog, "tbName").Text = "Miller"
                PositionsGrid.Part(Of TextBox)(dialog, "tbCompany1").Text = company
                PositionsGrid.Part(Of TextBox)(dialog, "tbCity").Text = "Springfield"
                PositionsGrid.Part(Of Button)(dialog, "btnSaveAddress").PerformClick()
            Next
        End Using

        Dim book = PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.GetAddressBook()
        ' Each address keeps what was typed into it.
        Dim saved = book.Where(Function(a) Not a.IsBenutzerFirmenname1Null AndAlso a.BenutzerFirmenname1.EndsWith(suffix)).Select(Function(a) a.BenutzerNachname & " " & a.BenutzerFirmenname1).OrderBy(Function(text) text)
        Assert.Equal({"Miller First " & suffix, "Miller Second " & suffix}, saved)
    End Sub

End Class
