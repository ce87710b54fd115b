''' <summary>
''' The sub views of the positions view (MainView_OrderItems): the list of delivery items, the group
''' keys and the electronic keys, handed about as their numbers (SwitchToSubView, GetCurrentSubView).
''' </summary>
Public Enum CurrentView
    ArticleList
    GroupKeys
    ElectronicKeys
End Enum

Partial Public Class MainView_OrderItems
    ''' <summary>
    ''' The sub view the order check (008 frmCheckOrder) asks for on a text finding: the positions
    ''' view has no text editor of its own, so it shows the delivery items.
    ''' </summary>
    Public Enum ItemsTabs
        TextEditor = CurrentView.ArticleList
    End Enum
End Class
