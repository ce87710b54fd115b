Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports OrderFilter = PRIDARIX.CyriVik.Common.TransferObjects.OrderFilter
Imports SearchContextItem = PRIDARIX.CyriVik.Common.TransferObjects.OrderFilter.SearchContextItem
Imports LocalisationResources = PRIDARIX.CyriVik.Localisation.Properties.Resources

Namespace Common
  ''' <summary>
  ''' Joins the key search items of a view's filter strip (show all keys, search text, search
  ''' context, start search) to the key filter of the electronic keys tree, as PositionViewBroker
  ''' joins the position search items to the position view: the text goes into the filter member
  ''' of the chosen context, and the strip shows the active member again.
  ''' </summary>
  Public Class KeyViewBroker : Inherits FilteredViewBroker

    ''' <summary>
    ''' The key filter is checked before anything else is set, and Init is called only after all
    ''' item name lists and the search context item name are filled in. The same four strip items
    ''' are enabled and shown together, but only the two buttons react to clicks and only the text
    ''' box reacts to Enter.
    ''' </summary>
    Public Sub New(ByVal searchStrip As ToolStrip, ByVal keyFilter As IKeyFilter)
      MyBase.New(searchStrip)
      If keyFilter Is Nothing Then
        Throw New ArgumentNullException("keyFilter")
      End If
      _keyFilter = keyFilter
      EnableItemNames = {ButtonShowAll, ButtonStartSearch, TextboxSearchtext, ComboboxSearchcontext}
      ShowHideItemNames = {ButtonShowAll, ButtonStartSearch, TextboxSearchtext, ComboboxSearchcontext}
      ButtonClickItemNames = {ButtonShowAll, ButtonStartSearch}
      EnterPressItemNames = {TextboxSearchtext}
      SearchContextItemName = ComboboxSearchcontext

      Init()
    End Sub

    ''' <summary>
    ''' The task is the name of the strip item that fired. Show all resets the whole key filter. The
    ''' search button, the text box and the context box all write the current text into the one
    ''' filter member that the selected context names.
    ''' </summary>
    Protected Overrides Sub PerformAction(ByVal task As String)
      Try
        ' The filter is taken as text before the change so that the strip is redrawn only when
        ' some member really changed.
        Dim oldFilter As String = FilterText()
        Select Case task
          Case ButtonShowAll
            _keyFilter.Reset()
          Case ButtonStartSearch, TextboxSearchtext, ComboboxSearchcontext
            Dim searchString As String = CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text
            Dim selected = CType(GetItem(ComboboxSearchcontext), ToolStripComboBox).SelectedItem
            ' With no context selected, nothing changes and the strip is not redrawn.
            If selected Is Nothing Then Return
            Select Case CType(selected, ComboBoxItem).Value?.ToString
              Case FilterSpos
                _keyFilter.SPos = searchString
              Case FilterClosure
                ' Closure numbers are upper-cased before filtering, so "ab12" becomes "AB12".
                _keyFilter.ClosureNo = searchString.ToUpper
              Case FilterMarking
                ' Seal keys hold their marking in Marking, every other electronic key in Mark (EClosureItem).
                If IsSeal() Then _keyFilter.Marking = searchString Else _keyFilter.Mark = searchString
              Case FilterDescription
                _keyFilter.Description = searchString
              Case FilterOrg
                _keyFilter.Org = searchString
            End Select
          ' Items not listed above return before the comparison, so they never redraw the strip.
          Case Else
            Return
        End Select
        ' Pressing Start Search twice with the same text and context gives the same FilterText
        ' both times, so the second press skips the refresh.
        If oldFilter <> FilterText() Then RefreshFilterAppearance()
      Catch ex As Exception
        ' Errors are only logged, never rethrown, so a failing filter leaves the strip usable.
        If IsErrorEnabled Then
          Log.Error("Error in applying Key-Filter.", ex)
        End If
      End Try
    End Sub

    ''' <summary>
    ''' Only one filter member is shown, taken in this order: closure, marking, SPos, description,
    ''' org. If a closure number and an SPos are both set, the strip shows the closure number under
    ''' the closure context.
    ''' </summary>
    Public Overrides Sub RefreshFilterAppearance()
      Try
        Dim tb As ToolStripTextBox = CType(GetItem(TextboxSearchtext), ToolStripTextBox)
        If Not String.IsNullOrEmpty(_keyFilter.ClosureNo) Then
          tb.Text = _keyFilter.ClosureNo
          SetSearchContext(FilterClosure)
        ElseIf Not String.IsNullOrEmpty(_keyFilter.Marking) OrElse Not String.IsNullOrEmpty(_keyFilter.Mark) Then
          tb.Text = _keyFilter.Marking & _keyFilter.Mark
          SetSearchContext(FilterMarking)
        ElseIf Not String.IsNullOrEmpty(_keyFilter.SPos) Then
          tb.Text = _keyFilter.SPos
          SetSearchContext(FilterSpos)
        ElseIf Not String.IsNullOrEmpty(_keyFilter.Description) Then
          tb.Text = _keyFilter.Description
          SetSearchContext(FilterDescription)
        ElseIf Not String.IsNullOrEmpty(_keyFilter.Org) Then
          tb.Text = _keyFilter.Org
          SetSearchContext(FilterOrg)
        Else
          tb.Text = String.Empty
          ' With no member set, the text is cleared and the context falls back to SPos.
          InitSearchContext(FilterSpos)
        End If

        ' A coloured text box tells the user that a key filter is active.
        If tb.Text = String.Empty Then
          tb.BackColor = Color.White
        Else
          tb.BackColor = PositionLineColors.FilterSetBackgroundColor
        End If
      Catch ex As Exception
        If IsErrorEnabled Then
          Log.Error("Error in applying Key-Filter.", ex)
        End If
      End Try
    End Sub

    ''' <summary>
    ''' Searches the order filter's text in the keys and filters them on what was found.
    ''' </summary>
    Public Sub SetOrderFilter(ByVal filter As OrderFilter, ByVal keys As ITreeViewHandlerCollection)
      ' None means the order's search context has no matching key column, and then the key filter
      ' stays untouched.
      Dim key As FindValueKey = GetFindValueKey(filter)
      If key <> FindValueKey.None Then
        SetFilterValues(key, FindValues(filter.SearchString, key, keys))
      End If
    End Sub

    ''' <summary>
    ''' The key column that an order search context looks in; None where the keys hold no such
    ''' value (closure numbers only where the order shows them, markings and organisation only for
    ''' electronic keys).
    ''' </summary>
    Public Function GetFindValueKey(ByVal filter As OrderFilter) As FindValueKey
      ' A case whose condition fails falls through to None. For example, a Marking search while
      ' electronic keys are hidden gives None, as do order contexts that have no case here.
      Select Case filter.SearchContext
        Case SearchContextItem.SchliessungsNr
          If CanShowClosureNumber(CurrentOrderType, CurrentSystemType) Then Return FindValueKey.ClosureNo
        Case SearchContextItem.Marking
          If CurrentlyShowElectronic Then Return If(IsSeal(), FindValueKey.Marking, FindValueKey.Mark)
        Case SearchContextItem.Org
          If CurrentlyShowElectronic Then Return FindValueKey.Org
      End Select
      Return FindValueKey.None
    End Function

    Public Function FindValues(ByVal searchString As String, ByVal key As FindValueKey, ByVal keys As ITreeViewHandlerCollection) As List(Of String)
      ' The result is an empty list when there are no keys, no data property for the column, or no
      ' search text. Distinct keeps each value once, so two keys with closure "A1" give a single
      ' "A1".
      Dim dataPropertyName As String = _keyFilter.GetDataPropertyName(key)
      If keys Is Nothing OrElse String.IsNullOrEmpty(dataPropertyName) OrElse String.IsNullOrEmpty(searchString) Then
        Return New List(Of String)
      End If
      Return keys.FindValues(searchString, dataPropertyName, MatchValueMethod.Contains).Distinct().ToList()
    End Function

    Public Sub SetFilterValues(ByVal key As FindValueKey, ByVal values As List(Of String))
      ' An order search that found nothing leaves the key filter and the strip as they were.
      If values Is Nothing OrElse values.Count = 0 Then Return
      Select Case key
        Case FindValueKey.ClosureNo
          _keyFilter.SetClosureNoValues(values)
        Case FindValueKey.Org
          _keyFilter.SetOrgValues(values)
        Case FindValueKey.Marking
          _keyFilter.SetMarkingValues(values)
        Case FindValueKey.Mark
          _keyFilter.SetMarkValues(values)
        ' None and any other column return without redrawing the strip.
        Case Else
          Return
      End Select
      RefreshFilterAppearance()
    End Sub

    ''' <summary>
    ''' The context list is rebuilt only when the system type, order type, electronic visibility or
    ''' order changed, or while Init runs. SPos always comes first and description last; closure is
    ''' added where closure numbers show, and marking and org only with electronic keys. The
    ''' returned action key is always empty.
    ''' </summary>
    Protected Overrides Function SetSystemAndOrderValues(ByVal systemType As AnlagenTyp, ByVal orderType As AuftragsArt, ByVal showElectronic As Boolean, ByVal systemTypeChanged As Boolean, ByVal orderTypeChanged As Boolean, ByVal electronicVisibleChanged As Boolean, ByVal orderChanged As Boolean) As String
      Dim actionKey As String = String.Empty
      If systemTypeChanged OrElse orderTypeChanged OrElse electronicVisibleChanged OrElse orderChanged OrElse _initInProcess Then
        Dim cb As ToolStripComboBox = TryCast(GetItem(ComboboxSearchcontext), ToolStripComboBox)
        If cb Is Nothing Then Return actionKey
        ' The old selection is read before the list is cleared, because clearing the list loses
        ' it.
        Dim selectedFilterKey As String = If(cb.SelectedItem Is Nothing, Nothing, CType(cb.SelectedItem, ComboBoxItem).Value?.ToString)
        ' A new key type has other filter members: its filter starts empty.
        If systemTypeChanged Then _keyFilter.AnlagenTyp = systemType

        cb.SelectedIndex = -1
        cb.Items.Clear()
        cb.Items.Add(_sposItem)
        If CanShowClosureNumber(orderType, systemType) Then cb.Items.Add(_closureItem)
        If showElectronic Then
          cb.Items.Add(_markingItem)
          cb.Items.Add(_orgItem)
        End If
        cb.Items.Add(_descriptionItem)

        ' The context chosen before stays chosen while the list still offers it.
        Dim selectedIndex As Integer = 0
        ' If the list no longer offers the old context, index 0 is chosen. For example, "org" with
        ' electronic keys now hidden finds no match, so SPos is selected.
        For i As Integer = 0 To cb.Items.Count - 1
          If CType(cb.Items(i), ComboBoxItem).Value?.ToString = selectedFilterKey Then selectedIndex = i
        Next
        cb.SelectedIndex = selectedIndex
      End If
      Return actionKey
    End Function

    ''' <summary>Keys show closure numbers where the positions do.</summary>
    Public Shared Function CanShowClosureNumber(ByVal orderType As AuftragsArt, ByVal systemType As AnlagenTyp) As Boolean
      ' Keys and positions decide the closure column by the same rule.
      Return PositionViewBroker.CanShowClosureNumber(orderType, systemType)
    End Function

    ''' <summary>
    ''' The members are joined with tabs into one string, so a change in any one of them changes the
    ''' result. For example, SPos "12" alone gives "12" followed by five tabs.
    ''' </summary>
    Private Function FilterText() As String
      Return String.Join(vbTab, _keyFilter.SPos, _keyFilter.ClosureNo, _keyFilter.Marking, _keyFilter.Mark, _keyFilter.Description, _keyFilter.Org)
    End Function

    ''' <summary>
    ''' Both Plombe and PlombeZp count as seal systems and use Marking instead of Mark.
    ''' </summary>
    Private Function IsSeal() As Boolean
      Return CurrentSystemType = AnlagenTyp.Plombe OrElse CurrentSystemType = AnlagenTyp.PlombeZp
    End Function

#Region "private Members"
    ''' <summary>
    ''' These are the strip item names: PerformAction compares the task with them and GetItem looks
    ''' items up by them.
    ''' </summary>
    Private Const ButtonShowAll As String = "tsbShowAllKeys"
    Private Const ButtonStartSearch As String = "tsbStartSearchKey"
    Private Const TextboxSearchtext As String = "tstbSearchKeyText"
    Private Const ComboboxSearchcontext As String = "tscbSearchKeyContext"
    ''' <summary>
    ''' These are the ComboBoxItem values that PerformAction and RefreshFilterAppearance switch on.
    ''' </summary>
    Private Const FilterSpos As String = "spos"
    Private Const FilterClosure As String = "closure"
    Private Const FilterMarking As String = "marking"
    Private Const FilterDescription As String = "description"
    Private Const FilterOrg As String = "org"

    Private ReadOnly _keyFilter As IKeyFilter

    ''' <summary>
    ''' The items are created once per broker and added again at each rebuild, so their values stay
    ''' comparable with the constants.
    ''' </summary>
    Private ReadOnly _sposItem As New ComboBoxItem(FilterSpos, LocalisationResources.PositionFilter_SPOS)
    Private ReadOnly _closureItem As New ComboBoxItem(FilterClosure, LocalisationResources.PositionFilter_Closure)
    Private ReadOnly _markingItem As New ComboBoxItem(FilterMarking, LocalisationResources.PositionFilter_MARKING)
    Private ReadOnly _orgItem As New ComboBoxItem(FilterOrg, LocalisationResources.PositionFilter_Org)
    Private ReadOnly _descriptionItem As New ComboBoxItem(FilterDescription, LocalisationResources.PositionFilter_Description)
#End Region

  End Class
End Namespace
