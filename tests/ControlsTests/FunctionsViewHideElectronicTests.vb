Imports System.Reflection
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The functions view's Hide electronic (job 25): the view rebinds with the electronic columns hidden
' or shown, and its search strip follows once, without running its filter while it refreshes.
Public Class FunctionsViewHideElectronicTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    Public Sub New(manager As ConfiguredInformationManager)
        Dim users As New PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer()
        users.AddNewBenutzer("Tester")
        CyriVikContext.Current.CurrentUserDs = users
    End Sub

    <Fact>
    Public Sub HideElectronicHidesAndShowsAgain()
        Dim order As DsAuftrag = InfoManager.Current.OrderManager.GetNewOrder()
        order.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim anlage = order.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        Dim closure = order.Schliessungen.AddNewSchliessungenRow(anlage.ID, 1, Nothing, Nothing, "Z", "N")
        Dim pos = order.Positionen.AddNewPositionenRow(order.Kopf.ID, "N")
        pos.AnlagenKopfId = anlage.ID
        pos.SchliessungenID = closure.ID
        CyriVikContext.Current.CurrentOrder = order
        CyriVikContext.Current.IsCurrentOrderWriteable = True

        Using form As New Form() With {.Size = New Drawing.Size(1400, 900)}, view As New MainViewFunctions() With {.Dock = DockStyle.Fill, .ToolStripLabel = New ToolStripStatusLabel()}
            view.LoadControl()
            form.Controls.Add(view)
            form.Show()
            view.ActivateControl()
            Application.DoEvents()
            Dim broker = CType(GetType(PositionFilterControl).GetProperty("PositionFilterBroker", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(view), PRIDARIX.CyriVik.Controls.Common.FilteredViewBroker)
            Dim hide = CType(view.GetType().GetProperty("tsbHideElecronic", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(view), ToolStripButton)

            hide.PerformClick()
            Assert.True(hide.Checked)
            Assert.False(broker.CurrentlyShowElectronic)
            hide.PerformClick()
            Assert.True(broker.CurrentlyShowElectronic)
            Assert.Equal(1, CType(view.Controls.Find("dgOrderPositions", True).Single(), DataGridView).Rows.Count)
        End Using
    End Sub

End Class
