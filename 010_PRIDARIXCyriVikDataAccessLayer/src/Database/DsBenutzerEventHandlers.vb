Namespace Database
    ' The row event handler types (and event argument classes that the pieces lack) of the
    ' typed DsBenutzer tables, as the DataSet designer declares them.
    Partial Public Class DsBenutzer
        ''' <summary>
        ''' Each handler type pairs the sender with an argument class for one table, so a handler
        ''' gets the typed row (e.g. a KundennummernRow) without a cast from DataRow.
        ''' </summary>
        Public Delegate Sub AdressenRowChangeEventHandler(ByVal sender As Object, ByVal e As AdressenRowChangeEvent)
        Public Delegate Sub BenutzerRowChangeEventHandler(ByVal sender As Object, ByVal e As BenutzerRowChangeEvent)
        Public Delegate Sub Benutzer_BerechtigungRowChangeEventHandler(ByVal sender As Object, ByVal e As Benutzer_BerechtigungRowChangeEvent)
        Public Delegate Sub BerechtigungenRowChangeEventHandler(ByVal sender As Object, ByVal e As BerechtigungenRowChangeEvent)
        Public Delegate Sub FilialenRowChangeEventHandler(ByVal sender As Object, ByVal e As FilialenRowChangeEvent)
        Public Delegate Sub FirmierungenRowChangeEventHandler(ByVal sender As Object, ByVal e As FirmierungenRowChangeEvent)
        Public Delegate Sub KundennummernRowChangeEventHandler(ByVal sender As Object, ByVal e As KundennummernRowChangeEvent)
        Public Delegate Sub LaenderRowChangeEventHandler(ByVal sender As Object, ByVal e As LaenderRowChangeEvent)
        Public Delegate Sub LandRowChangeEventHandler(ByVal sender As Object, ByVal e As LandRowChangeEvent)
        Public Delegate Sub Vertreter_HaendlerRowChangeEventHandler(ByVal sender As Object, ByVal e As Vertreter_HaendlerRowChangeEvent)

        '''<summary>
        '''Row event argument class
        '''</summary>
        Public Class KundennummernRowChangeEvent
            Inherits Global.System.EventArgs

            ''' <summary>
            ''' The row exactly as the caller passed it, not checked for Nothing; since it refers to
            ''' the table's own row, writes through it change the table itself.
            ''' </summary>
            Private eventRow As KundennummernRow

            ''' <summary>
            ''' After a delete the row's state is Deleted, and reading its current values throws;
            ''' IsValid from DataRowExtensions tells such rows apart before a handler reads them.
            ''' </summary>
            Private eventAction As Global.System.Data.DataRowAction

            ''' <summary>
            ''' The only place in this class where both fields are set; with no setters on the
            ''' class, every handler of one event sees the same row and action.
            ''' </summary>
            Public Sub New(ByVal row As KundennummernRow, ByVal action As Global.System.Data.DataRowAction)
                MyBase.New
                Me.eventRow = row
                Me.eventAction = action
            End Sub

            Public ReadOnly Property Row() As KundennummernRow
                Get
                    Return Me.eventRow
                End Get
            End Property

            Public ReadOnly Property Action() As Global.System.Data.DataRowAction
                Get
                    Return Me.eventAction
                End Get
            End Property
        End Class

        '''<summary>
        '''Row event argument class
        '''</summary>
        Public Class Vertreter_HaendlerRowChangeEvent
            Inherits Global.System.EventArgs

            ''' <summary>
            ''' Holds a Vertreter_HaendlerRow the same way KundennummernRowChangeEvent holds its
            ''' row: by reference and unchecked.
            ''' </summary>
            Private eventRow As Vertreter_HaendlerRow

            Private eventAction As Global.System.Data.DataRowAction

            Public Sub New(ByVal row As Vertreter_HaendlerRow, ByVal action As Global.System.Data.DataRowAction)
                MyBase.New
                Me.eventRow = row
                Me.eventAction = action
            End Sub

            Public ReadOnly Property Row() As Vertreter_HaendlerRow
                Get
                    Return Me.eventRow
                End Get
            End Property

            ''' <summary>
            ''' A handler compares this with DataRowAction values such as Add, Change or Delete to
            ''' tell an insert from an edit or a removal.
            ''' </summary>
            Public ReadOnly Property Action() As Global.System.Data.DataRowAction
                Get
                    Return Me.eventAction
                End Get
            End Property
        End Class
        ' The rest of LandRowChangeEvent, whose fields stand in DsBenutzer.14.Designer.vb.
        Partial Public Class LandRowChangeEvent

            ''' <summary>
            ''' Sets the row and action; Row and Action below only hand them back and offer no way
            ''' to replace them.
            ''' </summary>
            Public Sub New(ByVal row As LandRow, ByVal action As Global.System.Data.DataRowAction)
                MyBase.New
                Me.eventRow = row
                Me.eventAction = action
            End Sub

            Public ReadOnly Property Row() As LandRow
                Get
                    Return Me.eventRow
                End Get
            End Property

            ''' <summary>
            ''' Same meaning as Action on the other argument classes: with Delete, the Land row's
            ''' current values may no longer be readable.
            ''' </summary>
            Public ReadOnly Property Action() As Global.System.Data.DataRowAction
                Get
                    Return Me.eventAction
                End Get
            End Property
        End Class
    End Class
End Namespace
