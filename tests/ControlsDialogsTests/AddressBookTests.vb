Imports System.Reflection
Imports PRIDARIX.CyriVik.Controls.Common

''' <summary>
''' The address book as the order head opens it: an order's address is copied into the book and
''' saved, and later found by a search and copied from the book into another order's address.
''' </summary>
Public Class AddressBookTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    ''' <summary>
    ''' The constructor asks for the shared fixture only so that xUnit builds it first; the fixture
    ''' configures the information manager that the dialog saves and searches the book through.
    ''' </summary>
    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    ''' <summary>
    ''' Calls the private HandleEvents handler with the named designer button as sender, the way
    ''' that button's click would reach it.
    ''' </summary>
    Private Shared Sub Run(dialog As frmAddressBook, button As String)
        GetType(frmAddressBook).GetMethod("HandleEvents", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dialog, New Object() {PositionsGrid.Part(Of Button)(dialog, button), EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Builds a separate order dataset with constraints off, so that a head and one address row can
    ''' be added without the rest of the order; name, company, street, postal code and city are
    ''' filled.
    ''' </summary>
    Private Shared Function NewAddress(company As String) As DsAuftrag.AuftragsAdressenRow
        Dim order As New DsAuftrag() With {.EnforceConstraints = False}
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim adr = order.AuftragsAdressen.AddNewAuftragsAdressenRow(False)
        adr.BenutzerNachname = "Miller"
        adr.BenutzerFirmenname1 = company
        adr.BenutzerStrasse = "Main Street 1"
        adr.BenutzerPLZ = "12345"
        adr.BenutzerOrt = "Springfield"
        Return adr
    End Function

    <Fact>
    Public Sub AnOrdersAddressIsKeptInTheBookAndCopiedIntoAnotherOrder()
        ' The random six-character suffix makes the company unique in the shared database, so the
        ' later search matches only the address this test saved.
        Dim company As String = "Locks " & Guid.NewGuid().ToString("N").Substring(0, 6)
        ' The order head's address marked to be remembered (the copy takes every field of it).
        Dim source = NewAddress(company)
        ' The address is marked before the dialog opens in CopyToAddressBook mode, whose save
        ' copies this row into the book.
        source.AdresseMerken = True
        Using dialog As New frmAddressBook(source, frmAddressBook.OpenMode.CopyToAddressBook)
            dialog.Show()
            Run(dialog, "btnSaveAddress")
        End Using

        ' The target's company and last name start empty, so the assertion after the transfer can
        ' pass only if these values came from the book.
        Dim target = NewAddress("")
        target.BenutzerNachname = ""
        Using dialog As New frmAddressBook(target, frmAddressBook.OpenMode.CopyFromAddressBook)
            dialog.Show()
            ' Clearing the selection first leaves only the row picked after filtering selected
            ' when the transfer runs.
            PositionsGrid.Part(Of DataGridView)(dialog, "dgvAddressBook").ClearSelection()
            DirectCast(PositionsGrid.Part(Of ToolStrip)(dialog, "tsSearch").Items("tstbSearchText"), ToolStripTextBox).Text = company
            ' ApplyFilter is invoked directly after the search text is set; because the company is
            ' unique, exactly one row must remain.
            GetType(frmAddressBook).GetMethod("ApplyFilter", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dialog, Nothing)
            Dim grid = PositionsGrid.Part(Of DataGridView)(dialog, "dgvAddressBook")
            Assert.Equal(1, grid.Rows.Count)
            grid.Rows(0).Selected = True
            Run(dialog, "btnTransfer")

            Assert.Equal({"Miller", company, "12345", "Springfield"}, {target.BenutzerNachname, target.BenutzerFirmenname1, target.BenutzerPLZ, target.BenutzerOrt})
            ' The selected contact's table is the dialog's own address-book table, so the copied
            ' values came from the book's rows.
            Assert.Same(dialog.SelectedContact.Table, dialog.Adressbuch)
        End Using
    End Sub

End Class
