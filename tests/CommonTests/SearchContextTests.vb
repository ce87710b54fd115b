Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports Xunit

''' <summary>
''' The search contexts of the Orders list's filter strip: its context box lists each context
''' under the name the context's ToString gives, and the context chosen there is found again by that name.
''' </summary>
Public Class SearchContextTests

    <Fact>
    Public Sub EveryContextTheOrdersListOffersIsFoundByTheNameItsBoxHolds()
        For Each context As OrderFilter.SearchContextItem In OrderFilter.GetSearchContextList().Keys
            Assert.Equal(context, OrderFilter.GetSearchContextItemByName(context.ToString()))
        Next
    End Sub

End Class
