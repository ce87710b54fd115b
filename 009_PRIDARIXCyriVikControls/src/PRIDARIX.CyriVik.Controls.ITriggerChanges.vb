''' <summary>
''' Friend-level interface that toggles an initializing state and raises selection changes on
''' demand.
''' </summary>
Interface ITriggerChanges
    Sub SetInitialize(ByVal initializing As Boolean)
    Sub TriggerSelectionChanged()
End Interface
