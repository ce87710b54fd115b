' Binds the position grid of the current order to the order's data set: it supplies computed cell
' values, colours and fonts, decides which cells may be edited, and writes edited text back into
' the position rows, mostly through the OrderManager. The grid events wired in the constructor
' drive everything, and InitializeColumns must run first, because every handler matches
' e.ColumnIndex against the column index fields it sets. Edits are checked in CellValidating by
' ValidateCell, which can keep the focus in the cell. After a cell is validated, a whole-position
' check is queued that reports findings per cell through ChangeCellColor. Menu commands reach
' HandleEvents by item name and are carried out on the selected rows. The duplicate-marking
' caches, the _isValidating guard and _curCellHasError are shared by these paths.
Option Explicit On
Option Strict On
Option Infer On

Imports System.Threading
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.StringExtensionsclass
Imports PRIDARIX.CyriVik.Common.Converter
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.ClosureAccess
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports log4net


Namespace Common
    Partial Friend Class PositionenDataGridViewHelper
#Region "Events"
        ''' <summary>
        ''' Raised directly only before converting positions to mechanical. Elsewhere its hidden
        ''' backing delegate ConformationRequiredEvent is handed to OrderManager calls, so those
        ''' calls can reach the same handlers. That field is Nothing while no handler is attached.
        ''' </summary>
        Public Event ConformationRequired As ConformationDelegate
        ''' <summary>
        ''' Carries user-facing messages, mostly from caught exceptions and from failed group
        ''' operations. These are raised through OnMatrixNotification instead of opening message
        ''' boxes here.
        ''' </summary>
        Public Event MatrixNotification As NotificationEventHandler
        ''' <summary>
        ''' Raised by ApplySiKa after a card's installation has been attached to the selected
        ''' position, so the host can reload its installation list.
        ''' </summary>
        Public Event InstallationListUpdateRequired As EventHandler
        ''' <summary>
        ''' Raised once per checked cell by SetCellColor. Every raise passes the same reused
        ''' argument object, so handlers must read its values during the call.
        ''' </summary>
        Public Event ChangeCellColor As ChangeCellColorEvent
        ''' <summary>
        ''' Raised at the end of ValidateAllItemPositions, also when the pass was cancelled, but not
        ''' when that method returns early for a missing or read-only order.
        ''' </summary>
        Friend Event ValidateAllItemPositionsCompleted()
#End Region

#Region "Fields"
        ''' <summary>
        ''' Grid this helper serves. Every handler casts its DataSource to a DataView whose rows are
        ''' Positionen rows, so the grid must be bound that way before events arrive.
        ''' </summary>
        Private ReadOnly _dgvItems As DataGridView
        ''' <summary>
        ''' The column index fields hold the grid positions passed to InitializeColumns, with -1 for
        ''' a column the view lacks. Until InitializeColumns runs they are all 0, and every Select
        ''' Case on a column index would then match column 0 in its first branch.
        ''' </summary>
        Private _dgvItemsIndexArtikelNr As Integer
        Private _dgvItemsIndexOberflaeche As Integer
        Private _dgvItemsIndexLaengeA As Integer
        Private _dgvItemsIndexLaengeB As Integer
        Private _dgvItemsIndexSPos As Integer
        Private _dgvItemsIndexSnrOrCliqMarking As Integer
        Private _dgvItemsIndexAnlagenKopfId As Integer
        Private _dgvItemsIndexAnzZyl As Integer
        Private _dgvItemsIndexAnzSch As Integer
        Private _dgvItemsIndexPosNr As Integer
        Private _dgvItemsIndexDescription1 As Integer
        Private _dgvItemsIndexDescription2 As Integer
        Private _dgvItemsIndexKommission As Integer
        Private _dgvItemsIndexESchliessung As Integer
        Private _dgvItemsIndexOrgNr As Integer
        Private _dgvItemsIndexSobezZorAltMarking As Integer
        Private _dgvItemsIndexSobezS As Integer
        Private _dgvItemsIndexPlusCliqMarking As Integer
        Private _dgvItemsIndexSerienProfil As Integer
        Private _dgvItemsIndexComplaintReason As Integer
        Private _dgvItemsIndexLieferKlammer As Integer
        Private _dgvItemsIndexAuftragskennzeichen As Integer
        Private _dgvItemsIndexAuftragsNr As Integer
        Private _dgvItemsIndexAuftragsDatum As Integer
        Private _dgvItemsIndexOrigin As Integer

        ''' <summary>
        ''' One bold font shared by all description cells that CellFormatting emphasises, so
        ''' painting does not create a font per cell.
        ''' </summary>
        Private ReadOnly _styleBold As New Font("Microsoft Sans Serif", 6.5!, FontStyle.Bold)
        ''' <summary>
        ''' Source of the OrderManager and ArticleManager used for most writes. A few calls go to
        ''' the shared InformationManager.OrderManager or InfoManager.Current instead.
        ''' </summary>
        Private ReadOnly _infoManager As InfoManager
        ''' <summary>
        ''' Opens a new order from selected positions. Each command that uses it returns without
        ''' action when it is Nothing.
        ''' </summary>
        Private ReadOnly _callback As MainViewBase.NewOrderFromDeliveryItemsDelegate

        ''' <summary>
        ''' Optional owner told about programmatic selection changes in SelectDataGridRow. Every use
        ''' checks it for Nothing.
        ''' </summary>
        Private ReadOnly _owner As ITriggerChanges = Nothing
        ''' <summary>
        ''' Set by ValidateCell while a check runs. CellValidating and the queued position check
        ''' both return at once while it is True, so a check that moves the current cell cannot
        ''' trigger another check.
        ''' </summary>
        Private _isValidating As Boolean = False
        ''' <summary>
        ''' Result of the latest ValidateCell. The add commands in HandleEvents and
        ''' SelectDataGridRow read it, to avoid acting while the current cell holds a rejected
        ''' value.
        ''' </summary>
        Private _curCellHasError As Boolean
        ''' <summary>
        ''' Set by the host. While it is True, OnValidateItemPosition queues no position checks.
        ''' </summary>
        Friend IsViewSwitching As Boolean
        ''' <summary>
        ''' Dictionary of validations result to prevent repeating the validation again every time the cell has focus 
        ''' First Key is cell value, second key is column index. Value is if validation has to stop or not.
        ''' </summary>
        Private ReadOnly _madeValidations As New Dictionary(Of String, Dictionary(Of Integer, String))

        ''' <summary>
        ''' Argument object reused by every SetCellColor call. Its fields are overwritten before
        ''' each raise.
        ''' </summary>
        Private ReadOnly _ev As New ChangeCellColorEventArgs

        ''' <summary>
        ''' Cached duplicate lists, where Nothing means the list is computed on next use. They are
        ''' reset by InitializeColumns and ValidateAllItemPositions, and when the matching marking
        ''' column is validated, so a full pass computes each list once.
        ''' </summary>
        Private _duplicateAltMarkings As IEnumerable(Of String)
        Private _duplicateMarkings As IEnumerable(Of String)
#End Region

#Region "Event Handling"

        ''' <summary>
        ''' Raises ChangeCellColor with this helper as sender.
        ''' </summary>
        Private Sub OnChangeCellColor(e As ChangeCellColorEventArgs)
            RaiseEvent ChangeCellColor(Me, e)
        End Sub

#End Region

#Region "Context and Order Info"
        ''' <summary>
        ''' These shared properties read the current context on every access, so they follow
        ''' whichever order is current at the time of the call, not one captured when the helper was
        ''' built.
        ''' </summary>
        Private Shared ReadOnly Property Context() As CyriVikContext
            Get
                Return CyriVikContext.Current
            End Get
        End Property

        Private Shared ReadOnly Property DsOrder() As DsAuftrag
            Get
                Return Context.CurrentOrder
            End Get
        End Property

        Private Shared ReadOnly Property DsArticle() As DsArtikel
            Get
                Return Context.Articles
            End Get
        End Property

        ''' <summary>
        ''' True when the context reports the current order as not writeable.
        ''' </summary>
        Private Shared ReadOnly Property CurOrderIsReadOnly() As Boolean
            Get
                Return Not Context.IsCurrentOrderWriteable
            End Get
        End Property

        ''' <summary>
        ''' First head row of the current order. It is Nothing when there is no order data set or no
        ''' head row, and most handlers test it before touching rows.
        ''' </summary>
        Private Shared ReadOnly Property CurOrder() As AuftragsKopfRow
            Get
                If DsOrder Is Nothing Then Return Nothing
                Return DsOrder.AuftragsKopf.FirstOrDefault
            End Get
        End Property

        ''' <summary>
        ''' Falls back to Clockwork when there is no head row.
        ''' </summary>
        Private Shared ReadOnly Property OrderType() As AuftragsArt
            Get
                If CurOrder Is Nothing Then
                    Return Enums.AuftragsArt.Clockwork
                Else
                    Return CurOrder.AuftragsArt
                End If
            End Get
        End Property

        ''' <summary>
        ''' Resolves the installation type used by the marking logic. Without an order the result is
        ''' Unknown. A Clockwork order whose stored type is Unknown is treated as A5Schliessung, so
        ''' SetSchliessungsNr and ValidateSchlNrColoumn take their A5 paths for it. Other orders
        ''' return their stored type.
        ''' </summary>
        Private Shared ReadOnly Property AnlagenTyp() As AnlagenTyp
            Get
                Dim retVal As AnlagenTyp
                If CurOrder Is Nothing Then
                    retVal = AnlagenTyp.Unknown
                Else
                    retVal = CurOrder.AnlagenTyp
                    If OrderType = Enums.AuftragsArt.Clockwork AndAlso retVal = AnlagenTyp.Unknown Then
                        retVal = AnlagenTyp.A5Schliessung
                    End If
                End If

                Return retVal
            End Get
        End Property

        Public Property IsElectronic As Boolean

        ''' <summary>
        ''' Checks if orders contains cylinder groups.
        ''' </summary>
        ''' <remarks>Check is done only once for each order in this instance</remarks>
        Private Shared ReadOnly Property OrderHasCylinderGroups() As Boolean
            Get
                ' The cached pair is keyed by the head row's ID, so switching orders recomputes
                ' it. The cylinder-group commands reset the field to Nothing, whose Key is
                ' Nothing, which forces a fresh HasCylinderGroups query. The field is Shared, so
                ' all helper instances use one cache. CurOrder must not be Nothing here, because
                ' its ID is read; the cell handlers check it first.
                If _orderHasCylinderGroups.Key Is Nothing OrElse Not _orderHasCylinderGroups.Key.ID = CurOrder.ID Then
                    _orderHasCylinderGroups = New KeyValuePair(Of AuftragsKopfRow, Boolean)(CurOrder, DsOrder.HasCylinderGroups)
                End If

                Return _orderHasCylinderGroups.Value
            End Get
        End Property
        Private Shared _orderHasCylinderGroups As KeyValuePair(Of AuftragsKopfRow, Boolean)
#End Region

        ''' <summary>
        ''' Stores the collaborators and hooks the grid events. CellValidated goes to
        ''' OnValidateItemPosition, which queues the whole-position check. The column indices are
        ''' not set here, so InitializeColumns must be called before the grid is used.
        ''' </summary>
        Public Sub New(ByVal owner As ITriggerChanges,
                       ByVal dataGrid As DataGridView,
                       ByVal infManager As InfoManager,
                       ByVal isElectronic As Boolean,
                       ByVal callback As MainViewBase.NewOrderFromDeliveryItemsDelegate)
            _dgvItems = dataGrid
            _infoManager = infManager
            Me.IsElectronic = isElectronic
            _callback = callback

            _owner = owner

            AddHandler _dgvItems.CellValueNeeded, AddressOf dgvItems_CellValueNeeded
            AddHandler _dgvItems.CellFormatting, AddressOf dgvItems_CellFormatting
            AddHandler _dgvItems.CellBeginEdit, AddressOf dgvItems_CellBeginEdit
            AddHandler _dgvItems.CellParsing, AddressOf dgvItems_CellParsing
            AddHandler _dgvItems.CellValidating, AddressOf dgvItems_CellValidating
            AddHandler _dgvItems.CellValidated, AddressOf OnValidateItemPosition
            AddHandler _dgvItems.DataError, AddressOf OnDataError

            ' Replaces the grid's own row deletion with DeleteItem, which asks the user and
            ' deletes through the OrderManager.
            AddHandler _dgvItems.UserDeletingRow, AddressOf OnUserDeletingRow
        End Sub

        ''' <summary>
        ''' Removes the same eight handlers the constructor added, so the grid no longer calls into
        ''' this helper. Fields and caches are left as they are.
        ''' </summary>
        Public Sub Dispose()
            If Not _dgvItems Is Nothing Then
                RemoveHandler _dgvItems.CellValueNeeded, AddressOf dgvItems_CellValueNeeded
                RemoveHandler _dgvItems.CellFormatting, AddressOf dgvItems_CellFormatting
                RemoveHandler _dgvItems.CellBeginEdit, AddressOf dgvItems_CellBeginEdit
                RemoveHandler _dgvItems.CellParsing, AddressOf dgvItems_CellParsing
                RemoveHandler _dgvItems.CellValidating, AddressOf dgvItems_CellValidating
                RemoveHandler _dgvItems.CellValidated, AddressOf OnValidateItemPosition
                RemoveHandler _dgvItems.DataError, AddressOf OnDataError
                RemoveHandler _dgvItems.UserDeletingRow, AddressOf OnUserDeletingRow
            End If
        End Sub

#Region "Helper"

        ''' <summary>
        ''' A new array is built on every read. Only edits in these columns start the queued
        ''' position check.
        ''' </summary>
        Private ReadOnly Property ValidationColumns As IEnumerable(Of Integer)
            Get
                ' Absent columns appear here as -1. ValidateItemPosition filters those out before
                ' clearing cells, and Contains in OnValidateItemPosition cannot match them with a
                ' real column index.
                Return New Integer() {
                    _dgvItemsIndexSnrOrCliqMarking,
                    _dgvItemsIndexAuftragskennzeichen,
                    _dgvItemsIndexDescription1,
                    _dgvItemsIndexDescription2,
                    _dgvItemsIndexKommission,
                    _dgvItemsIndexPosNr,
                    _dgvItemsIndexOrgNr,
                    _dgvItemsIndexSPos,
                    _dgvItemsIndexSobezZorAltMarking,
                    _dgvItemsIndexPlusCliqMarking,
                    _dgvItemsIndexAnzSch,
                    _dgvItemsIndexAnzZyl,
                    _dgvItemsIndexAuftragsNr,
                    _dgvItemsIndexAuftragsDatum,
                    _dgvItemsIndexESchliessung,
                    _dgvItemsIndexArtikelNr,
                    _dgvItemsIndexOberflaeche,
                    _dgvItemsIndexLaengeA,
                    _dgvItemsIndexLaengeB,
                    _dgvItemsIndexSobezS
                }
            End Get
        End Property

        ''' <summary>
        ''' Takes the grid's column indices in the order the views pass them; -1 marks a column the
        ''' view doesn't have. The width is the view's grid width.
        ''' </summary>
        Public Sub InitializeColumns(width As Integer, artikelNr As Integer, oberflaeche As Integer, laengeA As Integer, laengeB As Integer,
                                     sPos As Integer, snrOrCliqMarking As Integer, anlagenKopfId As Integer, anzZyl As Integer, anzSch As Integer,
                                     posNr As Integer, description1 As Integer, description2 As Integer, eSchliessung As Integer, orgNr As Integer,
                                     sobezZorAltMarking As Integer, sobezS As Integer, plusCliqMarking As Integer, serienProfil As Integer,
                                     complaintReason As Integer, lieferKlammer As Integer, auftragskennzeichen As Integer, kommission As Integer,
                                     auftragsNr As Integer, auftragsDatum As Integer, origin As Integer)
            ' Plain assignment of the indices, in the order the views pass them.
            _dgvItemsIndexArtikelNr = artikelNr
            _dgvItemsIndexOberflaeche = oberflaeche
            _dgvItemsIndexLaengeA = laengeA
            _dgvItemsIndexLaengeB = laengeB
            _dgvItemsIndexSPos = sPos
            _dgvItemsIndexSnrOrCliqMarking = snrOrCliqMarking
            _dgvItemsIndexAnlagenKopfId = anlagenKopfId
            _dgvItemsIndexAnzZyl = anzZyl
            _dgvItemsIndexAnzSch = anzSch
            _dgvItemsIndexPosNr = posNr
            _dgvItemsIndexDescription1 = description1
            _dgvItemsIndexDescription2 = description2
            _dgvItemsIndexESchliessung = eSchliessung
            _dgvItemsIndexOrgNr = orgNr
            _dgvItemsIndexSobezZorAltMarking = sobezZorAltMarking
            _dgvItemsIndexSobezS = sobezS
            _dgvItemsIndexPlusCliqMarking = plusCliqMarking
            _dgvItemsIndexSerienProfil = serienProfil
            _dgvItemsIndexComplaintReason = complaintReason
            _dgvItemsIndexLieferKlammer = lieferKlammer
            _dgvItemsIndexAuftragskennzeichen = auftragskennzeichen
            _dgvItemsIndexKommission = kommission
            _dgvItemsIndexAuftragsNr = auftragsNr
            _dgvItemsIndexAuftragsDatum = auftragsDatum
            _dgvItemsIndexOrigin = origin
            ' The caches are cleared because they depend on the layout. For example,
            ' DuplicateAltMarkings stores an empty list when the alt-marking column is -1, and
            ' that list would stay wrong after a layout that has the column.
            _duplicateMarkings = Nothing
            _duplicateAltMarkings = Nothing
        End Sub

        ''' <summary>
        ''' Shared helper that fixes a column's width and header, and turns off user resizing and
        ''' sorting for that column.
        ''' </summary>
        Private Shared Sub ConfigureColumn(col As DataGridViewColumn, width As Integer, text As String)
            col.Width = width
            col.HeaderText = text
            col.Resizable = DataGridViewTriState.False
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        End Sub
#End Region

