Imports PRIDARIX.CyriVik.Controls.Common

''' <summary>
''' The address book at its own size (as Mono shows it): the controls that assign the selected
''' address to an installation, and remove that assignment, can be reached.
''' </summary>
Public Class AddressBookLayoutTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    <Fact>
    Public Sub TheAssignmentControlsLieInsideTheFormClearOfTheOtherControls()
        Using dialog As New frmAddressBook(Nothing, frmAddressBook.OpenMode.AddressBook)
            dialog.Show()
            Dim shown = dialog.Controls.Cast(Of Control)().Where(Function(c) c.Visible).ToList()
            For Each name In {"cbxMKSSelection", "BtnAssignAdress", "BtnDeleteAssignment"}
                Dim part = PositionsGrid.Part(Of Control)(dialog, name)
                ' Shown in turn by the address selected: an unassigned one, an assigned one.
                part.Visible = True
                Assert.True(dialog.ClientRectangle.Contains(part.Bounds), name & " " & part.Bounds.ToString())
                For Each other In shown.Where(Function(o) o IsNot part AndAlso Not {"cbxMKSSelection", "BtnAssignAdress", "BtnDeleteAssignment", "lblInstNo"}.Contains(o.Name))
                    Assert.False(part.Bounds.IntersectsWith(other.Bounds), name & " overlaps " & other.Name)
                Next
            Next
        End Using
    End Sub

End Class
