' Connects a search ToolStrip to a subclass that filters a view. The subclass names the strip
' items to wire and carries out named actions. This base class routes clicks, Enter presses in
' text boxes and search-context selections to PerformAction, passing the triggering item's name.
' It also tracks the current system type, order type, electronic visibility and order ID. Changes
' go through the abstract SetSystemAndOrderValues with flags saying which value changed, and any
' action name it returns is run afterwards. A subclass fills the item-name arrays and then calls
' Init, and _initInProcess stops the search-context combo box from firing actions while row values
' are pushed into the strip.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging
Imports System.Windows.Forms

Namespace Common
    Public MustInherit Class FilteredViewBroker
        Inherits LogBase

        ''' <summary>
        ''' All item lookups search only this strip's top-level items by name.
        ''' </summary>
        Private ReadOnly _searchStrip As ToolStrip


        ''' <summary>
        ''' Item-name arrays are set by the subclass before Init, and names not found in the strip
        ''' are skipped; EnableSearchBar uses this array and ShowSearchBar uses ShowHideItemNames.
        ''' </summary>
        Protected EnableItemNames As String() = Nothing
        ''' <summary>
        ''' Text boxes whose Enter key runs the action named after the text box.
        ''' </summary>
        Protected EnterPressItemNames As String() = Nothing
        ''' <summary>
        ''' Buttons whose Click runs the action named after the button.
        ''' </summary>
        Protected ButtonClickItemNames As String() = Nothing
        ''' <summary>
        ''' Combo box whose entries must be ComboBoxItem values; SetSearchContext matches their
        ''' Value text, and a selection runs the action named after the box.
        ''' </summary>
        Protected SearchContextItemName As String = Nothing
        Protected ShowHideItemNames As String() = Nothing

        ''' <summary>
        ''' The starting values equal those the row-based SetSystemAndOrderValues uses for a Nothing
        ''' row, so pushing an empty row first reports no change.
        ''' </summary>
        Private _currentSystemType As AnlagenTyp = AnlagenTyp.Unknown
        Private _currentOrderType As PRIDARIX.CyriVik.Common.Enums.AuftragsArt = PRIDARIX.CyriVik.Common.Enums.AuftragsArt.AuftragsErfassung
        Private _currentlyShowElectronic As Boolean = True
        Private _currentOrderId As Guid

        Public Property CurrentSystemType As AnlagenTyp
            Get
                Return _currentSystemType
            End Get
            Set(value As AnlagenTyp)
                ' Each setter returns early on an unchanged value and calls the subclass with only
                ' its own change flag set. It then runs the returned action and stores the value
                ' last, so during both calls this property still returns the old value.
                If _currentSystemType = value Then Return
                SetSystemAndOrderValuesWithPerformAction(value, _currentOrderType, _currentlyShowElectronic, _
                                                         True, False, False, False)
                _currentSystemType = value
            End Set
        End Property

        Public Property CurrentOrderType As PRIDARIX.CyriVik.Common.Enums.AuftragsArt
            Get
                Return _currentOrderType
            End Get
            Set(value As PRIDARIX.CyriVik.Common.Enums.AuftragsArt)
                If _currentOrderType = value Then Return
                SetSystemAndOrderValuesWithPerformAction(_currentSystemType, value, _currentlyShowElectronic,
                                                         False, True, False, False)
                _currentOrderType = value
            End Set
        End Property

        Public Property CurrentlyShowElectronic As Boolean
            Get
                Return _currentlyShowElectronic
            End Get
            Set(value As Boolean)
                If _currentlyShowElectronic = value Then Return
                SetSystemAndOrderValuesWithPerformAction(_currentSystemType, _currentOrderType, value,
                                                         False, False, True, False)
                _currentlyShowElectronic = value
            End Set
        End Property

        Public Property CurrentOrderId As Guid
            Get
                Return _currentOrderId
            End Get
            Set(value As Guid)
                If _currentOrderId = value Then Return
                SetSystemAndOrderValuesWithPerformAction(_currentSystemType, _currentOrderType, _currentlyShowElectronic,
                                                         False, False, False, True)
                _currentOrderId = value
            End Set
        End Property

        Protected HiddenItemTextCache As String = String.Empty
        Private _searchContextComboBox As ToolStripComboBox = Nothing
        ''' <summary>
        ''' Set while Init or the row-based SetSystemAndOrderValues runs; the search-context handler
        ''' ignores selection changes in the meantime.
        ''' </summary>
        Friend _initInProcess As Boolean = False

        ''' <summary>
        ''' A Nothing strip is rejected here because every item lookup goes through it.
        ''' </summary>
        Protected Sub New(ByVal searchStrip As ToolStrip)
            If searchStrip Is Nothing Then Throw New ArgumentNullException("searchStrip")
            _searchStrip = searchStrip
        End Sub

        ''' <summary>
        ''' Call this after the item-name fields are set. The subclass first receives the current
        ''' values with no change flag set, and any action it returns is ignored; only then are the
        ''' handlers attached.
        ''' </summary>
        Protected Sub Init()
            Try
                _initInProcess = True
                SetSystemAndOrderValues(_currentSystemType, _currentOrderType, _currentlyShowElectronic,
                                        False, False, False, False)

                If ButtonClickItemNames IsNot Nothing Then
                    For Each sItem In ButtonClickItemNames
                        ' TryCast skips names that are missing or are not buttons.
                        Dim _currentTSButton As ToolStripButton = TryCast(GetItem(sItem), ToolStripButton)
                        If _currentTSButton IsNot Nothing Then
                            AddHandler _currentTSButton.Click, AddressOf HandleEvents
                        End If
                    Next
                End If

                If EnterPressItemNames IsNot Nothing Then
                    For Each sItem In EnterPressItemNames
                        ' Same rule as for buttons: items that are missing or are not text boxes
                        ' get no handler.
                        Dim _currentTSTextBox As ToolStripTextBox = TryCast(GetItem(sItem), ToolStripTextBox)
                        If _currentTSTextBox IsNot Nothing Then
                            AddHandler _currentTSTextBox.KeyPress, AddressOf tstbSearchText_KeyPress
                        End If
                    Next
                End If

                If Not String.IsNullOrEmpty(SearchContextItemName) Then
                    ' Unlike the loops above, a missing or differently typed item here raises an
                    ' exception that the Catch below only logs, and no search-context handler is
                    ' attached.
                    _searchContextComboBox = DirectCast(GetItem(SearchContextItemName), ToolStripComboBox)
                    AddHandler _searchContextComboBox.SelectedIndexChanged, _
                        Sub(sender As Object, e As EventArgs)
                            ' Selecting an entry, also through SetSearchContext, runs the action
                            ' named after the combo box; not while the values are pushed into the
                            ' strip, whose caller runs the returned action afterwards.
                            If Not _initInProcess Then PerformAction(_searchContextComboBox.Name)
                        End Sub
                End If
            Catch ex As Exception
                ' Errors are logged, not rethrown, and the Finally still clears _initInProcess.
                If IsErrorEnabled Then Log.Error("Error initializing View-Filter.", ex)
            Finally
                _initInProcess = False
            End Try
        End Sub

        ''' <summary>
        ''' Returns the first top-level item with that name, or Nothing; items inside drop-downs are
        ''' not searched because searchAllChildren is False.
        ''' </summary>
        Protected Function GetItem(ByVal name As String) As ToolStripItem
            Return _searchStrip.Items.Find(name, False).FirstOrDefault()
        End Function

        ''' <summary>
        ''' Sets a default context only when nothing is selected yet, so a choice the user has
        ''' already made is kept.
        ''' </summary>
        Protected Sub InitSearchContext(ByVal context As String)
            If _searchContextComboBox Is Nothing OrElse _searchContextComboBox.SelectedIndex < 0 Then
                SetSearchContext(context)
            End If
        End Sub

        Protected Sub SetSearchContext(ByVal context As String)
            If _searchContextComboBox IsNot Nothing Then
                ' Each item must be a ComboBoxItem or the For Each conversion throws. The first
                ' item whose Value text equals context is selected, and with no match the
                ' selection stays as it was.
                For Each item As ComboBoxItem In _searchContextComboBox.Items
                    If item.Value IsNot Nothing AndAlso item.Value.ToString() = context Then
                        ' Changing the selection raises SelectedIndexChanged, which runs the combo
                        ' box's action unless _initInProcess is set.
                        _searchContextComboBox.SelectedItem = item
                        Return
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Sets Enabled on each configured item that exists; without EnableItemNames nothing
        ''' happens.
        ''' </summary>
        Public Sub EnableSearchBar(ByVal enabled As Boolean)
            If EnableItemNames IsNot Nothing Then
                For Each search In EnableItemNames
                    Dim item As ToolStripItem = GetItem(search)
                    If item IsNot Nothing Then item.Enabled = enabled
                Next
            End If
        End Sub

        ''' <summary>
        ''' Works like EnableSearchBar but sets Visible on the ShowHideItemNames items, so the
        ''' parameter means visibility.
        ''' </summary>
        Public Sub ShowSearchBar(ByVal enabled As Boolean)
            If ShowHideItemNames IsNot Nothing Then
                For Each search In ShowHideItemNames
                    Dim item As ToolStripItem = GetItem(search)
                    If item IsNot Nothing Then item.Visible = enabled
                Next
            End If
        End Sub

        Private Sub tstbSearchText_KeyPress(sender As Object, e As KeyPressEventArgs)
            ' Keys.Enter has the value 13, the carriage return an Enter press delivers; marking it
            ' handled stops the text box from processing it further.
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
                PerformAction(DirectCast(sender, ToolStripTextBox).Name)
                e.Handled = True
            End If
        End Sub

        ''' <summary>
        ''' Shared Click handler: the clicked item's Name becomes the task passed to PerformAction.
        ''' </summary>
        Private Sub HandleEvents(sender As Object, e As EventArgs)
            Dim item As ToolStripItem = TryCast(sender, ToolStripItem)

            If item IsNot Nothing Then
                PerformAction(item.Name)
            End If
        End Sub

        ''' <summary>
        ''' Receives the Name of the strip item that triggered it, or an action name returned by
        ''' SetSystemAndOrderValues.
        ''' </summary>
        Protected MustOverride Sub PerformAction(ByVal task As String)

        ''' <summary>
        ''' Applies the values to the strip. The flags say which values differ from the stored ones,
        ''' and all are False during Init. Returns the name of an action to run afterwards, or
        ''' Nothing or empty for none.
        ''' </summary>
        Protected MustOverride Function SetSystemAndOrderValues(ByVal systemType As AnlagenTyp, ByVal orderType As PRIDARIX.CyriVik.Common.Enums.AuftragsArt, ByVal showElectronic As Boolean,
                                                                ByVal systemTypeChanged As Boolean, ByVal orderTypeChanged As Boolean, ByVal electronicVisibleChanged As Boolean,
                                                                ByVal orderChanged As Boolean) As String

        Public MustOverride Sub RefreshFilterAppearance()

        ''' <summary>
        ''' Closure numbers are shown for orders on the closures of an existing plant: the locking
        ''' plan itself, reorders, complaints and group keys (as the group-key grid shows them).
        ''' </summary>
        Protected Friend Shared Function CanShowClosureNumberFromOrderType(ByVal orderType As PRIDARIX.CyriVik.Common.Enums.AuftragsArt) As Boolean
            Select Case orderType
                Case PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Schliessplan,
                     PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Nachbestellung,
                     PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Reklamation,
                     PRIDARIX.CyriVik.Common.Enums.AuftragsArt.GroupKey
                    Return True
            End Select
            ' Every other order type, including the default AuftragsErfassung, returns False.
            Return False
        End Function

        ''' <summary>
        ''' Takes all four values from an order head row, or the starting defaults when the row is
        ''' Nothing, and sends every change in one call.
        ''' </summary>
        Public Sub SetSystemAndOrderValues(ByVal orderHeadRow As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.AuftragsKopfRow,
                                           ByVal showElectronic As Boolean)
            Dim systemType As AnlagenTyp = AnlagenTyp.Unknown
            Dim orderType As PRIDARIX.CyriVik.Common.Enums.AuftragsArt = PRIDARIX.CyriVik.Common.Enums.AuftragsArt.AuftragsErfassung
            Dim orderId As Guid = Guid.Empty
            If orderHeadRow IsNot Nothing Then
                systemType = orderHeadRow.AnlagenTyp
                orderType = orderHeadRow.AuftragsArt
                orderId = orderHeadRow.ID
            End If
            _initInProcess = True
            ' The flags compare against the stored values before these are overwritten; for
            ' example, stored Schliessplan and a row with Reklamation, all else equal, sets only
            ' orderTypeChanged.
            Dim ActionIfOrderChanged As String = SetSystemAndOrderValues(systemType, orderType, showElectronic, _
                                                                         systemType <> _currentSystemType, _
                                                                         orderType <> _currentOrderType, _
                                                                         showElectronic <> _currentlyShowElectronic, _
                                                                         orderId <> _currentOrderId)
            _initInProcess = False
            ' The values are stored before the returned action runs, so the action sees the new
            ' state, unlike in the property setters.
            _currentSystemType = systemType
            _currentOrderType = orderType
            _currentlyShowElectronic = showElectronic
            _currentOrderId = orderId
            If Not String.IsNullOrEmpty(ActionIfOrderChanged) Then
                PerformAction(ActionIfOrderChanged)
            End If
        End Sub

        ''' <summary>
        ''' Used by the property setters; unlike the row-based overload, it neither sets
        ''' _initInProcess nor stores values, which the calling setter does afterwards.
        ''' </summary>
        Private Sub SetSystemAndOrderValuesWithPerformAction(ByVal systemType As AnlagenTyp,
                                                             ByVal orderType As PRIDARIX.CyriVik.Common.Enums.AuftragsArt,
                                                             ByVal showElectronic As Boolean,
                                                             ByVal systemTypeChanged As Boolean,
                                                             ByVal orderTypeChanged As Boolean,
                                                             ByVal electronicVisibleChanged As Boolean,
                                                             ByVal orderChanged As Boolean)
            Dim actionIfOrderChanged As String = SetSystemAndOrderValues(systemType, orderType, showElectronic,
                                                                         systemTypeChanged, orderTypeChanged,
                                                                         electronicVisibleChanged, orderChanged)
            If Not String.IsNullOrEmpty(actionIfOrderChanged) Then
                PerformAction(actionIfOrderChanged)
            End If
        End Sub

        ''' <summary>
        ''' Pushes the row's values and runs any resulting action, then lets the subclass refresh
        ''' the filter.
        ''' </summary>
        Public Sub RefreshFilterAppearance(ByVal auftragsKopf As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.AuftragsKopfRow,
                                           ByVal showElectronic As Boolean)
            SetSystemAndOrderValues(auftragsKopf, showElectronic)
            Me.RefreshFilterAppearance()
        End Sub
    End Class
End Namespace
