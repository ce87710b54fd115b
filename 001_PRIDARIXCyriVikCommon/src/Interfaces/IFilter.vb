' Declares filters that raise FilterChanged with themselves as the sender, can be reset and report
' whether they are active. A key filter adds, as a tree view filter, the values it filters keys
' by, the lists these values are chosen from, and a lookup of the data property name for each find
' key.
Namespace Interfaces
    Public Interface IFilter
        Event FilterChanged(ByVal sender As IFilter)
        Sub OnFilterChanged()
        Sub Reset()
        ReadOnly Property IsActive() As Boolean
    End Interface

    Public Interface IFilterBrokerControl
        Sub SetOrderFilter(ByVal filter As TransferObjects.OrderFilter)
    End Interface

    Public Interface IKeyFilter
        Inherits ITreeViewFilter

        Property AnlagenTyp() As AnlagenTyp
        Property SPos() As String
        Property ClosureNo() As String
        Property Marking() As String
        Property Mark() As String
        Property Description() As String
        Property Org() As String
        Property AltMarking() As String


        Sub SetClosureNoValues(ByVal values As List(Of String))
        Sub SetOrgValues(ByVal values As List(Of String))
        Sub SetMarkingValues(ByVal values As List(Of String))
        Sub SetMarkValues(ByVal values As List(Of String))

        Function GetDataPropertyName(ByVal findKey As FindValueKey) As String
    End Interface
End Namespace