#Region "DataGridViewEvents"

        ''' <summary>
        ''' Supplies values for unbound columns from the position row behind the view row. Nothing
        ''' is set without an order or outside the view's range. For example, the grid's new row has
        ''' index dView.Count and gets no value.
        ''' </summary>
        Private Sub dgvItems_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            If Not CurOrder Is Nothing Then
                Dim dView As DataView
                Dim dRow As DsAuftrag.PositionenRow

                dView = CType(CType(sender, DataGridView).DataSource, DataView)
                If e.RowIndex >= 0 AndAlso e.RowIndex <= dView.Count - 1 Then
                    dRow = CType(dView(e.RowIndex).Row, DsAuftrag.PositionenRow)

                    Try

                        Select Case e.ColumnIndex

                            ' An alias article shows its stored number as entered. Other articles
                            ' are rebuilt from their attributes, with the keys "L" and "OF" passed
                            ' in; those are the two attributes that the length and surface columns
                            ' show on their own.
                            Case _dgvItemsIndexArtikelNr
                                If dRow.ArtikelIstAlias Then
                                    e.Value = dRow.ArtikelNr
                                Else
                                    e.Value = dRow.GetArticleString({"L", "OF"})
                                End If

                            ' Shows the value of the first "OF" attribute. Without one, e.Value
                            ' stays as the grid passed it.
                            Case _dgvItemsIndexOberflaeche
                                For Each m As DsAuftrag.MerkmaleRow In dRow.ArtikelMerkmale
                                    If m.Merkmal.Equals("OF") Then
                                        e.Value = m.Auspraegung
                                        Exit For
                                    End If
                                Next
                            ' FormatAttributeL splits the "L" attribute into two ByRef strings.
                            ' The A column shows the first part and the B column the second. Each
                            ' column makes its own split on every request.
                            Case _dgvItemsIndexLaengeA
                                For Each m As DsAuftrag.MerkmaleRow In dRow.ArtikelMerkmale
                                    If m.Merkmal.Equals("L") Then
                                        Dim sltaLength = String.Empty
                                        Dim slta2Length = String.Empty
                                        _infoManager.ArticleManager.FormatAttributeL(m, sltaLength, slta2Length)
                                        e.Value = sltaLength
                                        Exit For
                                    End If
                                Next
                            Case _dgvItemsIndexLaengeB
                                For Each m As DsAuftrag.MerkmaleRow In dRow.ArtikelMerkmale
                                    If m.Merkmal.Equals("L") Then
                                        Dim sltaLength = String.Empty
                                        Dim slta2Length = String.Empty
                                        _infoManager.ArticleManager.FormatAttributeL(m, sltaLength, slta2Length)
                                        e.Value = slta2Length
                                        Exit For
                                    End If
                                Next

                            ' Shown only when the position has a closure row with an SPos.
                            Case _dgvItemsIndexSPos
                                If Not dRow.SchliessungenRow Is Nothing AndAlso Not dRow.SchliessungenRow.IsSPosNull Then
                                    e.Value = dRow.SchliessungenRow.SPos
                                End If

                            ' In BKS installations this column shows the electronic closure's
                            ' Sobez marking. Other types show the mechanical closure's number.
                            ' SetSchliessungsNr and ValidateSchlNrColoumn make the same split on
                            ' input.
                            Case _dgvItemsIndexSnrOrCliqMarking

                                If AnlagenTyp = AnlagenTyp.BKS Then
                                    If dRow.ESchliessungenRow IsNot Nothing AndAlso Not dRow.ESchliessungenRow.IsSobezNull Then
                                        e.Value = dRow.ESchliessungenRow.Sobez
                                    End If
                                Else
                                    If Not dRow.SchliessungenRow Is Nothing AndAlso Not dRow.SchliessungenRow.IsSchliessungsNrNull Then
                                        e.Value = dRow.SchliessungenRow.SchliessungsNr
                                    End If
                                End If

                            ' The enum is passed as its integer, and SetCellValue parses that
                            ' integer form back when the cell is edited.
                            Case _dgvItemsIndexESchliessung
                                e.Value = CInt(dRow.ECylinderType)

                            Case _dgvItemsIndexComplaintReason
                                e.Value = dRow.ComplaintReason

                            Case _dgvItemsIndexLieferKlammer
                                e.Value = dRow.LieferKlammer

                            ' Shows the ESPos of the electronic closure, or an empty string when
                            ' there is none.
                            Case _dgvItemsIndexOrgNr
                                Dim eSchlRow As ESchliessungenRow
                                eSchlRow = dRow.ESchliessungenRow
                                If eSchlRow Is Nothing OrElse eSchlRow.IsESPosNull Then
                                    e.Value = String.Empty
                                Else
                                    e.Value = eSchlRow.ESPos
                                End If

                            ' Shows the electronic closure's Sobez, or an empty string. The BKS
                            ' branch of the marking column above reads the same field.
                            Case _dgvItemsIndexPlusCliqMarking
                                Dim eSchlRow As ESchliessungenRow
                                eSchlRow = dRow.ESchliessungenRow
                                If eSchlRow Is Nothing OrElse eSchlRow.IsSobezNull Then
                                    e.Value = String.Empty
                                Else
                                    e.Value = eSchlRow.Sobez
                                End If

                            Case _dgvItemsIndexAuftragsNr
                                e.Value = dRow.GetAuftragsNr

                            Case _dgvItemsIndexAuftragsDatum
                                ' A null date shows as an empty string. Otherwise the date's
                                ' default string form is shown.
                                e.Value = If(dRow.IsPRIDARIXAuftragsDatumNull(), String.Empty, dRow.PRIDARIXAuftragsDatum.ToString)

                            Case _dgvItemsIndexOrigin
                                ' Customer delivery documentation shows the customer number.
                                ' Otherwise the head row's manufacturer is shown in "g" format.
                                e.Value = If(dRow.IsKundenLieferDoku, dRow.KundenLieferDokuKdnr.ToString, CyriVikContext.Current.CurrentOrder.AuftragsKopf(0).Hersteller(False).ToString("g"))
                        End Select
                    Catch exp As Exception
                        Throw
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Applies row colour, fonts and per-column display values. It returns before any styling
        ''' for a row the grid reports as not visible.
        ''' </summary>
        Private Sub dgvItems_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            If Not CurOrder Is Nothing Then
                Dim dgv As DataGridView
                Dim dView As DataView
                Dim dRow As DsAuftrag.PositionenRow

                dgv = CType(sender, DataGridView)

                dView = CType(dgv.DataSource, DataView)
                If e.RowIndex >= 0 AndAlso e.RowIndex <= dView.Count - 1 Then

                    dRow = CType(dView(e.RowIndex).Row, DsAuftrag.PositionenRow)
                    If Not dgv.Rows(e.RowIndex).IsVisibleRowState() Then Return
                    ' Group pseudo positions get their own look, but only when the order has
                    ' cylinder groups. The cached property spares a data set query for each
                    ' painted cell.
                    Dim otherRowDerivedFormatting As Boolean = OrderHasCylinderGroups AndAlso dRow.IsCylinderGroupPseudoposition

                    Try

                        'Set background color of the line
                        Dim lineColor As String = dRow.LineColor

                        ' LineColor holds an HTML colour string. It is skipped when the cell
                        ' already carries the error background, so error highlighting stays
                        ' visible. For example, a line coloured by SetLineColor that has a failed
                        ' cell keeps the error colour on that cell.
                        If Not String.IsNullOrEmpty(lineColor) AndAlso Not e.CellStyle.BackColor = PositionLineColors.Errorbackgroundcolor Then
                            e.CellStyle.BackColor = ColorTranslator.FromHtml(lineColor)
                        End If

                        ' The group background replaces the line colour for pseudo positions,
                        ' again leaving error cells alone.
                        If otherRowDerivedFormatting AndAlso Not e.CellStyle.BackColor = PositionLineColors.Errorbackgroundcolor Then
                            e.CellStyle.BackColor = PositionLineColors.CylinderGroupBackgroundColour
                        End If

                        Select Case e.ColumnIndex

                            ' The bound value is the installation ID. It is replaced by the
                            ' installation number, and FormattingApplied stops the grid from
                            ' formatting the raw ID.
                            Case _dgvItemsIndexAnlagenKopfId
                                e.FormattingApplied = True
                                If Not dRow.IsAnlagenKopfIdNull AndAlso Not dRow.AnlagenKopfRow.IsAnlagenNrNull Then
                                    e.Value = dRow.AnlagenKopfRow.AnlagenNr
                                Else
                                    e.Value = String.Empty
                                End If

                            ' Bold applies to rows with kennzeichen "K" or group pseudo rows, and
                            ' only to a cell whose own text is not null. For example, on a "K" row
                            ' with Bezeichnung1 set and Bezeichnung2 null, only the first
                            ' description is bold.
                            Case _dgvItemsIndexDescription1, _dgvItemsIndexDescription2
                                If Not dRow.IsAuftragskennzeichenIDNull _
                                    AndAlso (dRow.AuftragskennzeichenID = "K" Or otherRowDerivedFormatting) _
                                    AndAlso (e.ColumnIndex <> _dgvItemsIndexDescription1 OrElse Not dRow.IsBezeichnung1Null) _
                                    AndAlso (e.ColumnIndex <> _dgvItemsIndexDescription2 OrElse Not dRow.IsBezeichnung2Null) Then

                                    e.CellStyle.Font = _styleBold
                                    e.FormattingApplied = True
                                End If

                            ' Positions inside a cylinder group get the group colour on their
                            ' position number only.
                            Case _dgvItemsIndexPosNr
                                If OrderHasCylinderGroups AndAlso dRow.IsInCylinderGroup Then
                                    e.CellStyle.BackColor = PositionLineColors.CylinderGroupBackgroundColour
                                End If
                        End Select
                    Catch exp As Exception
                        Throw
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Blocks edits on read-only positions. On group pseudo positions it allows only the two
        ''' description columns. Rows outside the view or not visible keep the grid's default
        ''' behaviour.
        ''' </summary>
        Private Sub dgvItems_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs)
            If Not CurOrder Is Nothing Then
                Dim dgv As DataGridView
                Dim dView As DataView
                Dim dRow As DsAuftrag.PositionenRow

                dgv = CType(sender, DataGridView)
                dView = CType(dgv.DataSource, DataView)
                If e.RowIndex >= 0 AndAlso e.RowIndex <= dView.Count - 1 AndAlso dgv.Rows(e.RowIndex).IsVisibleRowState Then
                    dRow = CType(dView(e.RowIndex).Row, DsAuftrag.PositionenRow)

                    ''check if edit is allowed for this positon 

                    Dim isCgOr = OrderHasCylinderGroups AndAlso dRow.IsCylinderGroupPseudoposition
                    Try
                        If isCgOr Then
                            ' For example, on an editable pseudo position, editing Description2 is
                            ' allowed and editing PosNr is cancelled.
                            e.Cancel = dRow.IsReadOnly OrElse Not _
                                (e.ColumnIndex = _dgvItemsIndexDescription1 OrElse e.ColumnIndex = _dgvItemsIndexDescription2)
                        Else
                            e.Cancel = dRow.IsReadOnly
                        End If

                    Catch exp As Exception
                        Throw
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Turns edited text into writes on the position row. Where ParsingApplied is set, the grid
        ''' takes e.Value as final instead of converting the text itself.
        ''' </summary>
        Private Sub dgvItems_CellParsing(ByVal sender As Object, ByVal e As DataGridViewCellParsingEventArgs)
            If CurOrder IsNot Nothing Then
                Dim tableView As DataView
                Dim posRow As DsAuftrag.PositionenRow

                tableView = DirectCast(CType(sender, DataGridView).DataSource, DataView)

                If e.RowIndex >= 0 AndAlso e.RowIndex <= tableView.Count - 1 Then
                    posRow = CType(tableView(e.RowIndex).Row, PositionenRow)

                    Try
                        Select Case e.ColumnIndex
                            Case _dgvItemsIndexAnlagenKopfId, _
                                 _dgvItemsIndexArtikelNr, _
                                 _dgvItemsIndexLaengeA, _
                                 _dgvItemsIndexLaengeB, _
                                 _dgvItemsIndexOberflaeche, _
                                 _dgvItemsIndexESchliessung

                                ' e.Value goes into SetCellValue's ByRef parameter, and VB copies
                                ' the property in and back out, so for the installation column
                                ' e.Value becomes the installation ID or Nothing. After any of
                                ' these six columns, ArtikelBU is recomputed from the
                                ' installation's profile and the order's manufacturer.
                                e.ParsingApplied = True
                                SetCellValue(e.ColumnIndex, e.Value, posRow)
                                If posRow.AnlagenKopfRow IsNot Nothing Then
                                    posRow.ArtikelBU = CInt(InformationManager.OrderManager.GetArticleBuByProfile(posRow.AnlagenKopfRow.ProfilAusfuehrung, CInt(DsOrder.Kopf.Hersteller(False))))
                                End If
                            Case _dgvItemsIndexComplaintReason
                                e.ParsingApplied = True
                                Dim kvps As KeyValuePair(Of Integer, String)

                                ' FirstOrDefault over KeyValuePair structures yields the default
                                ' pair when no text matches, so an unknown reason stores key 0.
                                kvps = BindingHelper.BindableComplaintReasonList.FirstOrDefault(Function(m As KeyValuePair(Of Integer, String)) m.Value = e.Value.ToString())
                                posRow.ComplaintReason = kvps.Key
                            Case _dgvItemsIndexLieferKlammer
                                e.ParsingApplied = True
                                Try
                                    ' Text that CInt cannot convert is reported instead of thrown.
                                    ' ParsingApplied is already set, so the grid does not parse
                                    ' the text again.
                                    posRow.LieferKlammer = CInt(e.Value)
                                Catch ex As Exception
                                    OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                End Try
                            Case _dgvItemsIndexAnzSch, _
                                    _dgvItemsIndexAnzZyl

                                e.ParsingApplied = True

                                ' Blank quantity text becomes 0. ValidateAnzahlColoumns lets empty
                                ' text pass, so clearing the cell stores 0.
                                If e.Value IsNot Nothing AndAlso String.IsNullOrEmpty(e.Value.ToString.Trim) Then
                                    e.Value = 0
                                End If

                            Case _dgvItemsIndexPlusCliqMarking

                                ' Written without setting ParsingApplied, so the grid still parses
                                ' the text, and the length check below can still run for this
                                ' column.
                                SetCellValue(e.ColumnIndex, e.Value, posRow)

                            Case _dgvItemsIndexSnrOrCliqMarking
#Region "set value"

                                ' The closure number is written by installation type in
                                ' SetSchliessungsNr. Failures become notifications.
                                e.ParsingApplied = True
                                Try
                                    SetSchliessungsNr(posRow, e.Value)
                                Catch ex As Exception
                                    OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                End Try
