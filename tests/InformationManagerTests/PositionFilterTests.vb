Imports System.Reflection

''' <summary>
''' The description search of the positions view (PositionView.SetDescriptionFilter, as the filter
''' strip's search box calls it) filters the positions by the text in either description.
''' </summary>
Public Class PositionFilterTests

    ''' <summary>A view of positions with the given first descriptions.</summary>
    Private Shared Function ViewOf(ParamArray texts As String()) As PositionView
        InfoManager.Configure("Data Source=127.0.0.1;Initial Catalog=CyriVik2;User ID=none;Password=none", 1)
        ' The filter takes only the column names from this data set, so an empty one stands in for
        ' the one the database would fill.
        GetType(OrderManager).GetField("_dataSetWithPreFilledTables", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(InfoManager.Current.OrderManager, New DsAuftrag())
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        Dim kopf = Guid.NewGuid()
        For Each description In texts
            ds.Positionen.AddNewPositionenRow(kopf, "N").Bezeichnung1 = description
        Next
        Return New PositionView(ds.Positionen)
    End Function

    <Fact>
    Public Sub ADescriptionWithBracketsFindsTheTextAsTyped()
        Dim view = ViewOf("Büro [EG]", "Büro EG", "Keller")

        view.SetDescriptionFilter("[EG]")

        Assert.Equal({"Büro [EG]"}, view.CurrentView.Cast(Of DataRowView).Select(Function(r) CStr(r("Bezeichnung1"))))
    End Sub

End Class
