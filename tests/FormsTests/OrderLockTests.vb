''' <summary>
''' An order another client holds (its lock row in AuftragsSperren) opens read-only: the main
''' window's CurrentOrderChanged takes the order's writeability from ContextSecurityHelper.MayChangeOrder,
''' which asked only for the edit right; Save order is not offered for it. Tools > Unlock orders lets it go; then it opens writeable.
''' </summary>
Partial Public Class MainWindowTests

    <Fact>
    Public Sub AnOrderAnotherClientHoldsOpensReadOnlyAndWriteableAfterUnlockOrders()
        Assert.True(CyriVikContext.Current.LoginUser(LoggedInUserFixture.Login, LoggedInUserFixture.Password))
        CyriVikContext.Current.CurrentOrder = Nothing
        Dim id As Guid = LoggedInUserFixture.SaveNewOrder(AuftragsArt.Neuanlage, "0", "Held by another").AuftragsKopf(0).ID
        ' Another user's program opened the order: the lock row it writes.
        Assert.True(InfoManager.Current.DbManager.OrderManager.LockOrder(Guid.NewGuid(), id, Guid.Empty, Guid.Empty))
        Using main As New frmMain(), answer As New Timer() With {.Interval = 100}
            main.Show()
            Application.DoEvents()
            Dim orders As MainView_Orders = Find(Of MainView_Orders)(main)
            orders.LoadOrder(id)
            Assert.False(CyriVikContext.Current.IsCurrentOrderLocked)
            Assert.False(CyriVikContext.Current.IsCurrentOrderWriteable)
            Assert.Contains("[" & PRIDARIX.CyriVik.Localisation.Properties.Resources.ReadOnly.ToUpper & "]", main.Text)
            Assert.False(MenuItem(main.MainMenuStrip.Items, "tmiSaveOrder").Enabled)
            orders.CloseCurrentOrder(False, False)

            ' Tools > Unlock orders: the order's row selected, Unlock, then the dialog is left.
            AddHandler answer.Tick,
                Sub()
                    Dim unlock = Application.OpenForms.OfType(Of frmUnlockOrder).FirstOrDefault(Function(f) f.Visible)
                    If unlock Is Nothing Then Return
                    Dim grid As DataGridView = DirectCast(unlock.Controls.Find("dgLockedOrders", True)(0), DataGridView)
                    Dim row = grid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) id.Equals(DirectCast(r.DataBoundItem, DataRowView)("AuftragsKopfId")))
                    If row IsNot Nothing Then
                        grid.ClearSelection()
                        row.Selected = True
                        DirectCast(unlock.Controls.Find("btnUnlockOrder", True)(0), Button).PerformClick()
                    End If
                    DirectCast(unlock.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                End Sub
            answer.Start()
            MenuItem(main.MainMenuStrip.Items, "tmiUnlockOrder").PerformClick()
            answer.Stop()

            orders.LoadOrder(id)
            Assert.True(CyriVikContext.Current.IsCurrentOrderWriteable)
            orders.CloseCurrentOrder(False, False)
        End Using
    End Sub

End Class
