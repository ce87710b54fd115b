Imports System.Security.Principal
Imports System.Threading

''' <summary>
''' The stored security cards as the card-copy dialog and the Tools menu open them: a user with the
''' right to use stored cards finds the unused cards of an installation, and the card taken is
''' handed back and used up.
''' </summary>
Public Class StoredSikasTests
    Implements IClassFixture(Of ConfiguredInformationManager), IDisposable

    Private ReadOnly _principal As IPrincipal = Thread.CurrentPrincipal

    Public Sub New(manager As ConfiguredInformationManager)
        Thread.CurrentPrincipal = New GenericPrincipal(New GenericIdentity("tester"), {UserRights.USE_SAVED_SIKAS})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentPrincipal = _principal
    End Sub

    <Fact>
    Public Sub TheUnusedCardOfAnInstallationIsTakenOnceAndUsedUp()
        Dim track As String = "4811      SER" & New String("1"c, 50)
        Dim records As New dsStoredSikas()
        Dim record = records.StoredSikas.NewStoredSikasRow()
        record.ID = Guid.NewGuid()
        record.Anlagennummer = String.Empty
        record.SikaString = track
        record.EinleseDatum = New DateTime(2026, 1, 5)
        record.Verbraucht = False
        records.StoredSikas.AddStoredSikasRow(record)
        PRIDARIX.CyriVik.InformationManager.InfoManager.Current.OrderManager.SaveNewSikaStrings(records.StoredSikas)

        Using dialog As New frmEntriesFromStoredSikas("4811")
            Assert.Equal(1, dialog.AnzahlEintraege)
            dialog.Show()
            ' Its search box has the width the form's resources give it (Mono laid it out with none).
            Dim search = CType(dialog.GetType().GetProperty("tstbSuche", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).GetValue(dialog), ToolStripTextBox)
            Assert.True(search.Width > 50)
            Dim grid = PositionsGrid.Part(Of DataGridView)(dialog, "dgvStoredSikas")
            grid.ClearSelection()
            grid.Rows(0).Selected = True
            PositionsGrid.Click(dialog, "Submit_Click")

            Assert.Equal(DialogResult.OK, dialog.DialogResult)
            Assert.Equal("4811", dialog.Sicherungskarte.AnlagenNummer)
        End Using
        Using again As New frmEntriesFromStoredSikas("4811")
            Assert.Equal(0, again.AnzahlEintraege)
        End Using
    End Sub

End Class
