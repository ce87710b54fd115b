''' <summary>
''' The new-order dialog as the controller opens it (an order head and an installation head): the
''' chosen kind sets the order's kind and installation, and Create closes it with OK.
''' </summary>
Public Class NewOrderTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
        Dim users As New PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer()
        users.AddNewBenutzer("Tester")
        CyriVikContext.Current.CurrentUserDs = users
    End Sub

    <Fact>
    Public Sub CliqGoIsAReorderOfTheGoInstallationAndIsCreatedWithoutInstallationCheck()
        Dim order As New DsAuftrag() With {.EnforceConstraints = False}
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        order.AnlagenKopf.AddNewAnlagenKopfRow()
        Using dialog As New frmNewOrder(order)
            PositionsGrid.Part(Of RadioButton)(dialog, "rbCliqGo").Checked = True

            Assert.Equal(AuftragsArt.Reorder, order.Kopf.AuftragsArt)
            Assert.True(order.Kopf.CliqGo)
            Assert.Equal({"E", "Go", "0"}, {order.Anlage.AnlagenSystem, order.Anlage.ProfilAusfuehrung, order.Anlage.AnlagenNr})
            Assert.False(dialog.SamData)

            PositionsGrid.Click(dialog, "btnCreate_Click")
            Assert.Equal(DialogResult.OK, dialog.DialogResult)
        End Using
    End Sub

End Class