#End Region

                            Case _dgvItemsIndexAuftragsNr
                                e.ParsingApplied = True
                                ' On a non-documentation order marked documentation-only, the text
                                ' is stored as the customer delivery documentation's order number.
                                ' Otherwise it is stored as an integer.
                                If DsOrder.Kopf.AuftragsArt <> Enums.AuftragsArt.Dokumentation AndAlso DsOrder.Kopf.DocumentationOnlyBool Then
                                    posRow.KundenLieferDokuAuftragsNr = e.Value.ToString()
                                Else
                                    Dim sNumber As String = e.Value.ToString()
                                    ' TryParse writes 0 into its out argument on failure, and VB
                                    ' copies that back into the property. Non-numeric text
                                    ' therefore sets PRIDARIXAuftragsNr to 0.
                                    Integer.TryParse(sNumber, posRow.PRIDARIXAuftragsNr)
                                End If

                        End Select

                        ' Fallback for bound columns not handled above. String values longer than
                        ' the DataColumn's MaxLength are cut and the user is told. For example,
                        ' with MaxLength 10, a 14-character entry keeps its first 10 characters
                        ' and the message names the header and 10. A MaxLength of 0 or less counts
                        ' as no limit.
                        If Not e.ParsingApplied Then

                            ' Guards the column lookup against indices outside the grid.
                            If e.ColumnIndex > -1 AndAlso
                                e.RowIndex > -1 AndAlso
                                _dgvItems.ColumnCount > e.ColumnIndex AndAlso
                                _dgvItems.RowCount > e.RowIndex Then
                                Dim col As DataGridViewColumn = _dgvItems.Columns(e.ColumnIndex)
                                If col.IsDataBound Then
                                    Dim dc As DataColumn = posRow.Table.Columns(col.DataPropertyName)
                                    Dim newMaxLength As Integer = dc.MaxLength
                                    Dim newVal As String = e.Value.ToString()
                                    If dc.DataType Is GetType(String) AndAlso newMaxLength > 0 AndAlso newMaxLength < newVal.Length Then
                                        e.Value = newVal.Substring(0, newMaxLength) ''enforce maxlength
                                        Dim msg As String = String.Format(Resources.ValueTooLongForColumn, col.HeaderText, newMaxLength)
                                        OnMatrixNotification(New NotificationEventArgs(msg))
                                        e.ParsingApplied = True
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        Throw
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Public entry for callers that hold a cell. It range-checks the cell against the grid and
        ''' the view, returns False outside them, and delegates by indices.
        ''' </summary>
        Public Function SetCellValue(cell As DataGridViewCell, value As Object) As Boolean
            If cell.ColumnIndex < 0 OrElse cell.RowIndex < 0 OrElse cell.ColumnIndex >= _dgvItems.ColumnCount OrElse cell.RowIndex >= _dgvItems.RowCount Then Return False
            Dim tableView As DataView = DirectCast(_dgvItems.DataSource, DataView)
            If cell.RowIndex > tableView.Count - 1 Then Return False
            Return SetCellValue(cell.ColumnIndex, cell.RowIndex, value)
        End Function

        ''' <summary>
        ''' Checks only the row index against the view before resolving the position row.
        ''' </summary>
        Public Function SetCellValue(columnIndex As Integer, rowIndex As Integer, value As Object) As Boolean
            Dim tableView As DataView = DirectCast(_dgvItems.DataSource, DataView)
            If rowIndex > tableView.Count - 1 Then Return False
            Dim rowPos As DsAuftrag.PositionenRow = DirectCast(tableView(rowIndex).Row, DsAuftrag.PositionenRow)
            Return SetCellValue(columnIndex, value, rowPos)
        End Function

        ''' <summary>
        ''' Writes one value into a position row. It returns False for read-only rows, group pseudo
        ''' positions, unhandled unbound columns and caught failures, and True when a write path
        ''' ran. Text is trimmed and upper-cased first, so " ab12 " is handled as "AB12".
        ''' valueObject is ByRef, and only the installation case replaces it.
        ''' </summary>
        Private Function SetCellValue(columnIndex As Integer, ByRef valueObject As Object, ByVal rowPos As DsAuftrag.PositionenRow) As Boolean
            If rowPos.IsReadOnly Then Return False

            If rowPos.IsCylinderGroupPseudoposition Then Return False

            Dim entryString As String = Nothing
            If valueObject IsNot Nothing Then
                entryString = valueObject.ToString.Trim.ToUpper
            End If

            Select Case columnIndex

                Case _dgvItemsIndexAnlagenKopfId
                    Dim dRowAlk As DsAuftrag.AnlagenKopfRow
                    ' Looks up a valid installation link of the order by number, ignoring case.
                    ' With no match, Nothing is still passed to ChangeInstallationForPosition, and
                    ' the cell value becomes Nothing.
                    dRowAlk = (From akak As DsAuftrag.AuftragsKopf_AnlagenKopfRow In CurOrder.GetAuftragsKopf_AnlagenKopfRows
                               Where akak.IsValid AndAlso akak.AnlagenKopfRow.IsValid AndAlso akak.AnlagenKopfRow.AnlagenNr.Equals(entryString, StringComparison.OrdinalIgnoreCase)
                               Select akak.AnlagenKopfRow).FirstOrDefault

                    _infoManager.OrderManager.ChangeInstallationForPosition(rowPos, dRowAlk, CurOrder.AuftragsArt, DsOrder.Kopf.Hersteller(False))
                    If dRowAlk Is Nothing Then
                        valueObject = Nothing
                    Else
                        valueObject = dRowAlk.ID
                    End If
                    Return True

                Case _dgvItemsIndexArtikelNr
                    ' After the article string is set, the electronic type is derived from the "V"
                    ' attribute. A UserInformationException there is reported, and the write still
                    ' counts as done.
                    InformationManager.OrderManager.SetArticleString(rowPos, entryString, DsArticle)
                    Try
                        _infoManager.OrderManager.SetElektronicType(rowPos, ECylinderTypeConverter.ConvertFrom(rowPos.GetMerkmalsWertByMerkmal("V")), ConformationRequiredEvent)
                    Catch ex As UserInformationException
                        OnMatrixNotification(New NotificationEventArgs(ex.Message))
                    End Try
                    Return True

                Case _dgvItemsIndexLaengeA, _dgvItemsIndexLaengeB
                    ' Takes the first valid "L" attribute, which may be Nothing. ParseAttributeL
                    ' merges the entered part into its value code, and SetMerkmalUnique stores the
                    ' result.
                    Dim m As DsAuftrag.MerkmaleRow = rowPos.GetMerkmaleValidRows("L").FirstOrDefault
                    Dim valueCode As String
                    If (columnIndex = _dgvItemsIndexLaengeA) Then
                        valueCode = _infoManager.ArticleManager.ParseAttributeL(m, entryString, LengthPart.Part1)
                    Else
                        valueCode = _infoManager.ArticleManager.ParseAttributeL(m, entryString, LengthPart.Part2)
                    End If
                    rowPos.SetMerkmalUnique("L", valueCode)
                    Return True

                Case _dgvItemsIndexOberflaeche
                    rowPos.SetMerkmalUnique("OF", entryString)
                    Return True

                ' Only integer text is accepted. Other text throws InvalidCastException to the
                ' caller. The grid is refreshed afterwards so columns that depend on the type
                ' repaint.
                Case _dgvItemsIndexESchliessung
                    Dim eZylTyp As Integer = 0

                    If Integer.TryParse(entryString, eZylTyp) Then
                        Try
                            _infoManager.OrderManager.SetElektronicType(rowPos, CType(eZylTyp, ECylinderType), ConformationRequiredEvent)
                        Catch ex As UserInformationException
                            OnMatrixNotification(New NotificationEventArgs(ex.Message))
                        End Try
                    Else
                        Throw New InvalidCastException("Invalid value of ECylinder: " & entryString)
                    End If

                    _dgvItems.Refresh()
                    Return True

                Case _dgvItemsIndexPlusCliqMarking

                    ' A position without an electronic closure ID that is not a remote programming
                    ' device gets a notification and no write. Otherwise the marking is cut to the
                    ' Sobez column's capacity and written to the electronic closure.
                    If rowPos.IsESchliessungenIDNull AndAlso Not rowPos.IsRemoteProgrammierGeraet Then
                        '' no plusCliq but non electronic position
                        OnMatrixNotification(New NotificationEventArgs(Resources.Matrix_NoElectronicPosition))
                    Else

                        '' set plusCliq marking of the electronic position
                        Dim sCol As DataColumn = DirectCast(rowPos.Table.DataSet, DsAuftrag).ESchliessungen.SobezColumn
                        Dim value As String = Logging.Helper.SqlHelper.GetStringForColumnCapacity(entryString, sCol)
                        Logging.Helper.SqlHelper.SetValueIfNeeded(rowPos.ESchliessungenRow, sCol, value, True)
                    End If

                    Return True

                ' A failed CInt is reported and falls through to the final Return False.
                Case _dgvItemsIndexLieferKlammer
                    Try
                        rowPos.LieferKlammer = CInt(entryString)
                        Return True
                    Catch ex As Exception
                        OnMatrixNotification(New NotificationEventArgs(ex.Message))
                    End Try

                ' The SPos goes through HandleEditOfSchliessungsInfo with "E". A failure is
                ' reported and the method returns False.
                Case _dgvItemsIndexSPos
                    Try
                        _infoManager.OrderManager.HandleEditOfSchliessungsInfo(entryString, SchliessungsInfoType.SPos, rowPos, DsOrder, "E", ConformationRequiredEvent)
                        Return True
                    Catch ex As Exception
                        OnMatrixNotification(New NotificationEventArgs(ex.Message))
                    End Try

                ' Any other bound column gets the value sized to the column, with Nothing written
                ' as an empty string. An unbound column returns False.
                Case Else
                    Dim col As DataGridViewColumn = _dgvItems.Columns(columnIndex)
                    If col.IsDataBound Then
                        Logging.Helper.SqlHelper.SetSizedValueIfNeeded(rowPos, rowPos.Table.Columns(col.DataPropertyName), If(valueObject Is Nothing, String.Empty, valueObject.ToString), True)
                        Return True
                    End If
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Resolves the position row from the cell's own grid. A failure is reported and then
        ''' rethrown.
        ''' </summary>
        Public Function SetSchliessungsNr(cell As DataGridViewCell, value As Object) As Boolean
            Try
                Return SetSchliessungsNr(CType(DirectCast(cell.DataGridView.DataSource, DataView)(cell.RowIndex).Row, DsAuftrag.PositionenRow), value)
            Catch ex As Exception
                OnMatrixNotification(New NotificationEventArgs(ex.Message))
                Throw
            End Try
        End Function

        ''' <summary>
        ''' BKS stores the text as an A5 marking and ZSchliessung as a Verso marking; both return
        ''' True. A5Schliessung hands it to the shared closure-info edit and falls out to the final
        ''' Return False, so callers get True only for the first two. Other types do nothing.
        ''' </summary>
        Public Function SetSchliessungsNr(posRow As PositionenRow, value As Object) As Boolean
            Select Case AnlagenTyp
                Case AnlagenTyp.BKS
                    _infoManager.OrderManager.SetUniqueA5Marking(posRow, value.ToString)
                    Return True
                Case AnlagenTyp.ZSchliessung
                    _infoManager.OrderManager.SetUniqueVersoMarking(posRow, value.ToString)
                    Return True
                Case AnlagenTyp.A5Schliessung
                    _infoManager.OrderManager.HandleEditOfSchliessungsInfo(value.ToString, SchliessungsInfoType.SchlN, posRow, DsOrder, "E", ConformationRequiredEvent)
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Checks edited text before it is committed. The check is skipped without an order, for a
        ''' read-only order, and while another check runs. The text is trimmed and upper-cased as
        ''' SetCellValue will do, so the check sees the value that will be written.
        ''' </summary>
        Private Sub dgvItems_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs)
            If CurOrder Is Nothing OrElse CurOrderIsReadOnly OrElse _isValidating Then Exit Sub

            Dim dgv As DataGridView
            Dim dView As DataView
            Dim dRow As DsAuftrag.PositionenRow

            dgv = CType(sender, DataGridView)
            If IsNothing(dgv) OrElse IsNothing(dgv.DataSource) Then Exit Sub
            dView = CType(dgv.DataSource, DataView)
            If e.RowIndex < 0 OrElse e.RowIndex > dView.Count - 1 Then Exit Sub

            If dView(e.RowIndex).Row Is Nothing Then
                Return
            End If
            dRow = CType(dView(e.RowIndex).Row, DsAuftrag.PositionenRow)

            Dim newValue As String = If( _
                e.FormattedValue Is Nothing, _
                String.Empty, _
                e.FormattedValue.ToString.Trim.ToUpper)

            ' Setting Cancel keeps the focus in the cell until a valid value is entered. A cell whose
            ' row the check took out of the grid (its position made a group key) has nothing left to
            ' commit: Mono's grid would commit to the cell it moved to, or to none (NullReference).
            Dim cell As DataGridViewCell = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex)
            e.Cancel = ValidateCell(newValue, cell, dRow) OrElse cell.DataGridView Is Nothing
        End Sub


        ''' <summary>
        ''' Routes the text to the check for its column and returns True when the value is rejected.
        ''' HandleEvents also calls it to repeat the check on a current cell that failed before.
        ''' </summary>
        Friend Function ValidateCell(ByVal newValue As String, ByVal cell As DataGridViewCell, ByRef underlyingPositionenRow As PositionenRow) As Boolean
            Try
                ' While a cell is checked the grid checks none again: Mono's grid, moving its current
                ' cell off a row the check takes out, checked the text again against the next row.
                _isValidating = True
                Select Case cell.ColumnIndex

                    ' This check adds a missing installation to the order and does not reject the
                    ' value.
                    Case _dgvItemsIndexAnlagenKopfId
                        _curCellHasError = ValidateAnlagenKopfIdColoumn(newValue)

                    Case _dgvItemsIndexArtikelNr
                        _curCellHasError = ValidateArtikelNr(underlyingPositionenRow, newValue)

                    Case _dgvItemsIndexLaengeA, _dgvItemsIndexLaengeB
                        _curCellHasError = ValidateLaengenColoumns(newValue)

                    Case _dgvItemsIndexAnzSch, _dgvItemsIndexAnzZyl
                        _curCellHasError = ValidateAnzahlColoumns(cell.DataGridView, underlyingPositionenRow, newValue, cell.ColumnIndex)

                    Case _dgvItemsIndexSPos
                        _curCellHasError = ValidateSposColoumn(underlyingPositionenRow, newValue)

                    Case _dgvItemsIndexSnrOrCliqMarking
                        _curCellHasError = ValidateSchlNrColoumn(underlyingPositionenRow, newValue)

                    Case _dgvItemsIndexAuftragsDatum
                        _curCellHasError = ValidateAuftragsDatumColoumn(underlyingPositionenRow, newValue)

                    Case Else
                        _curCellHasError = False
                End Select
            Catch ex As Exception
                Throw
            Finally
                ' A cell that passed its check is still reported as failed when the grid's current
                ' row is no longer this cell's row, for example after a dialog moved the
                ' selection. Columns not handled in the Select have no check of their own and pass.
                If Not _curCellHasError AndAlso cell.DataGridView IsNot Nothing Then
                    If cell.DataGridView.CurrentRow.Index < 0 OrElse cell.OwningRow.DataBoundItem IsNot cell.DataGridView.CurrentRow.DataBoundItem Then
                        _curCellHasError = True
                    End If
                End If
                _isValidating = False
            End Try
            Return _curCellHasError
        End Function

        ''' <summary>
        ''' An invalid row or empty text passes. Other text must parse as a date under the current
        ''' culture; if it does not, a message is shown and the value is rejected.
        ''' </summary>
        Friend Shared Function ValidateAuftragsDatumColoumn(ByVal rowPos As DsAuftrag.PositionenRow, ByVal newValue As String) As Boolean
            If Not rowPos.IsValid Then
                Return False
            End If

            If String.IsNullOrEmpty(newValue) Then
                Return False
            End If
            Dim dt As DateTime
            If Not DateTime.TryParse(newValue, dt) Then

                ExceptionHandler.ShowInformation(Resources.Validation_NoDate, "", Nothing, MessageBoxButtons.OK, "")
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Returns False on every path, so this check never keeps the focus. Its work is to add an
        ''' unknown installation number to the order's data set before the value is committed, where
        ''' the parsing step looks the number up among the order's installations.
        ''' </summary>
        Private Function ValidateAnlagenKopfIdColoumn(ByVal newValue As String) As Boolean
            If newValue = String.Empty Then Return False

            Dim alreadyInOrder As Boolean = CurOrder.GetAuftragsKopf_AnlagenKopfRows.Any(Function(akak As AuftragsKopf_AnlagenKopfRow) akak.AnlagenKopfRow.AnlagenNr.Equals(newValue, StringComparison.OrdinalIgnoreCase))

            If alreadyInOrder Then Return False

            ' Searches for a valid installation by order type, number and manufacturer. With no
            ' result, a new installation row is made from the number; otherwise the found
            ' installation is added.
            Dim drAlk As AnlagenKopfRow = _infoManager.OrderManager.FindValidInstallation(OrderType, newValue, DsOrder.Kopf.Hersteller(False))

            If drAlk Is Nothing Then
                'Add as new
                DsOrder.AnlagenKopf.AddNewAnlagenKopfRow(newValue)
            Else
                'Add as existing
                DsOrder.AnlagenKopf.AddNewAnlagenKopfRow(drAlk)
            End If


            Return False
        End Function

        ''' <summary>
        ''' Resolves and writes the article during validation, so the row is changed even when the
        ''' final check rejects the value. A configured shortcut whose stored article translates for
        ''' the position's installation wins. Otherwise, if the shortcut lookup returns something
        ''' other than the input, that string plus its standard values is used. The input itself is
        ''' kept only when neither applies.
        ''' </summary>
        Private Function ValidateArtikelNr(posRow As PositionenRow, newValue As String) As Boolean
            If newValue = String.Empty Then Return False

            Dim oldArtikelString As String = ArticleConfigurator.GetArtikelByShortCut(posRow.AnlagenKopfRow, newValue)

            Dim artikelString As String = ArticleConfigurator.TranslateArticle(CyriVikConfig.Current.UserConfiguration.ArticleShortCutSection(newValue).StoredArticleString, DirectCast(Nothing, AnlagenKopfRow), posRow.AnlagenKopfRow, True)

            If Not String.IsNullOrEmpty(artikelString) Then
                newValue = artikelString
                posRow.SetArtikelString(newValue)

            ElseIf oldArtikelString <> newValue Then
                'Add standard after old artikelcode
                newValue = oldArtikelString & ArticleConfigurator.GetArtikelWithStandardValues(posRow.AnlagenKopfRow, oldArtikelString)
                posRow.SetArtikelString(newValue)
            End If

            Try
                _infoManager.OrderManager.SetElektronicType(posRow, ECylinderTypeConverter.ConvertFrom(posRow.GetMerkmalsWertByMerkmal("V")), ConformationRequiredEvent)
            Catch ex As UserInformationException
                OnMatrixNotification(New NotificationEventArgs(ex.Message))
            End Try

#Region "Check consistency"

            ' The parse check runs on the final resolved string, not on the raw input. Any error
            ' is shown and the value is rejected.
            Dim articleError As String = ArticleStringError(newValue)
            If articleError <> String.Empty Then
                ExceptionHandler.ShowInformation(articleError, "", Nothing, MessageBoxButtons.OK, "")
                Return True
            End If
#End Region

            Return False
        End Function

        ''' <summary>
        ''' The message for an article string the catalogue can't parse, empty for a valid one. Parse
        ''' errors other than the two listed fall through and count as valid.
        ''' </summary>
        Private Shared Function ArticleStringError(article As String) As String
            Dim parsingResult As ArticleParseResult = Nothing
            ArticleConfigurator.ParseArticleString(DsArticle, article, parsingResult, False)
            Select Case parsingResult.ParseError
                Case ArticleParseError.InvalidCombination
                    Return String.Format(Resources.Validation_ArticleStringTooLong, parsingResult.Article)
                Case ArticleParseError.OneOrMoreAttributesDoNotExist
                    Return Resources.Validation_ArticleStringWrongSyntax
            End Select
            Return String.Empty
        End Function

        ''' <summary>
        ''' Empty text and non-negative integers pass. For example, "12" passes, while "-3" and
        ''' "1.5" are rejected: "1.5" is numeric but fails Integer.TryParse.
        ''' </summary>
        Private Shared Function ValidateLaengenColoumns(ByVal newValue As String) As Boolean
            If newValue = String.Empty _
            OrElse (IsNumeric(newValue) AndAlso Integer.TryParse(newValue, Nothing) AndAlso (Integer.Parse(newValue) >= 0)) Then
                Return False
            End If

            ExceptionHandler.ShowInformation(Resources.Validation_NotPositivNumeric, "", Nothing, MessageBoxButtons.OK, "")
            Return True
        End Function

        ''' <summary>
        ''' Empty text passes and ends up stored as the default. Other text must be a non-negative
        ''' integer.
        ''' </summary>
        Private Function ValidateAnzahlColoumns(ByRef dg As DataGridView, ByRef rowPos As DsAuftrag.PositionenRow, ByVal entryString As String, ByVal colIndex As Integer) As Boolean
            ' An empty quantity will result in setting it to the default
            If entryString = String.Empty Then Return False

            Dim anzahl As Integer


            If Not IsNumeric(entryString) OrElse Not Integer.TryParse(entryString, anzahl) OrElse anzahl < 0 Then

                ExceptionHandler.ShowInformation(Resources.Validation_NotPositivNumeric, "", Nothing, MessageBoxButtons.OK, "")
                Return True
            End If

            ' More than one cylinder is refused where an individual or alt marking is needed. For
            ' example, 2 shows the range message with bounds 0 and 1 and rejects the value.
            If colIndex = _dgvItemsIndexAnzZyl Then
                If anzahl > 1 Then
                    If rowPos.IsIndividualMarkingIsNeeded(AnlagenTyp) OrElse rowPos.IsAltMarkingIsNeeded(AnlagenTyp) Then

                        ExceptionHandler.ShowInformation(String.Format(Resources.Validation_ValueOfColumnOutOfRange, anzahl, dg.Columns(_dgvItemsIndexAnzZyl).HeaderText, 0, 1), "", Nothing, MessageBoxButtons.OK, "")
                        Return True
                    End If
                End If
            End If

            'Special check for E Schlüssel
            If colIndex = _dgvItemsIndexAnzSch _
            AndAlso Not rowPos.IsESchliessungenIDNull _
            AndAlso rowPos.ESchliessungenRow.ZylinderTyp <> 0 _
            AndAlso anzahl <> 0 Then

                'The quantity of keys has to be 0 for E-Cylinders
                ExceptionHandler.ShowInformation(Resources.Validation_KeyForEZylinderNotAllowed, "", Nothing, MessageBoxButtons.OK, "")
                ' Rejects any non-zero key count when the position's electronic closure has a
                ' non-zero cylinder type.
                Return True
            End If


            Return False


        End Function

        ''' <summary>
        ''' A value equal to the stored SPos passes without further work. A non-empty value must be
        ''' a non-negative integer, and the position needs an installation. The value is then
        ''' written by HandleEditOfSchliessungsInfo during validation, and any result other than
        ''' Success rejects it. Empty text goes straight to that call.
        ''' </summary>
        Private Function ValidateSposColoumn(ByRef rowPos As DsAuftrag.PositionenRow, ByVal newValue As String) As Boolean
            'Check if sPos was changed at all
            If Not rowPos.SchliessungenRow Is Nothing AndAlso Not rowPos.SchliessungenRow.IsSPosNull Then
                If newValue.Equals(rowPos.SchliessungenRow.SPos.ToString) Then Return False
            End If

            If newValue <> String.Empty Then

                Dim sPos As Integer
                If Not Integer.TryParse(newValue, sPos) OrElse sPos < 0 Then

                    ExceptionHandler.ShowInformation(Resources.Validation_NotPositivNumeric, "", Nothing, MessageBoxButtons.OK, "")
                    Return True
                End If

                If rowPos.IsAnlagenKopfIdNull Then

                    ExceptionHandler.ShowInformation(Resources.Validation_InstallationMissing, "", Nothing, MessageBoxButtons.OK, "")
                    Return True
                End If

            End If

            Dim sChoice As HandleEditOfSchliessungsInfoResult = _infoManager.OrderManager.HandleEditOfSchliessungsInfo(newValue, SchliessungsInfoType.SPos, rowPos, DsOrder, "E", ConformationRequiredEvent)

            ' When the user cancels in the manager's dialog, a mismatch message follows, and the
            ' value is still rejected.
            If sChoice = HandleEditOfSchliessungsInfoResult.MessageBoxWasShownAndCancelWasClicked Then

                ExceptionHandler.ShowInformation(Resources.AssociateClosure_InstallationMissmatch, "", Nothing, MessageBoxButtons.OK, "")
            End If

            Return (sChoice <> HandleEditOfSchliessungsInfoResult.Success)
        End Function

        ''' <summary>
        ''' An invalid row or empty text passes. Otherwise an installation is required, and the
        ''' checks differ by installation type, as the BKS, ZSchliessung and remaining branches
        ''' below show.
        ''' </summary>
        Private Function ValidateSchlNrColoumn(ByRef rowPos As DsAuftrag.PositionenRow, ByVal newValue As String) As Boolean
            If Not rowPos.IsValid Then
                Return False
            End If

            If String.IsNullOrEmpty(newValue) Then
                Return False
            End If

            If rowPos.IsAnlagenKopfIdNull Then

                ExceptionHandler.ShowInformation(Resources.Validation_InstallationMissing, "", Nothing, MessageBoxButtons.OK, "")
                Return True
            End If

            If AnlagenTyp = AnlagenTyp.BKS Then
                ' The text is cut to column capacity before the comparison, so re-entering an
                ' over-long version of the stored number counts as unchanged.
                newValue = Logging.Helper.SqlHelper.GetStringForColumnCapacity(newValue, DsOrder.ESchliessungen.SchliessungsNrColumn)

                Dim eschl As ESchliessungenRow = rowPos.ESchliessungenRow
                If (eschl IsNot Nothing AndAlso Not eschl.IsSchliessungsNrNull AndAlso newValue.Equals(eschl.SchliessungsNr)) Then Return False
                ' A marking already used elsewhere opens a list of existing markings and rejects
                ' the value.
                If Not rowPos.CheckMarkingIsUnique(newValue) Then
                    Dim alreadyExists As New frmMarkingListe(Resources.Marking_AlreadyExists, rowPos.MyDataSet.GetExistingZylinderMarkings)
                    alreadyExists.ShowDialog()
                    Return True
                End If

                Return False
            End If

            ' Non-BKS numbers are cut to the mechanical closure column's capacity.
            newValue = Logging.Helper.SqlHelper.GetStringForColumnCapacity(newValue, DsOrder.Schliessungen.SchliessungsNrColumn)

            Dim schl As SchliessungenRow = rowPos.SchliessungenRow
            ' An unchanged number passes, unless it matches RegExSnrSerie; in that case it goes
            ' through the full handling below again.
            If schl IsNot Nothing AndAlso Not schl.IsSchliessungsNrNull AndAlso newValue.Equals(schl.SchliessungsNr) Then
                If Not BasicHelper.RegExSnrSerie.IsMatch(newValue) Then
                    Return False
                End If
            End If

            ' Z closures need only the uniqueness check. The shared edit below is not used for
            ' them.
            Select Case AnlagenTyp
                Case AnlagenTyp.ZSchliessung
                    If Not rowPos.CheckMarkingIsUnique(newValue) Then
                        Dim alreadyExists As New frmMarkingListe(Resources.Marking_AlreadyExists, rowPos.MyDataSet.GetExistingZylinderMarkings)
                        alreadyExists.ShowDialog()
                        Return True
                    End If
                    Return False
            End Select

            'Logik für das Sichern einer SchlNr für PBS oder bei der A5 für die Seriensuche und CloneFkt
            Dim sChoice As HandleEditOfSchliessungsInfoResult
            ' Writes the number through the shared closure-info edit.
            Try
                sChoice = _infoManager.OrderManager.HandleEditOfSchliessungsInfo(newValue, SchliessungsInfoType.SchlN, rowPos, DsOrder, "E", ConformationRequiredEvent)

                If sChoice = HandleEditOfSchliessungsInfoResult.MessageBoxWasShownAndCancelWasClicked Then

                    ExceptionHandler.ShowInformation(Resources.AssociateClosure_InstallationMissmatch, "", Nothing, MessageBoxButtons.OK, "")
                End If
            Catch ex As ApplicationException
                ' A missing-installation ApplicationException is shown and the value passes. Any
                ' other ApplicationException is caught as well and leaves sChoice at its default.
                If ex.Message = Resources.Validation_InstallationMissing Then
                    ExceptionHandler.ShowInformation(Resources.Validation_InstallationMissing, "", Nothing, MessageBoxButtons.OK, "")
                    Return False
                End If
            End Try

            ' On Clockwork orders that were not cancelled, the installation the number belongs to
            ' is fetched through the client web service and compared with the position's
            ' installation.
            If sChoice <> HandleEditOfSchliessungsInfoResult.MessageBoxWasShownAndCancelWasClicked AndAlso
                CurOrder.AuftragsArt = Enums.AuftragsArt.Clockwork Then
                'Check for wrong installation only for C8 order
                'The mistake is know at this place but only after the commit, because the SchlNr is used for displaying
                'the right installation.
                Dim anlArray() As String = InformationManager.InfoManager.Current.OrderManager.GetAnlagennummerBySchlNr(newValue,
                                                      CyriVikContext.Current.CurrentUserDs,
                                                      CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl,
                                                      False)
                ' "0" stands in for a position without an installation number, so any non-empty
                ' service answer other than "0" counts as a mismatch.
                Dim installation As String = "0"
                If Not IsNothing(rowPos.AnlagenKopfRow) AndAlso Not rowPos.AnlagenKopfRow.IsAnlagenNrNull Then
                    installation = rowPos.AnlagenKopfRow.AnlagenNr
                End If

                ' The first returned entry is trimmed and upper-cased before comparison. A
                ' mismatch is shown and treated like a cancel, so the value is rejected.
                If Not anlArray Is Nothing AndAlso Not IsNothing(anlArray(0)) AndAlso anlArray(0).Trim.Length > 0 AndAlso
                    Not anlArray(0).Trim.ToUpper = installation Then
                    ExceptionHandler.ShowInformation(String.Format(Resources.SchlNrSuche_WrongInstallation, newValue, anlArray(0).Trim), "", Nothing, MessageBoxButtons.OK, "")
                    sChoice = HandleEditOfSchliessungsInfoResult.MessageBoxWasShownAndCancelWasClicked
                End If
            End If

            Return (sChoice <> HandleEditOfSchliessungsInfoResult.Success)
        End Function

        ''' <summary>
        ''' Queues the whole-position check after a cell in ValidationColumns is validated. Views
        ''' missing the article, surface or length A column queue nothing.
        ''' </summary>
        Private Sub OnValidateItemPosition(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If Not IsViewSwitching AndAlso ValidationColumns.Contains(e.ColumnIndex) _
                AndAlso Not (_dgvItemsIndexArtikelNr < 0 Or _dgvItemsIndexOberflaeche < 0 Or _dgvItemsIndexLaengeA < 0) Then
                ' In PBS installations both markings live in the plus marking column, so
                ' validating that column clears both duplicate caches.
                Dim ksrMarkingCol = If(Context.CurrentOrderAnlagenTyp = AnlagenTyp.PBS, _dgvItemsIndexPlusCliqMarking, _dgvItemsIndexSnrOrCliqMarking)
                Dim altMarkingCol = If(Context.CurrentOrderAnlagenTyp = AnlagenTyp.PBS, _dgvItemsIndexPlusCliqMarking, _dgvItemsIndexSobezZorAltMarking)
                If e.ColumnIndex = ksrMarkingCol Then
                    _duplicateMarkings = Nothing
                End If
                If e.ColumnIndex = altMarkingCol Then
                    _duplicateAltMarkings = Nothing
                End If
                ' The position check is queued on the grid's thread for every validated cell, so
                ' the grid event returns before the check runs. The called method catches and
                ' discards any exception of the check.
                _dgvItems.BeginInvoke(New Action(Sub() ValidateItemPosition(sender, e)))
            End If
        End Sub

        ''' <summary>
        ''' Computed on first use after a reset. A view without the alt-marking column gets an empty
        ''' list, so no alt-duplicate findings are made.
        ''' </summary>
        Private ReadOnly Property DuplicateAltMarkings As IEnumerable(Of String)
            Get
                If _duplicateAltMarkings Is Nothing Then
                    If _dgvItemsIndexSobezZorAltMarking >= 0 Then
                        _duplicateAltMarkings = DsOrder.Positionen.GetDuplicateAltMarkings(ESchliessungsArt.Alt, AnlagenTyp)
                    Else
                        _duplicateAltMarkings = New String() {}
                    End If
                End If
                Return _duplicateAltMarkings
            End Get
        End Property

        Private Sub ValidateItemPosition(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            Try
                ' The row and order state is read again here because this runs later, after the
                ' grid event, and the grid may have changed in the meantime.
                If CurOrder Is Nothing OrElse _
                   CurOrderIsReadOnly OrElse _
                   _isValidating OrElse _
                   e.RowIndex < 0 Then Return
                ' Special read-only orders and orders of type None are not checked.
                If CurOrder.IsReadOnlySpl Or CurOrder.AuftragsArt = Enums.AuftragsArt.None Then Return


                Dim dg As DataGridView = DirectCast(sender, DataGridView)
                ' The row may have been removed between the grid event and this queued call, so
                ' the index is checked against the current row count.
                If e.RowIndex >= dg.RowCount Then Return
                If Not dg.Rows(e.RowIndex).IsVisibleRowState Then Return

                Dim dView As DataView = DirectCast(dg.DataSource, DataView)
                If e.RowIndex < 0 OrElse e.RowIndex > dView.Count - 1 Then Return

                Dim dRow As DsAuftrag.PositionenRow = DirectCast(dView(e.RowIndex).Row, DsAuftrag.PositionenRow)

                ' Uses the row's own installation type, while ValidateAllItemPositions passes the
                ' order's type.
                ValidateItemPosition(dRow, e.RowIndex, dRow.AnlagenTyp)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Marks the cells of one position by the order check's rules for a position (OrderValidator):
        ''' every checked cell is cleared first, then each finding colours its cell. Empty, text and
        ''' planned positions are not checked.
        ''' </summary>
        Private Sub ValidateItemPosition(ByVal dRow As DsAuftrag.PositionenRow, ByVal rowIndex As Integer, ByVal anlTyp As AnlagenTyp)
            Dim noMessage As String = String.Empty
            ' Absent columns (-1) are skipped, and Distinct clears a shared index only once.
            For Each col In ValidationColumns.Where(Function(c) c >= 0).Distinct().ToList()
                SetCellColor(rowIndex, col, noMessage)
            Next
            If dRow.IsEmpty OrElse dRow.IsTextPos OrElse dRow.IsPlannedPosition Then Return

            ' An empty article is flagged when cylinders are ordered or when the order's
            ' installation type lacks the electronic bit. For example, a key-only position with
            ' AnzahlZ 0 in an electronic order gets no finding.
            If dRow.ArtikelNr = String.Empty Then
                If dRow.AnzahlZ > 0 OrElse (DsOrder.Kopf.AnlagenTyp And AnlagenTyp.Elektronisch) = 0 Then
                    SetCellColor(rowIndex, _dgvItemsIndexArtikelNr, Resources.CheckOrder_ArticleNotSet)
                End If
            Else
                Dim article As String = dRow.ArtikelString
                ' The parse result is cached per article string. The inner dictionary holds the
                ' message, empty for a valid article, under the article column index, so an
                ' article used on many rows is parsed once.
                If Not _madeValidations.ContainsKey(article) Then
                    _madeValidations(article) = New Dictionary(Of Integer, String) From {{_dgvItemsIndexArtikelNr, ArticleStringError(article)}}
                End If
                SetCellColor(rowIndex, _dgvItemsIndexArtikelNr, _madeValidations(article)(_dgvItemsIndexArtikelNr))
                ' For example, AnzahlS 0 and AnzahlZ 0 mark both quantity cells with a notice,
                ' while 1 and 0 mark neither.
                If dRow.AnzahlS + dRow.AnzahlZ = 0 Then
                    SetCellColor(rowIndex, _dgvItemsIndexAnzZyl, Resources.CheckOrder_QuantityNotSet, CheckResult.ErrorType.Notice)
                    SetCellColor(rowIndex, _dgvItemsIndexAnzSch, Resources.CheckOrder_QuantityNotSet, CheckResult.ErrorType.Notice)
                End If
            End If

            ' Flags a mechanical marking missing for the installation type.
            If Not dRow.CheckMechanicMarkingExists(anlTyp) Then
                SetCellColor(rowIndex, _dgvItemsIndexSnrOrCliqMarking, Resources.CheckOrder_mMarkingNotSet_Schl)
            End If
            ' At most one individual-marking finding is made: missing, too long, or duplicated,
            ' checked in that order.
            If Not dRow.CheckIndividualMarkingExists(anlTyp) Then
                SetCellColor(rowIndex, _dgvItemsIndexPlusCliqMarking, Resources.CheckOrder_eMarkingNotSet_Cyl)
            ElseIf Not dRow.CheckIndividualMarkingLengthOkay(anlTyp) Then
                SetCellColor(rowIndex, _dgvItemsIndexPlusCliqMarking, Resources.CheckOrder_MarkingToLong_Cyl)
            Else
                If _duplicateMarkings Is Nothing Then
                    ' The ?. operator yields Nothing when no list comes back, and If substitutes
                    ' an empty list, so Contains is safe to call.
                    _duplicateMarkings = If(DsOrder.ESchliessungen.GetDuplicateMarkings(ESchliessungsArt.Einzelschlüssel)?.ToList(), New List(Of String))
                End If
                If dRow.IndividualMarking(anlTyp) <> String.Empty AndAlso _duplicateMarkings.Contains(dRow.IndividualMarking(anlTyp)) Then
                    SetCellColor(rowIndex, _dgvItemsIndexPlusCliqMarking, Resources.CheckOrder_MarkingNotDistinct_Cyl)
                End If
            End If
            ' Only a non-empty alt marking can be flagged as a duplicate.
            If dRow.AltMarking(anlTyp) <> String.Empty AndAlso DuplicateAltMarkings.Contains(dRow.AltMarking(anlTyp)) Then
                SetCellColor(rowIndex, _dgvItemsIndexSobezZorAltMarking, Resources.CheckOrder_AltMarkingNotDistinct_Cyl)
            End If
            ' Special characters in a description give a warning, not an error.
            If dRow.Bezeichnung1.ContainsSpecialChars() Then
                SetCellColor(rowIndex, _dgvItemsIndexDescription1, Resources.Validation_StringContainsSpecialCharacters, CheckResult.ErrorType.Warning)
            End If
            If dRow.Bezeichnung2.ContainsSpecialChars() Then
                SetCellColor(rowIndex, _dgvItemsIndexDescription2, Resources.Validation_StringContainsSpecialCharacters, CheckResult.ErrorType.Warning)
            End If
        End Sub

        ''' <summary>
        ''' All positions of the current order will be validated, 
        ''' unless the order is read only.
        ''' </summary>
        ''' <param name="view">Grid whose visible positions are validated.</param>
        Friend Sub ValidateAllItemPositions(ByVal view As DataGridView)
            ' Runs the full pass with a token that cannot be cancelled.
            ValidateAllItemPositions(view, CancellationToken.None)
        End Sub

        Friend Sub ValidateAllItemPositions(ByVal view As DataGridView, ByVal cancelToken As CancellationToken)
            ' Returns before the loop, and without raising the completion event, when there is no
            ' order, no head row, or a special read-only order.
            If IsNothing(DsOrder) _
                OrElse DsOrder.AuftragsKopf.Count = 0 OrElse
                DsOrder.AuftragsKopf(0).IsReadOnlySpl Then Return
            ' Clearing the caches makes the pass compute each duplicate list once, against the
            ' current data.
            _duplicateMarkings = Nothing
            _duplicateAltMarkings = Nothing
            Dim i As Integer = 0
            With view
                ' The grid row index also serves as the colouring index, so hidden rows are
                ' skipped but keep their place.
                For i = 0 To .Rows.Count - 1
                    If cancelToken.IsCancellationRequested Then Exit For
                    Try

                        ' Prevents an exception when loading
                        If IsNothing(.Rows.Item(i)) OrElse _
                            IsNothing(.Rows(i).DataBoundItem) OrElse _
                            Not .Rows(i).IsVisibleRowState Then Continue For
                        ' Prevents an System.NullReferenceException immediately after opening
                        Dim dRow As DsAuftrag.PositionenRow = DirectCast(DirectCast(.Rows(i).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                        ' Exceptions are dropped per row, so one bad row does not stop the rest of
                        ' the pass.
                        ValidateItemPosition(dRow, i, Context.CurrentOrderAnlagenTyp)
                    Catch ex As Exception
                    End Try
                Next
            End With
            RaiseEvent ValidateAllItemPositionsCompleted()
        End Sub

        ''' <summary>
        ''' Maps a finding to cell colours and raises ChangeCellColor. An empty message leaves both
        ''' colours as Color.Empty, which the handler receives as the cleared state. Errors use red
        ''' text; notices and warnings use black text on their own backgrounds.
        ''' </summary>
        Private Sub SetCellColor(rowIndex As Integer, coloumIndex As Integer, ByRef errorMessage As String, Optional typ As CheckResult.ErrorType = CheckResult.ErrorType.Error)
            Dim backgroundColor As Color = Color.Empty
            Dim foreColor As Color = Color.Empty
            If Not String.IsNullOrEmpty(errorMessage) Then
                Select Case typ
                    Case CheckResult.ErrorType.Error
                        backgroundColor = PositionLineColors.Errorbackgroundcolor
                        foreColor = Color.Red
                    Case CheckResult.ErrorType.Notice
                        backgroundColor = PositionLineColors.Hinweisbackgroundcolor
                        foreColor = Color.Black
                    Case CheckResult.ErrorType.Warning
                        backgroundColor = PositionLineColors.Warningbackgroundcolor
                        foreColor = Color.Black
                End Select
            End If

            ' Raise message
            _ev.RowIndex = rowIndex
            ' The shared argument object is filled field by field just before the raise.
            _ev.ColumnIndex = coloumIndex
            _ev.BackColor = backgroundColor
            _ev.ForeColor = foreColor
            _ev.Message = errorMessage
            OnChangeCellColor(_ev)
        End Sub

        ''' <summary>
        ''' Carries out a menu command on the grid, chosen by the sender's item name. Senders that
        ''' are not tool strip items are ignored, and unknown names show a not-implemented message.
        ''' </summary>
        Public Sub HandleEvents(ByVal sender As Object)
            If Not _dgvItems Is Nothing Then
                Dim menuItem As ToolStripItem = TryCast(sender, ToolStripItem)
                If Not menuItem Is Nothing Then
                    ' Drops the first three characters and lowers the case, so an item named
                    ' "abcDeleteItem" selects "deleteitem". Names shorter than three characters
                    ' make Substring throw.
                    Dim name As String = menuItem.Name.Substring(3).ToLower
                    Select Case name

                        ' Needs permission to read security cards. The card is read from the
                        ' reader and applied to the first selected position.
                        Case "associatewithsika"
                            'Sicherungskarte erneut einlesen
                            If Not ContextSecurityHelper.MayReadSecurityCard Then Return

                            Dim frm As New Sika(KartenLeser.GetSikaString, Context.Articles.Autokorrektur)
                            ApplySiKa(frm)

                        ' Needs permission to read cards and to use saved cards. A card chosen
                        ' from the stored-card dialog is applied.
                        Case "copysika"
                            'Einträge von gespeicherter Sicherungskarte übernehmen
                            If Not ContextSecurityHelper.MayReadSecurityCard OrElse Not ContextSecurityHelper.MayUseSavedSikas Then Return

                            Dim sikaForm As New frmEntriesFromStoredSikas("")
                            sikaForm.ShowDialog()

                            If sikaForm.DialogResult <> DialogResult.OK Then Return
                            Dim sk As Sika = sikaForm.Sicherungskarte

                            ApplySiKa(sk)

                        ' Adds one or more blank positions next to the selected row.
                        Case "insertblank", "addblank", "insertsomeblank", "addblanknonikon", "addsomeblank", "addblankendoflist"
                            ' While the current cell holds a rejected value, the check is repeated
                            ' and no row is added, so the user sees the message again and keeps
                            ' the edit. The current row's item is read from SelectedRows(0), so a
                            ' selection is needed.
                            If _curCellHasError Then
                                Dim val As String = _dgvItems.CurrentCell.EditedFormattedValue.ToString.Trim.ToUpper()
                                ValidateCell(val, _dgvItems.CurrentCell, CType(CType(_dgvItems.SelectedRows(0).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow))
                                Return
                            End If

                            ' Names containing "some" first ask for a count. Cancelling the dialog
                            ' adds nothing.
                            Dim anz As Integer = 1
                            If name.Contains("some") Then
                                Dim numInput As New frmNumericInputBox()
                                numInput.Initialize(Resources.Matrix_EnterNumberOfNewPositions, Application.ProductName)
                                If numInput.ShowDialog() <> DialogResult.OK Then Return
                                anz = CInt(numInput.NumericValue)
                            End If

                            Dim drivPos As DataRowView = Nothing
                            Dim dsPos As DsAuftrag.PositionenRow = Nothing
                            If _dgvItems.SelectedRows.Count = 1 Then
                                drivPos = CType(_dgvItems.SelectedRows(0).DataBoundItem, DataRowView)
                                dsPos = DirectCast(drivPos.Row, DsAuftrag.PositionenRow)
                            End If

                            ' With an active filter the user is warned, and cancelling stops the
                            ' add.
                            If WarnAddingToFilteredList() <> DialogResult.OK Then Return

                            EndEditAndLetGoOfCurrentCell()
                            Dim newItem As DsAuftrag.PositionenRow = Nothing
                            Dim addPosition As ItemAddPosition = ItemAddPosition.Before
                            ' New rows go before the selection only for the first four names and
                            ' only when a row is selected. For example, "addblankendoflist" adds
                            ' after, and so does any name with no selection.
                            If IsNothing(drivPos) OrElse Not {"insertblank", "addblank", "insertsomeblank", "addblanknonikon"}.Contains(name) Then
                                addPosition = ItemAddPosition.After
                            End If
                            Try
                                ' Every pass inserts relative to the same selected row, and only
                                ' the last new row is selected afterwards.
                                For i As Integer = 0 To anz - 1
                                    newItem = _infoManager.OrderManager.AddDeliveryItem(DsOrder, CurOrder,
                                        DsOrder.GetSuitableInstallation(dsPos),
                                        CType(_dgvItems.DataSource, DataView), drivPos,
                                        drivPos, addPosition,
                                        ItemAddType.Normal)
                                Next
                                SelectDataGridRow(_dgvItems, newItem, False)
                            Catch ex As Exception
                                OnMatrixNotification(New NotificationEventArgs(ex.Message))
                            End Try

                        ' Adds one blank position and then moves its SPos to the next free one.
                        Case "addblanknextspos"

                            Dim dRowView As DataRowView = Nothing
                            Dim dsPos As DsAuftrag.PositionenRow = Nothing
                            If _dgvItems.SelectedRows.Count = 1 Then
                                dRowView = CType(_dgvItems.SelectedRows(0).DataBoundItem, DataRowView)
                                dsPos = CType(dRowView.Row, DsAuftrag.PositionenRow)
                            End If
                            Dim newPosRow As DsAuftrag.PositionenRow = Nothing
                            Dim addPos As ItemAddPosition = ItemAddPosition.Before
                            If IsNothing(dsPos) Then addPos = ItemAddPosition.After

                            If WarnAddingToFilteredList() = DialogResult.OK Then
                                EndEditAndLetGoOfCurrentCell()
                                Try
                                    newPosRow = _infoManager.OrderManager.AddDeliveryItem(DsOrder,
                                        CurOrder,
                                        DsOrder.GetSuitableInstallation(dsPos),
                                        CType(_dgvItems.DataSource, DataView),
                                        dRowView,
                                        dRowView,
                                        addPos,
                                        ItemAddType.Normal)
                                    SelectDataGridRow(_dgvItems, newPosRow, False)
                                Catch ex As Exception
                                    OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                End Try
                            End If

                            ' When the filter warning was cancelled or the add failed, there is no
                            ' new row and the SPos step is skipped.
                            If newPosRow Is Nothing Then Return
                            Try
                                _infoManager.OrderManager.ChangeSPosToNextFree(DsOrder, newPosRow, ConformationRequiredEvent)
                            Catch ex As UserInformationException
                                OnMatrixNotification(New NotificationEventArgs(ex.Message))
                            End Try

                        ' Inserts a clone of the selected position before it. Nothing happens
                        ' without exactly one selected row.
                        Case "addblanknextsposcopyfunctions"

                            Dim dRowView As DataRowView = Nothing
                            Dim dsPos As DsAuftrag.PositionenRow = Nothing
                            If _dgvItems.SelectedRows.Count = 1 Then
                                dRowView = CType(_dgvItems.SelectedRows(0).DataBoundItem, DataRowView)
                                dsPos = CType(dRowView.Row, DsAuftrag.PositionenRow)
                            End If
                            If dRowView Is Nothing Then Return

                            EndEditAndLetGoOfCurrentCell()
                            Try
                                Dim newPosRow As DsAuftrag.PositionenRow = _infoManager.OrderManager.AddDeliveryItem(DsOrder,
                                    CurOrder,
                                    DsOrder.GetSuitableInstallation(dsPos),
                                    CType(_dgvItems.DataSource, DataView),
                                    dRowView,
                                    dRowView,
                                    ItemAddPosition.Before,
                                    ItemAddType.Cloned)
                                SelectDataGridRow(_dgvItems, newPosRow, False)
                            Catch ex As Exception
                                OnMatrixNotification(New NotificationEventArgs(ex.Message))
                            End Try

                        ' Gives each selected position the next free SPos, walking the selection
                        ' from its last entry to its first.
                        Case "setspostonextfree"

                            Dim selRows As DataGridViewSelectedRowCollection = _dgvItems.SelectedRows
                            If selRows.Count < 1 Then Return

                            For iSel As Integer = selRows.Count - 1 To 0 Step -1
                                Dim posRow As DsAuftrag.PositionenRow = DirectCast(DirectCast(selRows(iSel).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                                Try
                                    _infoManager.OrderManager.ChangeSPosToNextFree(DsOrder, posRow, ConformationRequiredEvent)
                                Catch ex As UserInformationException
                                    OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                End Try
                            Next
                            _dgvItems.Invalidate()

                        Case "copytomemory"
                            ' Each copied row keeps its item: Mono's grid builds its rows anew when
                            ' a paste adds positions, and the rows in the memory then hold none.
                            For Each row As DataGridViewRow In _dgvItems.SelectedRows
                                row.Tag = row.DataBoundItem
                            Next
                            ' Stores the selected row collection itself in the context. The paste
                            ' commands below read each row's Tag.
                            CyriVikContext.Current.CopiedPositions = _dgvItems.SelectedRows

                        ' Counts the current column's value forward from the row above into the
                        ' selected row, then moves down.
                        Case "countforward"

                            ' The lists below hold -1 for absent columns, so a default of -1 would
                            ' match them; -2 matches none.
                            Dim columnIndex As Integer = -2 ' Default no column, a value of the dataGrid always greater
                            Dim posInColumns As Integer() = Nothing

                            ' Z and BKS installations also count the marking column.
                            If AnlagenTyp = AnlagenTyp.ZSchliessung OrElse AnlagenTyp = AnlagenTyp.BKS Then
                                posInColumns = {
                                    _dgvItemsIndexDescription1,
                                    _dgvItemsIndexDescription2,
                                    _dgvItemsIndexSPos,
                                    _dgvItemsIndexSobezZorAltMarking,
                                    _dgvItemsIndexSobezS,
                                    _dgvItemsIndexPlusCliqMarking,
                                    _dgvItemsIndexSnrOrCliqMarking
                                }
                            Else
                                posInColumns = {
                                    _dgvItemsIndexDescription1,
                                    _dgvItemsIndexDescription2,
                                    _dgvItemsIndexSPos,
                                    _dgvItemsIndexSobezZorAltMarking,
                                    _dgvItemsIndexSobezS,
                                    _dgvItemsIndexPlusCliqMarking
                                }
                            End If

                            If _dgvItems IsNot Nothing AndAlso _dgvItems.CurrentCell IsNot Nothing Then columnIndex = _dgvItems.CurrentCell.ColumnIndex

                            ' Requires the current column to be in the list and exactly one
                            ' selected row.
                            If Array.IndexOf(posInColumns, columnIndex) > -1 AndAlso _dgvItems.SelectedRows.Count = 1 Then
                                Dim selectedRowIndex As Integer = _dgvItems.SelectedRows(0).Index
                                Dim rowPos As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                                Dim dgvCol As CopyColumn = GetCopyColumn(columnIndex)
                                ' The cell's open editor is let go first: Mono's grid committed it after
                                ' the count, and its text (empty on a blank SP pos) was refused with two
                                ' message boxes; the count writes the cell anyway.
                                _dgvItems.CancelEdit()

                                ' The first row has nothing above it, so only the cursor moves.
                                If selectedRowIndex > 0 Then

                                    Dim aboveRowPos As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex - 1).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

                                    ' A group pseudo row above is skipped for columns it does not
                                    ' carry, and the nearest real position above is used instead.
                                    ' If none exists, nothing happens.
                                    If aboveRowPos.IsCylinderGroupPseudoposition And Not {
                                        _dgvItemsIndexDescription1,
                                        _dgvItemsIndexDescription2,
                                        _dgvItemsIndexSnrOrCliqMarking}.Contains(columnIndex) Then
                                        'Don't copy the above row for the z row if the column is not available for cg rows. 
                                        'Instead copy the first existing sika row
                                        aboveRowPos = GetNextHigherCylinderPosition(selectedRowIndex)
                                        If IsNothing(aboveRowPos) Then Return
                                    End If

                                    Try
                                        _infoManager.OrderManager.CopyF4(aboveRowPos, rowPos, dgvCol, ConformationRequiredEvent)
                                    Catch ex As Exception
                                        OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                        Return
                                    End Try
                                End If
                                ' Moving down one row lets repeated presses count down the column.
                                MoveCursorToNextRow(selectedRowIndex, columnIndex)
                            End If


                        ' Copies the current column's value from the row above into the selected
                        ' row.
                        Case "copyabovefield"

                            Dim columnIndex As Integer = -2 ' Default no column, a value of the dataGrid always greater 
                            Dim posInColumns As New List(Of Integer) From {
                                    _dgvItemsIndexLaengeA,
                                    _dgvItemsIndexLaengeB,
                                    _dgvItemsIndexOberflaeche,
                                    _dgvItemsIndexArtikelNr,
                                    _dgvItemsIndexDescription1,
                                    _dgvItemsIndexDescription2,
                                    _dgvItemsIndexSPos,
                                    _dgvItemsIndexESchliessung,
                                    _dgvItemsIndexAnzZyl,
                                    _dgvItemsIndexAnzSch,
                                    _dgvItemsIndexSnrOrCliqMarking,
                                    _dgvItemsIndexSobezS,
                                    _dgvItemsIndexSobezZorAltMarking,
                                    _dgvItemsIndexSerienProfil,
                                    _dgvItemsIndexLieferKlammer
                                    }

                            ' Other installation types may also copy the order number and date
                            ' when the user may document SVA. Duplicate entries in the list do not
                            ' matter to Contains.
                            If AnlagenTyp <> AnlagenTyp.ZSchliessung AndAlso AnlagenTyp <> AnlagenTyp.BKS Then
                                posInColumns.AddRange({_dgvItemsIndexSnrOrCliqMarking,
                                                       _dgvItemsIndexSerienProfil})
                                If ContextSecurityHelper.MayDocumentSVA Then
                                    posInColumns.AddRange({_dgvItemsIndexAuftragsNr,
                                                           _dgvItemsIndexAuftragsDatum})
                                End If
                            End If

                            If _dgvItems IsNot Nothing AndAlso _dgvItems.CurrentCell IsNot Nothing Then columnIndex = _dgvItems.CurrentCell.ColumnIndex

                            ' Stops unless the current column is listed and exactly one row is
                            ' selected.
                            If Not posInColumns.Contains(columnIndex) OrElse _dgvItems.SelectedRows.Count <> 1 Then Return

                            Dim selectedRowIndex As Integer = _dgvItems.SelectedRows(0).Index

                            If selectedRowIndex > 0 Then

                                Dim aboveRowPos As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex - 1).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

                                If aboveRowPos.IsCylinderGroupPseudoposition And Not _
                                        (columnIndex = _dgvItemsIndexDescription1 Or columnIndex = _dgvItemsIndexDescription2) Then
                                    'Handling of copy of positions from new added rows (z-undm-rows) in cgroups in cg operations
                                    aboveRowPos = GetNextHigherCylinderPosition(selectedRowIndex)
                                    If IsNothing(aboveRowPos) Then Return
                                End If

                                Dim rowPos As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                                Dim dgvCol As CopyColumn = GetCopyColumn(columnIndex)

                                Try
                                    _infoManager.OrderManager.CopyF6OrF7(aboveRowPos, rowPos, dgvCol, ConformationRequiredEvent)
                                Catch exp As UserInformationException
                                    OnMatrixNotification(New NotificationEventArgs(exp.Message))
                                End Try
                            End If
                            ' Errors while moving the cursor are ignored, so the copy result
                            ' stands.
                            Try
                                MoveCursorToNextRow(selectedRowIndex, columnIndex)
                            Catch
                            End Try

                        ' Copies every column the view has from the row above, as
                        ' GetCopyColumn(-1) builds the flags.
                        Case "copyaboverow"

                            Dim columnIndex As Integer = -2 ' Default no column, a value of the dataGrid always greater
                            If _dgvItems IsNot Nothing AndAlso _dgvItems.CurrentCell IsNot Nothing Then columnIndex = _dgvItems.CurrentCell.ColumnIndex

                            If _dgvItems.SelectedRows.Count <> 1 Then Return
                            Dim selectedRowIndex As Integer = _dgvItems.SelectedRows(0).Index
                            Dim rowPos As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                            Dim dgvCol As CopyColumn = GetCopyColumn(-1)

                            If selectedRowIndex > 0 Then

                                Dim aboveRowPos As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex - 1).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

                                If aboveRowPos.IsCylinderGroupPseudoposition Then
                                    'Handling of copy of positions from new added rows (z-undm-rows) in cgroups in cg operations
                                    aboveRowPos = GetNextHigherCylinderPosition(selectedRowIndex)
                                    If IsNothing(aboveRowPos) Then Return
                                End If

                                Try
                                    _infoManager.OrderManager.CopyF6OrF7(aboveRowPos, rowPos, dgvCol, ConformationRequiredEvent)
                                Catch exp As UserInformationException
                                    OnMatrixNotification(New NotificationEventArgs(exp.Message))
                                End Try
                            End If
                            MoveCursorToNextRow(selectedRowIndex, columnIndex)

                        ' Copies the article parts and quantities from the row above. The
                        ' electronic type is included only when the selected position has a
                        ' closure row.
                        Case "copyabovearticle"

                            Dim columnIndex As Integer = -2 ' Default no column, a value of the dataGrid always greater 
                            If _dgvItems IsNot Nothing AndAlso _dgvItems.CurrentCell IsNot Nothing Then columnIndex = _dgvItems.CurrentCell.ColumnIndex

                            If _dgvItems.SelectedRows.Count <> 1 Then Return

                            Dim selectedRowIndex As Integer = _dgvItems.SelectedRows(0).Index
                            Dim rowPos As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                            Dim coloumItem As CopyColumn

                            If Not IsNothing(rowPos.SchliessungenRow) Then
                                coloumItem = CopyColumn.NewLengthA Or CopyColumn.NewLengthB Or CopyColumn.NewSurface Or CopyColumn.ArticleFromOrgnr Or
                                             CopyColumn.NewEschlType Or CopyColumn.NewKeyQuant Or CopyColumn.NewCQuant
                            Else
                                coloumItem = CopyColumn.NewLengthA Or CopyColumn.NewLengthB Or CopyColumn.NewSurface Or CopyColumn.ArticleFromOrgnr Or
                                             CopyColumn.NewKeyQuant Or CopyColumn.NewCQuant
                            End If

                            rowPos = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

                            If selectedRowIndex > 0 Then

                                Dim aboveRowPos As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex - 1).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

                                If aboveRowPos.IsCylinderGroupPseudoposition Then
                                    'Handling of copy of positions from new added rows (z-undm-rows) in cgroups in cg operations
                                    aboveRowPos = GetNextHigherCylinderPosition(selectedRowIndex)
                                    If IsNothing(aboveRowPos) Then Return
                                End If

                                Try
                                    _infoManager.OrderManager.CopyF6OrF7(aboveRowPos, rowPos, coloumItem, ConformationRequiredEvent)
                                Catch exp As UserInformationException
                                    OnMatrixNotification(New NotificationEventArgs(exp.Message))
                                End Try
                            End If
                            MoveCursorToNextRow(selectedRowIndex, columnIndex)


                        ' Pastes the positions kept by copy to memory before the selected row,
                        ' keeping their closure position.
                        Case "copysamespos"
                            'copy same pos possible only if one pos is selected
                            Dim dRowView As DataRowView = Nothing
                            If _dgvItems.SelectedRows.Count = 1 Then
                                dRowView = CType(_dgvItems.SelectedRows(0).DataBoundItem, DataRowView)
                            End If

                            Dim memoryItems As DataGridViewSelectedRowCollection
                            memoryItems = CyriVikContext.Current.CopiedPositions
                            ' Needs one selected row and at least one copied row.
                            If dRowView Is Nothing OrElse memoryItems Is Nothing OrElse memoryItems.Count <= 0 Then Return
                            '' only if one pos is selected and any pos is in memory


                            Dim pos As DsAuftrag.PositionenRow = Nothing
                            ' The copied rows' items, as copy to memory kept them with the rows:
                            ' Mono's grid rows no longer hold them after an insert.
                            Dim copiedItems = memoryItems.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.Tag, DataRowView)).ToList()
                            EndEditAndLetGoOfCurrentCell()
                            Try
                                ' The copied items are walked from last to first, and each is
                                ' inserted before the selected row.
                                For indx As Integer = memoryItems.Count - 1 To 0 Step -1
                                    pos = _infoManager.OrderManager.AddDeliveryItem(DsOrder, CurOrder, DirectCast(Nothing, DsAuftrag.AnlagenKopfRow), CType(_dgvItems.DataSource, DataView), copiedItems(indx), dRowView, ItemAddPosition.Before, ItemAddType.CopySamePosition)
                                    ' A pasted position with kennzeichen "A" becomes "N", and its
                                    ' page and line are cleared.
                                    If Not pos.IsAuftragskennzeichenIDNull AndAlso
                                           pos.AuftragskennzeichenID = "A" Then
                                        pos.AuftragskennzeichenID = "N"
                                        pos.SetSeiteZeileNull()
                                    End If
                                Next
                                ' Selects the last inserted position, which is the first copied
                                ' item.
                                SelectDataGridRow(_dgvItems, pos, False)
                            Catch ex As Exception
                                OnMatrixNotification(New NotificationEventArgs(ex.Message))
                            End Try


                        ' Like the same-position paste, but each copy takes the next free SPos.
                        Case "copynextspos", "copynextsposnonikon"
                            'add position next spos possible only if one pos is selected
                            Dim dRowView As DataRowView = Nothing
                            If _dgvItems.SelectedRows.Count = 1 Then
                                dRowView = CType(_dgvItems.SelectedRows(0).DataBoundItem, DataRowView)
                            End If

                            Dim memoryItems As DataGridViewSelectedRowCollection
                            memoryItems = CyriVikContext.Current.CopiedPositions
                            If dRowView Is Nothing OrElse memoryItems Is Nothing OrElse memoryItems.Count <= 0 Then Return
                            '' only if one pos is selected and any pos is in memory


                            Dim pos As DsAuftrag.PositionenRow = Nothing
                            ' One dictionary is shared by all inserts of this paste and passed to
                            ' each AddDeliveryItem call.
                            Dim pridarixDocuNumsByInstallation As New Dictionary(Of Integer, Integer)
                            ' As above, the copied rows' items as copy to memory kept them.
                            Dim copiedItems = memoryItems.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.Tag, DataRowView)).ToList()
                            EndEditAndLetGoOfCurrentCell()
                            Try
                                For indx As Integer = memoryItems.Count - 1 To 0 Step -1
                                    pos = _infoManager.OrderManager.AddDeliveryItem(DsOrder, CurOrder, DirectCast(Nothing, DsAuftrag.AnlagenKopfRow), CType(_dgvItems.DataSource, DataView), copiedItems(indx), dRowView, ItemAddPosition.Before, ItemAddType.CopyNextSpos, pridarixDocuNumsByInstallation)

                                    If Not pos.IsAuftragskennzeichenIDNull AndAlso _
                                           pos.AuftragskennzeichenID = "A" Then
                                        pos.AuftragskennzeichenID = "N"
                                        pos.SetSeiteZeileNull()
                                    End If
                                Next
                                SelectDataGridRow(_dgvItems, pos, False)
                            Catch ex As Exception
                                OnMatrixNotification(New NotificationEventArgs(ex.Message))
                            End Try

                        ' Moves the selection one row up or down by swapping position numbers.
                        Case "moveup", "movedown"

                            Dim sRowCollection As DataGridViewSelectedRowCollection = _dgvItems.SelectedRows
                            Dim fromIndex, toIndex As Integer
                            Dim posTarget As DsAuftrag.PositionenRow
                            Dim moveIsPossible As Boolean = False

                            If sRowCollection.Count = 0 Then Return

                            ' A single row swaps numbers with its neighbour. For example, moving
                            ' row 0 up gives a target of -1, so nothing happens.
                            If sRowCollection.Count = 1 Then
                                fromIndex = sRowCollection.Item(0).Index

                                If name = "moveup" Then
                                    toIndex = fromIndex - 1
                                    If toIndex >= 0 Then moveIsPossible = True
                                Else
                                    toIndex = fromIndex + 1
                                    If toIndex < _dgvItems.Rows.Count Then moveIsPossible = True
                                End If

                                If Not moveIsPossible Then Return

                                Dim posFrom As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(fromIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                                posTarget = DirectCast(DirectCast(_dgvItems.Rows(toIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                                DsAuftrag.PositionenDataTable.SwitchAuftragsPositionenNr(posFrom, posTarget)
                            Else

                                Dim sortedRows As SortedDictionary(Of Integer, DsAuftrag.PositionenRow) = Nothing
                                Dim fromIndex1 As Integer = 0
                                Dim toIndex2 As Integer = 0
                                ' A selection with gaps is not moved.
                                If HasMultipleSelections(_dgvItems, sortedRows, fromIndex1, toIndex2) Then Return

                                ' A contiguous block moves past the row beside it. For example,
                                ' rows 3 to 5 moved up use row 2 as the target, and the selection
                                ' then covers rows 2 to 4.
                                If name = "moveup" Then
                                    toIndex = fromIndex1 - 1
                                    If toIndex >= 0 Then
                                        posTarget = DirectCast(DirectCast(_dgvItems.Rows(toIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                                        If Not DsAuftrag.PositionenDataTable.MoveBlockOfPositions(posTarget, fromIndex1, toIndex2, sortedRows, True) Then
                                            Return
                                        End If
                                        SelectBlockOfRows(fromIndex1 - 1, toIndex2 - 1, _dgvItems)
                                    End If
                                Else
                                    toIndex = toIndex2 + 1
                                    If toIndex < _dgvItems.Rows.Count Then
                                        posTarget = DirectCast(DirectCast(_dgvItems.Rows(toIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                                        If Not DsAuftrag.PositionenDataTable.MoveBlockOfPositions(posTarget, fromIndex1, toIndex2, sortedRows, False) Then
                                            Return
                                        End If
                                        SelectBlockOfRows(fromIndex1 + 1, toIndex2 + 1, _dgvItems)
                                    End If
                                End If
                            End If

                        Case "newreorderwithclosure"
                            NewReorderWithClosure(_dgvItems)


                        ' Like the reorder with closure, but with the key reorder paste type.
                        Case "newreorderwithclosurekeyreorder"
                            If _callback Is Nothing Then Return
                            _callback(DsOrder, GetSelectedDeliveryItems(_dgvItems), PasteTarget.NewOrder_Reorder, PasteType.WithClosureInformationSameSposKeyReorder)


                        ' Opens a locking extension order from the selection with the same SPos.
                        Case "newextension"
                            If _callback Is Nothing Then Return
                            _callback(DsOrder, GetSelectedDeliveryItems(_dgvItems), PasteTarget.NewOrder_LockingExtension, PasteType.WithClosureInformationSameSpos)

                        ' Opens a locking extension order that gives the positions the next free
                        ' SPos.
                        Case "newextensionnextsposcopyfunctions"
                            If _callback Is Nothing Then Return
                            _callback(DsOrder, GetSelectedDeliveryItems(_dgvItems), PasteTarget.NewOrder_LockingExtension, PasteType.WithClosureInformationNextFreeSpos)

                        ' Opens a documentation-only order from the selection.
                        Case "createnewdocuonlyorder"
                            If _callback Is Nothing Then Return
                            _callback(DsOrder, GetSelectedDeliveryItems(_dgvItems), PasteTarget.NewOrderDocuOnly, PasteType.WithClosureInformationSameSpos)

                        Case "deleteitem"
                            DeleteItem(_dgvItems)


                        ' Creates the Z function on each selected position's closure. Failures are
                        ' reported per row, and the loop goes on.
                        Case "converttozclosure"
                            For iSel As Integer = 0 To _dgvItems.SelectedRows.Count - 1
                                Dim eCyl As SchliessungenRow = CType(CType(_dgvItems.SelectedRows(iSel).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow).SchliessungenRow
                                If eCyl IsNot Nothing Then
                                    Try
                                        eCyl.CreateZorMFunction(True)
                                    Catch ex As UserInformationException
                                        OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                    End Try
                                End If
                            Next

                        ' Creates the M function on each selected closure, then redraws.
                        Case "converttomclosure"
                            For iSel As Integer = 0 To _dgvItems.SelectedRows.Count - 1
                                Dim eCyl As SchliessungenRow = CType(CType(_dgvItems.SelectedRows(iSel).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow).SchliessungenRow
                                If eCyl IsNot Nothing Then
                                    Try
                                        eCyl.CreateZorMFunction(False)
                                    Catch ex As UserInformationException
                                        OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                    End Try
                                End If
                            Next
                            _dgvItems.Invalidate()
                        ' Makes each selected closure electronic where needed.
                        Case "converttoelectronic"

                            For iSel As Integer = 0 To _dgvItems.SelectedRows.Count - 1
                                Dim eCyl As SchliessungenRow = CType(CType(_dgvItems.SelectedRows(iSel).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow).SchliessungenRow
                                If eCyl IsNot Nothing Then
                                    Try
                                        eCyl.MakeElectronicIfNeeded()
                                    Catch ex As UserInformationException
                                        OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                    End Try
                                End If
                            Next
                            _dgvItems.Invalidate()
                        ' PBS and A5 installations first give each selected position the plus
                        ' closure, then make that closure electronic.
                        Case "applypluscliqclosure"

                            For iSel As Integer = 0 To _dgvItems.SelectedRows.Count - 1
                                Dim pos As DsAuftrag.PositionenRow = CType(CType(_dgvItems.SelectedRows(iSel).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                                If AnlagenTyp = AnlagenTyp.PBS Or AnlagenTyp = AnlagenTyp.A5Schliessung Then
                                    pos.SchliessungenRow = pos.MyDataSet.Schliessungen.GetPlusCliqSchliessung
                                End If
                                If pos.SchliessungenRow IsNot Nothing Then
                                    Try
                                        pos.SchliessungenRow.MakeElectronicIfNeeded()
                                    Catch ex As UserInformationException
                                        OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                    End Try
                                End If
                            Next
                            _dgvItems.Invalidate()
                        ' Removes the electronic closures of the selected positions after a
                        ' handler confirms. A handler that sets Cancel stops the command.
                        Case "converttomechanical"

                            Dim ci As New ConformationEventArg(Resources.ConfirmDeleteElectronic)
                            RaiseEvent ConformationRequired(Me, ci)
                            If ci.Cancel Then Return

                            For iSel As Integer = 0 To _dgvItems.SelectedRows.Count - 1
                                Dim eCyl As SchliessungenRow = CType(CType(_dgvItems.SelectedRows(iSel).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow).SchliessungenRow
                                If eCyl IsNot Nothing Then
                                    Try
                                        _infoManager.OrderManager.DeleteElectronicClosure(eCyl, Nothing)
                                    Catch ex As UserInformationException
                                        OnMatrixNotification(New NotificationEventArgs(ex.Message))
                                    End Try
                                End If
                            Next
                            _dgvItems.Invalidate()
                        ' Closes gaps in the SPos numbers. Errors are shown as error dialogs.
                        Case "renumberspos"
                            Try
                                DsOrder.Schliessungen.CloseSPosGaps()
                                _dgvItems.Invalidate()
                            Catch ex As Exception
                                ExceptionHandler.ShowError(ex.Message, ex)
                            End Try
                        ' Renumbers the cylinders' organisation numbers.
                        Case "renumberorgnr"
                            Try
                                DsOrder.RenumberCylOrgNr()
                                _dgvItems.Invalidate()
                            Catch ex As Exception
                                ExceptionHandler.ShowError(ex.Message, ex)
                            End Try

                        ' Asks for a new starting SPos. For non-documentation orders, the proposal
                        ' comes from the latest lockchart of the order's first installation.
                        Case "newstartspos"
                            Dim iLastSPos As Integer
                            Try
                                If DsOrder.Kopf.AuftragsArt <> Enums.AuftragsArt.Dokumentation Then
                                    Dim ds As DsAuftrag = _infoManager.OrderManager.GetLatestLockchart(DsOrder.AnlagenKopf(0).AnlagenNr)
                                    If ds IsNot Nothing Then
                                        iLastSPos = ds.Schliessungen.GetNextFreeSpos(False).Spos
                                    End If
                                End If
                                ' When no lockchart value above 0 was found, the next free SPos of
                                ' this order is proposed instead.
                                If iLastSPos < 1 Then
                                    iLastSPos = DsOrder.Schliessungen.GetNextFreeSpos
                                End If
                                Dim newStartSPos As New frmNumericInputBox()

                                newStartSPos.Text = Resources.NewStartSPos
                                newStartSPos.NumericValue = iLastSPos
                                newStartSPos.ShowDialog()
                                ' Abort and Cancel stop the command, and any other dialog result
                                ' applies the entered value.
                                If newStartSPos.DialogResult = DialogResult.Abort Or newStartSPos.DialogResult = DialogResult.Cancel Then
                                    Return
                                End If
                                iLastSPos = newStartSPos.NumericIntValue

                                DsOrder.SetNewStartSPos(iLastSPos)
                                _dgvItems.Invalidate()

                            Catch ex As Exception
                                ExceptionHandler.ShowError(ex.Message, ex)
                            End Try

                        ' Marks each selected position with kennzeichen "F" and the commission
                        ' "FunktionWie". One information message follows if any of them has a
                        ' SobezZ value.
                        Case "funktionwie"
                            Dim uncertain As Boolean = False
                            Try
                                For i As Integer = 0 To _dgvItems.SelectedRows.Count - 1
                                    Dim pos As DsAuftrag.PositionenRow = CType(CType(_dgvItems.SelectedRows(i).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                                    pos.AuftragskennzeichenID = "F"
                                    pos.Kommission = "FunktionWie"
                                    If Not pos.IsSobezZNull Then
                                        'Multiplex not allowed for keycode order
                                        uncertain = True
                                    End If
                                Next i

                                If uncertain Then
                                    ExceptionHandler.ShowInformation(Resources.Validation_NewSpecialMarkingNewKeycodeNeeded, "", Nothing, MessageBoxButtons.OK, "")
                                End If
                                _dgvItems.Invalidate()

                            Catch ex As Exception
                                ExceptionHandler.ShowError(ex.Message, ex)
                            End Try

                        Case Else
                            MessageBox.Show(Resources.Message_NotImplemented)


                    End Select
                End If
            End If
        End Sub

        ''' <summary>
        ''' Applies a security card to the first selected position. A card that did not read
        ''' correctly shows an error and changes nothing.
        ''' </summary>
        Private Sub ApplySiKa(ByVal sk As Sika)
            'Sicherungskarte erneut einlesen


            If Not sk.SikaOk Then
                ExceptionHandler.ShowInformation(Resources.SiKa_Error_ReadingCard, Resources.SiKa, Nothing, MessageBoxButtons.OK, "")
                Return
            End If
            Dim row As DsAuftrag.AnlagenKopfRow = _infoManager.OrderManager.AddNewAnlageBySiKa(DsOrder, sk)
            If row IsNot Nothing Then
                ' AddNewAnlageBySiKa returned an installation, and it is attached to the first
                ' selected row, so a selection is needed here.
                Dim selectedRowIndex As Integer = _dgvItems.SelectedRows(0).Index
                Dim posRow As DsAuftrag.PositionenRow = DirectCast(DirectCast(_dgvItems.Rows(selectedRowIndex).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                _infoManager.OrderManager.ChangeInstallationForPosition(posRow, row, CurOrder.AuftragsArt, DsOrder.Kopf.Hersteller(False))

                ' For PBS cards the position also takes the card's profile, and its closure takes
                ' the card's installation number.
                If sk.BU = DataAccessLayer.ArtikelBu.BU_PBS Then
                    posRow.Serienprofil = sk.Profil
                    If Not IsNothing(posRow.SchliessungenRow) Then
                        posRow.SchliessungenRow.SchliessungsNr = sk.AnlagenNummer
                    End If
                End If
                _dgvItems.Invalidate()

                RaiseEvent InstallationListUpdateRequired(Me, EventArgs.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Hands the selected positions to the callback as a reorder that keeps the same SPos.
        ''' </summary>
        Public Sub NewReorderWithClosure(ByVal dgv As DataGridView)
            If Not _callback Is Nothing Then
                _callback(DsOrder, GetSelectedDeliveryItems(dgv), PasteTarget.NewOrder_Reorder, PasteType.WithClosureInformationSameSpos)
            End If
        End Sub
        ''' <summary>
        ''' Creates a new entry in the order folder for the returned cylinders for the gs schl
        ''' </summary>
        ''' <param name="dgv"></param>
        Friend Sub CreateReturnAnnouncment(ByVal dgv As DataGridView)
            ' The type check is exact, so only a DataGridTreeView itself uses the tree overload,
            ' which reads positions from its data handlers. Other grids use their rows' bound
            ' items.
            If Not _callback Is Nothing Then
                If dgv.GetType Is GetType(DataGridTreeView) Then
                    Dim eKeyView = CType(dgv, DataGridTreeView)
                    _callback(DsOrder, GetSelectedDeliveryItems(eKeyView), PasteTarget.NewOrder_Reklamation, PasteType.WithClosureInformationSameSpos)
                    Return
                End If
                _callback(DsOrder, GetSelectedDeliveryItems(dgv), PasteTarget.NewOrder_Reklamation, PasteType.WithClosureInformationSameSpos)
            End If
        End Sub
        ''' <summary>
        ''' Creates a clone of the current delivery
        ''' </summary>
        ''' <param name="dgv"></param>
        Friend Sub CreateCloneOrder(ByVal dgv As DataGridView)
            ' Same dispatch as the return announcement, but with the clone target.
            If Not _callback Is Nothing Then
                If dgv.GetType Is GetType(DataGridTreeView) Then
                    Dim eKeyView = CType(dgv, DataGridTreeView)
                    _callback(DsOrder, GetSelectedDeliveryItems(eKeyView), PasteTarget.NewCloneOrder, PasteType.WithClosureInformationSameSpos)
                    Return
                End If
                _callback(DsOrder, GetSelectedDeliveryItems(dgv), PasteTarget.NewCloneOrder, PasteType.WithClosureInformationSameSpos)
            End If
        End Sub
        ''' <summary>
        ''' Einträge in den Passview übernehmen
        ''' </summary>
        Public Sub NewReorderWithClosure(ByVal schliessungen As SortedList(Of Guid, SchliessungenRow))
            ' Converts the closures to their first non-electronic positions before calling back.
            If Not _callback Is Nothing Then
                _callback(DsOrder, GetNewPositionRowsForGS(schliessungen), PasteTarget.NewOrder_Reorder, PasteType.WithClosureInformationSameSpos)
            End If
        End Sub

        ''' <summary>
        ''' Reorder with closure using the key reorder paste type.
        ''' </summary>
        Public Sub NewReorderWithClosureKeyReorder(ByVal dgv As DataGridView)
            If Not _callback Is Nothing Then
                _callback(DsOrder, GetSelectedDeliveryItems(dgv), PasteTarget.NewOrder_Reorder, PasteType.WithClosureInformationSameSposKeyReorder)
            End If
        End Sub

        ''' <summary>
        ''' Asks once for the whole selection, then deletes each position through the OrderManager
        ''' and counts the failures.
        ''' </summary>
        Public Sub DeleteItem(ByVal dgv As DataGridView)

            If dgv.SelectedRows.Count = 0 Then Return

            Dim message As New Text.StringBuilder()
            If dgv.SelectedRows.Count > 1 Then
                'Mehrere Zeilen wollen sie ...
                message.AppendFormat(String.Format(Resources.SelectedRowsCount, dgv.SelectedRows.Count))
                message.AppendLine()
                message.AppendLine(Resources.DeleteSelectedRows)
                message.AppendLine()
            Else
                message.AppendLine(Resources.DeleteSelectedRow)
                message.AppendLine()
            End If

            If ExceptionHandler.ShowQuestion(message.ToString, Resources.Delete_DialogTitle, MessageBoxButtons.OKCancel, Nothing, "") = DialogResult.OK Then
                Dim rowCnt As Integer
                Dim errCtr As Integer
                Dim hlpList As List(Of DsAuftrag.PositionenRow)

                ' try first to delete in the dataset.
                ' only after successfull deletion in the dataset the row may be deleted in the datagrid
                dgv.SuspendLayout()
                rowCnt = dgv.SelectedRows.Count
                errCtr = 0
                hlpList = New List(Of DsAuftrag.PositionenRow)

                ' The rows are collected before anything is deleted, because deletions change
                ' SelectedRows; the selection is then cleared, and the current cell let go while
                ' its row still stands (its edit goes to its own position): Mono's grid kept the
                ' cell of a removed last row, and the next click into the grid ended the program.
                For Each row As DataGridViewRow In dgv.SelectedRows
                    hlpList.Add(CType(CType(row.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow))
                Next

                dgv.ClearSelection()
                dgv.CurrentCell = Nothing

                For Each dPos As DsAuftrag.PositionenRow In hlpList
                    If _infoManager.OrderManager.DeleteDeliveryItem(dPos, False) <> ItemDeleteResult.Deleted Then
                        errCtr += 1
                    End If
                Next

                ' if there is at least one row deleted in the dataset
                ' reset the SerialNr column count.
                If Object.ReferenceEquals(dgv, _dgvItems) AndAlso (rowCnt - errCtr) > 0 Then
                    ' Renumbers only for this helper's own grid and only when at least one
                    ' deletion succeeded. For example, 5 selected with 2 failures renumbers and
                    ' then reports 2 of 5.
                    DsOrder.Positionen.SeriallyNumberAuftragsPositionenNr(0)
                End If

                dgv.ResumeLayout()

                If errCtr > 0 Then
                    OnMatrixNotification(New NotificationEventArgs(String.Format(Resources.DeleteDeliveryItems_Error, errCtr.ToString, rowCnt.ToString)))
                End If

                dgv.Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Maps a colour name to an HTML colour string and stores it on each selected position. An
        ''' unknown name stores the empty string, which CellFormatting skips.
        ''' </summary>
        Public Sub SetLineColor(ByVal dgv As DataGridView, ByVal color As String)
            Dim lineColor As String = ""
            Select Case color
                Case "red"
                    lineColor = "#FFB5B5"
                Case "green"
                    lineColor = "#C1FFC1"
                Case "blue"
                    lineColor = "#B8EDFF"
                Case "yellow"
                    lineColor = "#FFFFB7"
                Case "orange"
                    lineColor = "#FFC7A9"
                Case "pink"
                    lineColor = "#FFA9FF"
            End Select

            For Each sr As DataGridViewRow In dgv.SelectedRows
                Dim pos As DsAuftrag.PositionenRow = CType(CType(sr.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                pos.LineColor = lineColor
            Next
            _dgvItems.Invalidate()
        End Sub
#End Region

#Region "Helper"

        ''' <summary>
        ''' Before an add the row's pending edit is ended (on a new order Mono's binding kept one open on the
        ''' first row past the add, and Save wrote its old value), and the grid lets go of its current cell while
        ''' the rows still stand (its edit goes to its own position): Mono's grid checked it again against the new
        ''' row the add put at its place ("The installation is missing.") and kept a cell of the old rows; the next
        ''' click ended the program.
        ''' </summary>
        Private Sub EndEditAndLetGoOfCurrentCell()
            ' The binding context is resolved from the grid's own data source and member.
            _dgvItems.BindingContext(_dgvItems.DataSource, _dgvItems.DataMember).EndCurrentEdit()
            _dgvItems.CurrentCell = Nothing
        End Sub

        ''' <summary>
        ''' Returns OK without asking when no filter is active. Otherwise it returns the user's
        ''' answer to the warning.
        ''' </summary>
        Private Shared Function WarnAddingToFilteredList() As DialogResult
            If Not Context.CurrentPositionView.Filter.IsFilterActive Then
                Return DialogResult.OK
            End If
            Return ExceptionHandler.ShowInformation(Resources.FilteredList_AddingItemWarning, "", Nothing, MessageBoxButtons.OKCancel, "")
        End Function

        ''' <summary>
        ''' Collects the selected positions keyed by their ID, so the result is ordered by ID, not
        ''' by grid order. A position selected twice would make Add throw.
        ''' </summary>
        Private Shared Function GetSelectedDeliveryItems(ByVal dgv As DataGridView) _
        As SortedList(Of Guid, PositionenRow)
            Dim retVal As New SortedList(Of Guid, PositionenRow)(dgv.SelectedRows.Count)

            For Each dgvRow As DataGridViewRow In dgv.SelectedRows
                Dim pRow As DsAuftrag.PositionenRow = dgvRow.GetCurrentRow(Of DsAuftrag.PositionenRow)()
                retVal.Add(pRow.ID, pRow)
            Next

            Return retVal
        End Function

        ''' <summary>
        ''' Skips tree rows whose handler has no position row.
        ''' </summary>
        Private Shared Function GetSelectedDeliveryItems(ByVal eKeyView As DataGridTreeView) As SortedList(Of Guid, PositionenRow)
            Dim retVal As New SortedList(Of Guid, PositionenRow)(eKeyView.SelectedRows.Count)

            For Each dgvRow As DataGridTreeViewRow In eKeyView.SelectedRows
                Dim itemBase As ClosureAccessItemBase = CType(dgvRow.DataHandler, ClosureAccessItemBase)
                If itemBase.HasPositionRow() Then
                    retVal.Add(itemBase.PositionRow.ID, itemBase.PositionRow)
                End If
            Next

            Return retVal
        End Function
        ''' <summary>
        ''' selects the position row without electronic closure of each inserted schliessung
        ''' !schliessung have to be GFS, GHS, GS or HS
        ''' selected position rows get AnzahlS = 1
        ''' </summary>
        ''' <param name="schliessungen">list of schliessungen </param>
        ''' <returns>list of the position rows for the inserted schliessungen</returns>
        Private Shared Function GetNewPositionRowsForGS(ByVal schliessungen As SortedList(Of Guid, SchliessungenRow)) As SortedList(Of Guid, PositionenRow)

            ' Only the first position without an electronic closure is taken from each matching
            ' closure. Setting AnzahlS to 1 changes that data row itself.
            Dim retVal As New SortedList(Of Guid, PositionenRow)(schliessungen.Count)

            For Each pos As PositionenRow In schliessungen.Values _
                .Where(Function(s As SchliessungenRow) (s.SchliessungsArtID = "GFS" Or
                                                       s.SchliessungsArtID = "GHS" Or
                                                       s.SchliessungsArtID = "GS" Or
                                                       s.SchliessungsArtID = "HS") AndAlso s.GetPositionenRows IsNot Nothing) _
                .Select(Function(drSchl As SchliessungenRow) drSchl.GetPositionenRows.Where(Function(p As PositionenRow) p.IsESchliessungenIDNull).FirstOrDefault) _
                .Where(Function(candidate As PositionenRow) candidate IsNot Nothing)

                pos.AnzahlS = 1

                retVal.Add(pos.ID, pos)
            Next
            Return retVal
        End Function

        ''' <summary>
        ''' With -1, combines the flags of every column the view has. Otherwise it returns the
        ''' single flag for that column, or NoColumn for a column not listed.
        ''' </summary>
        Private Function GetCopyColumn(ByVal columnIndex As Integer) As CopyColumn
            GetCopyColumn = CopyColumn.NoColumn
            If columnIndex = -1 Then
                'Complete Article of Zylinder
                If _dgvItemsIndexLaengeA > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.NewLengthA
                If _dgvItemsIndexLaengeB > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.NewLengthB
                If _dgvItemsIndexOberflaeche > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.NewSurface
                If _dgvItemsIndexArtikelNr > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.ArticleFromOrgnr
                If _dgvItemsIndexDescription1 > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.Description1
                If _dgvItemsIndexDescription2 > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.Description2
                If _dgvItemsIndexSPos > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.NewSPos
                If _dgvItemsIndexESchliessung > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.NewEschlType
                If _dgvItemsIndexAnzZyl > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.NewCQuant
                If _dgvItemsIndexAnzSch > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.NewKeyQuant
                If _dgvItemsIndexSobezS > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.SobezS
                If _dgvItemsIndexSobezZorAltMarking > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.SobezZOrAltMarking
                If _dgvItemsIndexPlusCliqMarking > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.PluscliqMarking
                If _dgvItemsIndexSerienProfil > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.SerienProfil
                If _dgvItemsIndexLieferKlammer > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.LieferKlammer
                If _dgvItemsIndexAuftragsDatum > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.AuftragsDatum
                If _dgvItemsIndexAuftragsNr > -1 Then GetCopyColumn = GetCopyColumn Or CopyColumn.AuftragsNr

            Else
                Select Case columnIndex
                    Case _dgvItemsIndexLaengeA
                        'Just One Column
                        GetCopyColumn = CopyColumn.NewLengthA
                    Case _dgvItemsIndexLaengeB
                        GetCopyColumn = CopyColumn.NewLengthB
                    Case _dgvItemsIndexOberflaeche
                        GetCopyColumn = CopyColumn.NewSurface
                    Case _dgvItemsIndexArtikelNr
                        GetCopyColumn = CopyColumn.ArticleFromOrgnr
                    Case _dgvItemsIndexDescription1
                        GetCopyColumn = CopyColumn.Description1
                    Case _dgvItemsIndexDescription2
                        GetCopyColumn = CopyColumn.Description2
                    Case _dgvItemsIndexSPos
                        GetCopyColumn = CopyColumn.NewSPos
                    Case _dgvItemsIndexSnrOrCliqMarking
                        ' The marking column maps to the NewSPos flag, the same as the SPos
                        ' column.
                        GetCopyColumn = CopyColumn.NewSPos
                    Case _dgvItemsIndexESchliessung
                        GetCopyColumn = CopyColumn.NewEschlType
                    Case _dgvItemsIndexAnzSch
                        GetCopyColumn = CopyColumn.NewKeyQuant
                    Case _dgvItemsIndexAnzZyl
                        GetCopyColumn = CopyColumn.NewCQuant
                    Case _dgvItemsIndexSobezS
                        GetCopyColumn = CopyColumn.SobezS
                    Case _dgvItemsIndexSobezZorAltMarking
                        GetCopyColumn = CopyColumn.SobezZOrAltMarking
                    Case _dgvItemsIndexPlusCliqMarking
                        GetCopyColumn = CopyColumn.PluscliqMarking
                    Case _dgvItemsIndexSerienProfil
                        GetCopyColumn = CopyColumn.SerienProfil
                    Case _dgvItemsIndexLieferKlammer
                        GetCopyColumn = CopyColumn.LieferKlammer
                    Case _dgvItemsIndexAuftragsDatum
                        GetCopyColumn = CopyColumn.AuftragsDatum
                    Case _dgvItemsIndexAuftragsNr
                        GetCopyColumn = CopyColumn.AuftragsNr
                End Select
            End If
        End Function


        ''' <summary>
        ''' Moves to the same column one row down. On the last row the row is only redrawn.
        ''' </summary>
        Private Sub MoveCursorToNextRow(currentRowIndex As Integer, columnIndex As Integer)
            If currentRowIndex + 1 < _dgvItems.RowCount Then
                _dgvItems.CurrentCell = _dgvItems.Rows(currentRowIndex + 1).Cells(columnIndex)
            Else
                _dgvItems.InvalidateRow(currentRowIndex)
            End If
        End Sub

#Region "CylinderGroupOperations"
        ''' <summary>
        ''' Builds a cylinder group from the valid selected positions. A failure is reported, and
        ''' the group cache is reset either way.
        ''' </summary>
        Friend Sub CylinderGroupFromSelection(ByVal dgv As DataGridView)
            If dgv.SelectedRows.Count = 0 Then Return

            Dim positions As New List(Of PositionenRow)
            For Each dgvRow As DataGridViewRow In dgv.SelectedRows
                Dim pos As DsAuftrag.PositionenRow = CType(CType(dgvRow.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                If pos.IsValid Then
                    positions.Add(pos)
                End If
            Next

            Dim errorString As String = String.Empty
            If Not DsOrder.CreateCylinderGroupFromPositions(positions, errorString) Then
                OnMatrixNotification(New NotificationEventArgs(errorString))
            End If
            _orderHasCylinderGroups = Nothing
            dgv.Invalidate()
        End Sub

        ''' <summary>
        ''' Needs exactly one selected row, and deletes the group that row belongs to.
        ''' </summary>
        Friend Sub CylinderGroupDeleteGroup(ByVal dgv As DataGridView)
            If dgv.SelectedRows.Count = 1 Then
                Dim rowPos As DsAuftrag.PositionenRow = CType(CType(dgv.SelectedRows(0).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

                Dim errorString As String = String.Empty
                If Not DsOrder.CylinderGroupDeleteGroup(rowPos, errorString) Then
                    OnMatrixNotification(New NotificationEventArgs(errorString))
                End If
                _orderHasCylinderGroups = Nothing
                dgv.Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Adds the valid selected positions to a group, then renumbers the positions.
        ''' </summary>
        Friend Sub CylinderGroupIntegrateIntoGroup(ByVal dgv As DataGridView)
            If dgv.SelectedRows.Count = 0 Then Return

            Dim positions As New List(Of PositionenRow)
            For Each dgvRow As DataGridViewRow In dgv.SelectedRows
                Dim pos As DsAuftrag.PositionenRow = CType(CType(dgvRow.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                If pos.IsValid Then
                    positions.Add(pos)
                End If
            Next

            Dim errorString As String = String.Empty

            Dim eGrp As DsAuftrag.EGruppenRow

            ' With exactly one group pseudo position in the order, its group is used. Otherwise
            ' the user picks one, and anything but OK with one chosen row cancels.
            If DsOrder.Positionen.Where(Function(p As PositionenRow) p.IsValid AndAlso p.IsCylinderGroupPseudoposition).Count = 1 Then
                eGrp = DsOrder.Positionen.First(Function(p As PositionenRow) p.IsValid AndAlso p.IsCylinderGroupPseudoposition).ESchliessungenRow.EGruppenRow
            Else
                Dim frm As New frmPositionList(DsOrder.Positionen, frmPositionList.PosFilter.CylinderGroups)
                frm.ShowDialog()
                If frm.DialogResult <> DialogResult.OK OrElse frm.SelectedRows.Count <> 1 Then Return
                eGrp = (CType(frm.SelectedRows(0).DataBoundItem, DsAuftrag.PositionenRow)).ESchliessungenRow.EGruppenRow
            End If

            If Not DsOrder.AddPositionsToCylinderGroup(positions, eGrp, errorString) Then
                OnMatrixNotification(New NotificationEventArgs(errorString))
            End If

            DsOrder.Positionen.SeriallyNumberAuftragsPositionenNr(0)

            dgv.Invalidate()
        End Sub

        ''' <summary>
        ''' Inserts new cylinder groups before the first selected row.
        ''' </summary>
        Friend Sub CylinderGroupNew(ByVal dgv As DataGridView)
            If dgv.SelectedRows.Count = 0 Then Return
            Dim selectedRowIndex As Integer = dgv.SelectedRows(0).Index
            Dim rowPos As DsAuftrag.PositionenRow = CType(CType(dgv.SelectedRows(0).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
            Dim errorString As String = String.Empty

            Dim numInput As New frmNumericInputBox()
            numInput.Initialize(Resources.Matrix_EnterNumberOfNewGroups, Application.ProductName)
            numInput.NumericValue = 1
            If numInput.ShowDialog() <> DialogResult.OK Then Return

            If Not DsOrder.CreateNewCylinderGroupBevor(rowPos, numInput.NumericIntValue, errorString) Then
                OnMatrixNotification(New NotificationEventArgs(errorString))
            Else
                dgv.ClearSelection()
                ' Selects and scrolls to the last new row. For example, inserting 3 groups at row
                ' 4 selects row 6.
                dgv.Rows(selectedRowIndex + numInput.NumericIntValue - 1).Selected = True
                dgv.FirstDisplayedScrollingRowIndex = selectedRowIndex + numInput.NumericIntValue - 1
            End If
            _orderHasCylinderGroups = Nothing
            dgv.Invalidate()
        End Sub

        ''' <summary>
        ''' Adds the entered number of positions to the group of the first selected row.
        ''' </summary>
        Friend Sub CylinderGroupNewPositions(ByVal dgv As DataGridView)
            If dgv.SelectedRows.Count = 0 Then Return
            Dim errorString As String = String.Empty

            Dim numInput As New frmNumericInputBox()
            numInput.Initialize(Resources.Matrix_EnterNumberOfNewPositions, Application.ProductName)
            numInput.NumericValue = 1
            If numInput.ShowDialog() <> DialogResult.OK Then Return

            Dim rowPos As DsAuftrag.PositionenRow = CType(CType(dgv.SelectedRows(0).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)

            If Not DsOrder.CylinderGroupNewPositions(rowPos, numInput.NumericIntValue, errorString) Then
                OnMatrixNotification(New NotificationEventArgs(errorString))
            End If
            dgv.Invalidate()

        End Sub
        ''' <summary>
        ''' Lists the markings used in the group of the first selected row. That row needs an
        ''' electronic closure with a group.
        ''' </summary>
        Friend Sub ShowExistingMarkingsForGroup(ByVal dgv As DataGridView)
            If dgv.SelectedRows.Count = 0 Then Return

            Dim rowPos As DsAuftrag.PositionenRow = CType(CType(dgv.SelectedRows(0).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
            Dim markingDisplay As New frmMarkingListe(Resources.ListOfAllMarkingsInGroup, rowPos.MyDataSet.GetExistingZylinderMarkingsInGroup(rowPos.ESchliessungenRow.EGruppenRow.ID))
            markingDisplay.ShowDialog()
        End Sub

        ''' <summary>
        ''' Walks upward from the row above the given one and returns the first position that is not
        ''' a group pseudo position, or Nothing.
        ''' </summary>
        Private Function GetNextHigherCylinderPosition(currentRowIndex As Integer) As PositionenRow
            For i As Integer = currentRowIndex - 1 To 0 Step -1
                Dim r As DsAuftrag.PositionenRow = CType(CType(_dgvItems.Rows(i).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                If r.IsCylinderGroupPseudoposition = False Then Return r
            Next
            Return Nothing
        End Function

#End Region
#End Region

#Region "Error Handling"
        Private Sub OnMatrixNotification(ByVal e As NotificationEventArgs)
            RaiseEvent MatrixNotification(Me, e)
        End Sub

        ''' <summary>
        ''' Shows the exception, then sets Cancel and turns off rethrowing, so the grid neither
        ''' rethrows nor keeps the error.
        ''' </summary>
        Private Shared Sub OnDataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
            'ErrorHandler fires a NotificationEventArgs 
            'that´s why this method is shared
            ExceptionHandler.ShowError(e.Exception.Message, e.Exception)
            e.Cancel = True
            e.ThrowException = False
        End Sub

        ''' <summary>
        ''' Cancels the grid's own removal in every case. DeleteItem decides, after asking the user,
        ''' what is really deleted.
        ''' </summary>
        Private Sub OnUserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs)
            DeleteItem(_dgvItems)
            e.Cancel = True
        End Sub

#End Region


        ''' <summary>
        ''' Selects the grid row bound to the given data row and makes its second cell current. The
        ''' owner is held in its initialising state meanwhile and then told that the selection
        ''' changed.
        ''' </summary>
        Private Sub SelectDataGridRow(dgv As DataGridView, row As DataRow, scrollToRow As Boolean)
            If Not _owner Is Nothing Then
                _owner.SetInitialize(True)
            End If
            dgv.ClearSelection()
            For Each dgvRow As DataGridViewRow In dgv.Rows
                If Object.ReferenceEquals(DirectCast(dgvRow.DataBoundItem, DataRowView).Row, row) Then
                    dgvRow.Selected = True
                    Try

                        ' Cells(1) is the second cell, so the grid needs at least two columns.
                        dgv.CurrentCell = dgvRow.Cells(1)
                    Catch ex As Exception
                        If _curCellHasError Then Return
                        ' When the current cell holds no rejected value, the assignment is
                        ' repeated so its exception reaches the caller.
                        dgv.CurrentCell = dgvRow.Cells(1) 'throw different exception
                    End Try

                    If scrollToRow Then
                        dgv.FirstDisplayedScrollingRowIndex = dgvRow.Index
                    End If
                    If Not _owner Is Nothing Then
                        _owner.SetInitialize(False)
                        _owner.TriggerSelectionChanged()
                        Exit For
                    Else
                        Exit For
                    End If
                End If
            Next
            If Not _owner Is Nothing Then
                _owner.SetInitialize(False)
            End If
        End Sub

        ''' <summary>
        ''' Selects each row from fromIndex to toIndex, both included.
        ''' </summary>
        Private Shared Sub SelectBlockOfRows(fromIndex As Integer, toIndex As Integer, grid As DataGridView)
            grid.ClearSelection()
            For i As Integer = fromIndex To toIndex
                grid.Rows(i).Selected = True
            Next
        End Sub

        ''' <summary>
        ''' Returns True when the selected indices have a gap, and collects them sorted by index in
        ''' sortedRows. For example, indices 3, 4 and 5 give False with min 3 and max 5, while 3 and
        ''' 5 give True. Fewer than two selected rows return False with sortedRows Nothing.
        ''' </summary>
        Private Shared Function HasMultipleSelections(grid As DataGridView, ByRef sortedRows As SortedDictionary(Of Integer, DsAuftrag.PositionenRow), ByRef minIndex As Integer, ByRef maxIndex As Integer) As Boolean
            'Initialize Output parameters 
            sortedRows = Nothing
            minIndex = Integer.MaxValue
            maxIndex = 0

            If grid Is Nothing Then Return False

            Dim selectedRows As DataGridViewSelectedRowCollection = grid.SelectedRows

            If selectedRows.Count < 2 Then Return False

            sortedRows = New SortedDictionary(Of Integer, DsAuftrag.PositionenRow)

            For Each row As DataGridViewRow In selectedRows
                sortedRows.Add(row.Index, CType(CType(row.DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow))
            Next

            Dim keys As SortedDictionary(Of Integer, DsAuftrag.PositionenRow).KeyCollection = sortedRows.Keys

            Dim isSet As Boolean = False
            Dim before As Integer = 0

            For Each k As Integer In keys
                If isSet AndAlso (k <> before + 1) Then
                    Return True
                Else
                    before = k
                    isSet = True
                End If

                If k < minIndex Then minIndex = k
                If k > maxIndex Then maxIndex = k
            Next

            Return False
        End Function

        ''' <summary>
        ''' Closure kinds that GetSchliessungsArtForSchliessung derives for the selection summary.
        ''' </summary>
        Private Enum SchliessungsArt As Integer
            None = 0
            Z = 2
            M = 3
            I = 4
        End Enum

        ''' <summary>
        ''' Wraps important, usually evaluated selection data and binds it with state information
        ''' </summary>
        ''' <remarks>Returns false on all properties, if either grid is nothing or no row at all is selected</remarks>
        Public Structure SelectedRowsResult
            ''' <summary>
            ''' Flags consumed by the host to enable or disable commands for the current selection.
            ''' </summary>
            Public AllRowsAreIorMClosure As Boolean
            Public AllRowsAreIClosure As Boolean
            Public AllRowsAreZClosure As Boolean
            Public AllRowsElectronic As Boolean
            Public AnyRowElectronic As Boolean
            Public AllRowsCylinderGroups As Boolean
            Public AnyRowsCylinderGroups As Boolean
            Public AllRowsAreInCylinderGroups As Boolean
            Public NoRowsAreInCylinderGroups As Boolean
            Public NewCylinderGroupsAllowedHere As Boolean
            Public CopyPasteAllowedHere As Boolean
            Public AllRowsHaveSPos As Boolean
            Public AllRowsHaveSchlNr As Boolean
            Public AllRowsAreKeyedAlike As Boolean
            Public AnyRowSelected As Boolean
            Public MultipleRowsSelected As Boolean
            Public SingleRowSelected As Boolean
            Public FirstRowSelected As Boolean
            Public LastRowSelected As Boolean
            Public AllRowsPridarixOriginated As Boolean
            Public AnyRowExistingCylinderGroup As Boolean
            Public AnyRowLegacyCylinderGroup As Boolean

            ''' <summary>
            ''' With True, the All and No flags start True and are ANDed row by row, and
            ''' AnyRowElectronic starts False so it can be ORed. AnyRowLegacyCylinderGroup is not
            ''' assigned and keeps its default False.
            ''' </summary>
            Public Sub New(value As Boolean)
                Me.AllRowsAreIorMClosure = value
                Me.AllRowsAreIClosure = value
                Me.AllRowsElectronic = value
                Me.AllRowsAreZClosure = value
                Me.AnyRowElectronic = Not value
                Me.AllRowsCylinderGroups = value
                Me.AnyRowsCylinderGroups = value
                Me.AllRowsAreInCylinderGroups = value
                Me.NoRowsAreInCylinderGroups = value
                Me.NewCylinderGroupsAllowedHere = value
                Me.CopyPasteAllowedHere = value
                Me.AllRowsHaveSPos = value
                Me.AllRowsHaveSchlNr = value
                Me.AllRowsAreKeyedAlike = value
                Me.AllRowsPridarixOriginated = value
                Me.AnyRowExistingCylinderGroup = value

                Me.AnyRowSelected = value
                Me.MultipleRowsSelected = value
                Me.SingleRowSelected = value
                Me.FirstRowSelected = value
                Me.LastRowSelected = value

            End Sub

            ''' <summary>
            ''' A fresh value built with False on each read.
            ''' </summary>
            Public Shared ReadOnly Property Empty As SelectedRowsResult
                Get
                    Return New SelectedRowsResult(False)
                End Get
            End Property
        End Structure

        ''' <summary>
        ''' Summarises the selection row by row. Rows without a closure or closure kind clear most
        ''' All flags and are skipped for the rest.
        ''' </summary>
        Friend Shared Function GetSelectedRowsResult(gridView As DataGridView) As SelectedRowsResult
            If gridView Is Nothing OrElse gridView.SelectedRows.Count = 0 Then
                Return SelectedRowsResult.Empty
            End If

            Dim result As New SelectedRowsResult(True)

            ' AnyRowsCylinderGroups starts True from the constructor, so it is reset before being
            ' ORed.
            result.AnyRowsCylinderGroups = False
            result.AnyRowSelected = gridView.SelectedRows.Count > 0
            result.MultipleRowsSelected = gridView.SelectedRows.Count > 1
            result.SingleRowSelected = gridView.SelectedRows.Count = 1
            ' For example, selecting only the last of ten rows gives LastRowSelected True and
            ' FirstRowSelected False.
            result.FirstRowSelected = result.AnyRowSelected AndAlso gridView.Rows(0).Selected
            result.LastRowSelected = result.AnyRowSelected AndAlso gridView.Rows(gridView.RowCount - 1).Selected

            Dim lastSgId As Guid
            For iRow As Integer = 0 To gridView.SelectedRows.Count - 1
                Dim dRow As DsAuftrag.PositionenRow = Nothing

                Try
                    Dim sgRow As DsAuftrag.SchliessungenRow = Nothing
                    Dim schliessungsArt As SchliessungsArt
                    Dim includesElectronicItems As Boolean

                    If gridView.GetType Is GetType(DataGridTreeView) Then
                        Dim eKeyView As DataGridTreeView = CType(gridView, DataGridTreeView)

                        If gridView.SelectedRows(iRow).Index < 0 Then Continue For

                        ' Tree grids resolve the position through the data handler at the row's
                        ' index. Rows with a negative index are skipped.
                        dRow = CType(eKeyView.GetDataHandler(gridView.SelectedRows(iRow).Index), ClosureAccessItemBase).PositionRow
                    Else
                        If gridView.SelectedRows(iRow).DataBoundItem Is Nothing Then Continue For

                        dRow = CType(CType(gridView.SelectedRows(iRow).DataBoundItem, DataRowView).Row, DsAuftrag.PositionenRow)
                    End If

                    sgRow = dRow.SchliessungenRow
                    If sgRow Is Nothing OrElse sgRow.IsSchliessungsArtIDNull Then
                        result.AllRowsAreIorMClosure = False
                        result.AllRowsAreIClosure = False
                        result.AllRowsAreZClosure = False
                        result.AllRowsElectronic = False
                        result.AllRowsCylinderGroups = False
                        result.AllRowsAreInCylinderGroups = False
                        result.AllRowsHaveSchlNr = False
                        result.AllRowsHaveSPos = False
                        result.AllRowsAreKeyedAlike = False
                        Continue For
                    End If

                    schliessungsArt = GetSchliessungsArtForSchliessung(sgRow)
                    includesElectronicItems = Not dRow.IsESchliessungenIDNull

                    ' Stays True once any row has an electronic closure.
                    result.AnyRowElectronic = If(result.AnyRowElectronic, True, includesElectronicItems)
                    result.AnyRowsCylinderGroups = result.AnyRowsCylinderGroups OrElse (includesElectronicItems AndAlso dRow.ESchliessungenRow.IsEGruppenPseudoPosition)

                    result.NoRowsAreInCylinderGroups = result.NoRowsAreInCylinderGroups AndAlso ((Not includesElectronicItems) OrElse (Not dRow.ESchliessungenRow.IsInCylinderGroup AndAlso Not dRow.ESchliessungenRow.IsEGruppenPseudoPosition))
                    result.AnyRowExistingCylinderGroup = includesElectronicItems AndAlso dRow.ESchliessungenRow.IsEGruppenPseudoPosition AndAlso dRow.ESchliessungenRow.EGruppenRow?.FactoryIndex <> String.Empty

                    result.AllRowsAreIorMClosure = result.AllRowsAreIorMClosure AndAlso ((schliessungsArt = SchliessungsArt.M OrElse schliessungsArt = SchliessungsArt.I))
                    result.AllRowsAreIClosure = result.AllRowsAreIClosure AndAlso schliessungsArt = SchliessungsArt.I
                    result.AllRowsAreZClosure = result.AllRowsAreZClosure AndAlso schliessungsArt = SchliessungsArt.Z
                    result.AllRowsElectronic = If(result.AllRowsElectronic, includesElectronicItems, False)
                    result.AllRowsCylinderGroups = result.AllRowsCylinderGroups AndAlso includesElectronicItems AndAlso dRow.ESchliessungenRow.IsEGruppenPseudoPosition
                    result.AllRowsAreInCylinderGroups = result.AllRowsAreInCylinderGroups AndAlso includesElectronicItems AndAlso dRow.ESchliessungenRow.IsInCylinderGroup AndAlso Not dRow.ESchliessungenRow.IsEGruppenPseudoPosition
                    ' Recomputed on every row, so it reflects the flags after the last row. It can
                    ' only be True with a single selection.
                    result.NewCylinderGroupsAllowedHere = result.SingleRowSelected AndAlso (result.NoRowsAreInCylinderGroups Or result.AllRowsCylinderGroups Or (Not result.AllRowsElectronic AndAlso Not result.AnyRowExistingCylinderGroup))

                    result.AllRowsHaveSchlNr = result.AllRowsHaveSchlNr AndAlso Not sgRow.IsSchliessungsNrNull AndAlso Not String.IsNullOrEmpty(sgRow.SchliessungsNr)
                    result.AllRowsHaveSPos = result.AllRowsHaveSPos AndAlso Not sgRow.IsFullSPosNull AndAlso Not String.IsNullOrEmpty(sgRow.FullSPos)
                    result.CopyPasteAllowedHere = result.SingleRowSelected AndAlso dRow.IsCopyPastePossible
                    result.AllRowsPridarixOriginated = result.AllRowsPridarixOriginated AndAlso dRow.Herkunft = "I"
                    result.AnyRowLegacyCylinderGroup = result.AnyRowLegacyCylinderGroup OrElse (result.AllRowsCylinderGroups AndAlso dRow.ESchliessungenRow.EGruppenRow.IsLegacyGroup)

                    ' True only while every row has the same closure ID as the row before it. The
                    ' first row sets the reference.
                    If iRow > 0 Then result.AllRowsAreKeyedAlike = result.AllRowsAreKeyedAlike AndAlso lastSgId = sgRow.ID
                    lastSgId = sgRow.ID
                Catch e As IndexOutOfRangeException
                    Return SelectedRowsResult.Empty
                End Try
            Next
            Return result
        End Function

        ''' <summary>
        ''' Usage 2 gives I. Usage 4 gives Z for closure kind "Z" and M for any other kind. Any
        ''' other usage gives None.
        ''' </summary>
        Private Shared Function GetSchliessungsArtForSchliessung(schliessung As SchliessungenRow) As SchliessungsArt
            If schliessung.SchliessungsArtVerwendung = 2 Then Return SchliessungsArt.I

            If schliessung.SchliessungsArtVerwendung = 4 Then
                If schliessung.SchliessungsArtID = "Z" Then
                    Return SchliessungsArt.Z
                Else
                    Return SchliessungsArt.M
                End If
            Else
                Return SchliessungsArt.None
            End If
        End Function

    End Class
End Namespace
