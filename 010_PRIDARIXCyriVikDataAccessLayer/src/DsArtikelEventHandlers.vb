' The row event handler types (and event argument classes that the pieces lack) of the
' typed DsArtikel tables, as the DataSet designer declares them.
Partial Public Class DsArtikel
    ''' <summary>
    ''' Eighteen handler types, each pairing the sender with the argument class of one table, so a
    ''' handler reads the typed row (e.g. an ArtikelRow) without casting.
    ''' </summary>
    Public Delegate Sub AlternativeArtikelGruppenRowChangeEventHandler(ByVal sender As Object, ByVal e As AlternativeArtikelGruppenRowChangeEvent)
    Public Delegate Sub AnlagenArtRowChangeEventHandler(ByVal sender As Object, ByVal e As AnlagenArtRowChangeEvent)
    Public Delegate Sub AnlagenMerkmaleRowChangeEventHandler(ByVal sender As Object, ByVal e As AnlagenMerkmaleRowChangeEvent)
    Public Delegate Sub AnlagenSystemRowChangeEventHandler(ByVal sender As Object, ByVal e As AnlagenSystemRowChangeEvent)
    Public Delegate Sub ArtikelGruppenRowChangeEventHandler(ByVal sender As Object, ByVal e As ArtikelGruppenRowChangeEvent)
    Public Delegate Sub ArtikelGruppen_ArtikelRowChangeEventHandler(ByVal sender As Object, ByVal e As ArtikelGruppen_ArtikelRowChangeEvent)
    Public Delegate Sub ArtikelMerkmaleRowChangeEventHandler(ByVal sender As Object, ByVal e As ArtikelMerkmaleRowChangeEvent)
    Public Delegate Sub ArtikelMerkmalsBezeichnungenRowChangeEventHandler(ByVal sender As Object, ByVal e As ArtikelMerkmalsBezeichnungenRowChangeEvent)
    Public Delegate Sub ArtikelRowChangeEventHandler(ByVal sender As Object, ByVal e As ArtikelRowChangeEvent)
    Public Delegate Sub AutokorrekturRowChangeEventHandler(ByVal sender As Object, ByVal e As AutokorrekturRowChangeEvent)
    Public Delegate Sub EANAliasseRowChangeEventHandler(ByVal sender As Object, ByVal e As EANAliasseRowChangeEvent)
    Public Delegate Sub KapitelRowChangeEventHandler(ByVal sender As Object, ByVal e As KapitelRowChangeEvent)
    Public Delegate Sub KundenArtikelRowChangeEventHandler(ByVal sender As Object, ByVal e As KundenArtikelRowChangeEvent)
    Public Delegate Sub PreiseRowChangeEventHandler(ByVal sender As Object, ByVal e As PreiseRowChangeEvent)
    Public Delegate Sub ProfilAusfuehrungenRowChangeEventHandler(ByVal sender As Object, ByVal e As ProfilAusfuehrungenRowChangeEvent)
    ''' <summary>
    ''' SobezKennzahlenS and SobezKennzahlenZ get separate handler types whose argument parameters
    ''' differ, so one method cannot serve both tables' events without a declaration for each.
    ''' </summary>
    Public Delegate Sub SobezKennzahlenSRowChangeEventHandler(ByVal sender As Object, ByVal e As SobezKennzahlenSRowChangeEvent)
    Public Delegate Sub SobezKennzahlenZRowChangeEventHandler(ByVal sender As Object, ByVal e As SobezKennzahlenZRowChangeEvent)
    Public Delegate Sub SubKapitelRowChangeEventHandler(ByVal sender As Object, ByVal e As SubKapitelRowChangeEvent)

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class ArtikelMerkmalsBezeichnungenRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Kept by reference as passed, without a Nothing check; a handler writing to it changes
        ''' the row in its table.
        ''' </summary>
        Private eventRow As ArtikelMerkmalsBezeichnungenRow

        ''' <summary>
        ''' The kind of change reported; for Delete the row is in the Deleted state and its current
        ''' values throw on read, which IsValid from DataRowExtensions detects.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Sets both fields once; the class has no setters, so every handler of one event sees the
        ''' same row and action.
        ''' </summary>
        Public Sub New(ByVal row As ArtikelMerkmalsBezeichnungenRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ArtikelMerkmalsBezeichnungenRow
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
    Public Class ArtikelMerkmaleRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Same storage as in ArtikelMerkmalsBezeichnungenRowChangeEvent, but typed to
        ''' ArtikelMerkmaleRow so handlers get that table's columns directly.
        ''' </summary>
        Private eventRow As ArtikelMerkmaleRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As ArtikelMerkmaleRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ArtikelMerkmaleRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Compare with DataRowAction members such as Add, Change, Delete or Commit to tell an
        ''' insert, edit, removal or accepted change apart.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class EANAliasseRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Typed to EANAliasseRow; because it holds the row rather than a copy, a handler that
        ''' reads it later sees the row's values at that time, not at the event.
        ''' </summary>
        Private eventRow As EANAliasseRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' No validation of row or action; a Nothing row is stored and returned by Row unchanged.
        ''' </summary>
        Public Sub New(ByVal row As EANAliasseRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As EANAliasseRow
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
    Public Class AnlagenMerkmaleRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Typed to AnlagenMerkmaleRow; as in the other argument classes, only the constructor
        ''' writes this field.
        ''' </summary>
        Private eventRow As AnlagenMerkmaleRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As AnlagenMerkmaleRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' Returns the stored row itself, so a caller comparing with Is sees the same instance the
        ''' constructor received.
        ''' </summary>
        Public ReadOnly Property Row() As AnlagenMerkmaleRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Read-only, so a handler cannot change what the event reports to later handlers of the
        ''' same event.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
