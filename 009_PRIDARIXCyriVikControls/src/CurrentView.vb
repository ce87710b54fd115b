''' <summary>
''' The sub views of the positions view (MainView_OrderItems): the list of delivery items, the group
''' keys and the electronic keys, handed about as their numbers (SwitchToSubView, GetCurrentSubView).
''' </summary>
Public Enum CurrentView
    ArticleList
    GroupKeys
    ElectronicKeys
End Enum
