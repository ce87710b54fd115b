Partial Public Class SendOrderTests

    ''' <summary>
    ''' A user with three rights (Tools > User management) fetches the order states;
    ''' the answer of the order portal takes no right away from the company, so the administrator
    ''' keeps all of his and the firm's customer number (Options > Firm) stays.
    ''' </summary>
    <Fact>
    Public Sub ARestrictedUsersSessionLeavesTheCompanysRightsAndCustomerNumbers()
        Dim admin As DsBenutzer = UserOfANewCompany("4715")
        Dim firm As DsBenutzer.FirmierungenRow = admin.Benutzer(0).FilialenRow.FirmierungenRow
        admin.AddNewKundennummer(firm, "00orderfromPRIDARIX.DE", "4715")
        Dim dave As DsBenutzer.BenutzerRow = admin.AddNewBenutzer("Dave")
        dave.AnmeldeName = "dave-4715"
        dave.PasswortHash = SecurityHelper.ComputeHash("dave-pw")
        dave.FilialenID = admin.Benutzer(0).FilialenID
        For Each right As String In {"ViewOrders", "CreateOrders", "SendOrders"}
            admin.AddNewBenutzer_BerechtigungRow(dave, admin.Berechtigungen.FindByID(right))
        Next
        _info.UserManager.UpdateUser(admin)

        Dim exists As Boolean
        Dim mustRestart As Boolean
        _info.OrderManager.UpdateOrderStates_V2(Nothing, _info.UserManager.Login("dave-4715", "dave-pw", exists), _service.Url, mustRestart)

        Assert.False(mustRestart)
        Dim again As DsBenutzer = _info.UserManager.Login("ws-4715", "ws-pw", exists)
        Assert.Equal(again.Berechtigungen.Count, again.Benutzer(0).GetBenutzer_BerechtigungRows().Length)
        Assert.Equal("4715", again.Kundennummern.Single().KundenNr)
    End Sub

End Class
