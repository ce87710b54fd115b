Imports System.ComponentModel
Imports System.Threading
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.FilterCollection
Imports PRIDARIX.CyriVik.Controls.AdvancedControls
Imports PRIDARIX.CyriVik.Controls.AdvancedControls.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.InformationManager
Imports OrderFilter = PRIDARIX.CyriVik.Common.TransferObjects.OrderFilter
Imports SearchContextItem = PRIDARIX.CyriVik.Common.TransferObjects.OrderFilter.SearchContextItem
Imports LocalisationResources = PRIDARIX.CyriVik.Localisation.Properties.Resources

Namespace Common
  ''' <summary>
  ''' Connects the search tool strip to a PositionView: PerformAction turns tool strip actions into
  ''' filter calls on the view, and RefreshFilterAppearance writes the view's current filter back
  ''' into the search text box, the search-context combo box and the three toggle buttons.
  ''' </summary>
  Public Class PositionViewBroker : Inherits FilteredViewBroker

#Region "Interface"

#Region "Construction"
    Public Sub New(ByVal searchStrip As ToolStrip, ByVal pView As PositionView)
      MyBase.New(searchStrip)
      ' Every other member reads _pView without checking it, so a missing view is rejected here
      ' rather than failing later.
      If pView Is Nothing Then
        Throw New ArgumentNullException("pView")
      End If
      _pView = pView
      EnableItemNames = {ButtonShowAll, ButtonStartSearch, ButtonMzClosures, TextboxSearchtext, ComboboxSearchcontext, ButtonECylinders, ButtonShowCylinderGroups}
      ShowHideItemNames = {ButtonShowAll, ButtonStartSearch, TextboxSearchtext, ComboboxSearchcontext}
      ButtonClickItemNames = {ButtonShowAll, ButtonStartSearch, ButtonMzClosures, ButtonECylinders, ButtonShowCylinderGroups}
      EnterPressItemNames = {TextboxSearchtext}
      SearchContextItemName = ComboboxSearchcontext

      ' Init runs only after _pView and all item-name lists have been assigned.
      Init()
    End Sub
#End Region

    Protected Overrides Sub PerformAction(ByVal task As String)
      Dim isChangedFilter As Boolean = False
      Try
        ' BeginSetFilter and EndSetFilter are always paired. The Finally block closes the bracket
        ' even when a filter call throws and the error is only logged.
        _pView.BeginSetFilter()
        ' The filter's string form is kept so the tool strip is redrawn only when the action
        ' really changed it. For example, pressing Start Search twice with the same text leaves
        ' the string equal, so the second press does not refresh.
        Dim oldFilter As String = _pView.Filter.ToString
        Select Case task
          Case ButtonShowAll
            _pView.ResetFilter()
            isChangedFilter = True
          ' Pressing Enter in the text box and changing the search context are handled like the
          ' search button. The current text is reapplied under the selected context.
          Case ButtonStartSearch, TextboxSearchtext, ComboboxSearchcontext
            Dim searchString As String = CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text
            ' If the selected item's Value is Nothing, searchMode is Nothing and no case below
            ' matches, so the view's filter is left as it was.
            Dim searchMode As String = CType(CType(GetItem(ComboboxSearchcontext), ToolStripComboBox).SelectedItem, ComboBoxItem).Value?.ToString
            Select Case searchMode
              Case FilterSpos
                _pView.SetSposFilter(searchString)
              Case FilterClosure
                ' Only closure numbers are upper-cased. Every other context passes the text
                ' exactly as typed.
                _pView.SetClosureNrFilter(searchString.ToUpper)
              Case FilterMarkingPRIDARIX
                _pView.SetMarkingPridarixFilter(searchString)
              Case FilterMarking
                _pView.SetMarkingFilter(searchString)
              Case FilterEclosure
                _pView.SetEClosureNrFilter(searchString)
              Case FilterDescription
                _pView.SetDescriptionFilter(searchString)
              Case FilterPositionno
                _pView.SetPositionNoFilter(searchString)
              Case FilterOrg
                _pView.SetOrgFilter(searchString)
            End Select
            isChangedFilter = True
          Case ButtonMzClosures
            ' Each toggle button passes its current Checked state, so the same handler both
            ' switches the filter on and switches it off.
            _pView.SetZmClosuresOnlyFilter(CType(GetItem(ButtonMzClosures), ToolStripButton).Checked)
            isChangedFilter = True

          Case ButtonECylinders
            _pView.SetECylindersOnlyFilter(CType(GetItem(ButtonECylinders), ToolStripButton).Checked)
            isChangedFilter = True

          Case ButtonShowCylinderGroups
            _pView.SetCylinderGroupOnlyFilter(CType(GetItem(ButtonShowCylinderGroups), ToolStripButton).Checked)
            isChangedFilter = True

        End Select
        If isChangedFilter AndAlso oldFilter <> _pView.Filter.ToString Then
          RefreshFilterAppearance()
        End If
      Catch ex As Exception
        If IsErrorEnabled Then
          Log.Error("Error in applying PositionView-Filter.", ex)
        End If
      Finally
        _pView.EndSetFilter()
      End Try
    End Sub

    ''' <summary>
    ''' Only one text filter can be shown in the single text box. It is chosen in a fixed priority:
    ''' closure, e-closure, SPos, description, position number, marking, org, then PRIDARIX marking.
    ''' For example, if both ClosureNr and SPos are set, the box shows the closure numbers and the
    ''' context switches to closure.
    ''' </summary>
    Public Overrides Sub RefreshFilterAppearance()
      Try
        If _pView.Filter.ClosureNr.Count > 0 Then
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = _pView.Filter.ClosureNr.ToString
          SetSearchContext(FilterClosure)
        ElseIf _pView.Filter.EClosureNr.Count > 0 Then
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = _pView.Filter.EClosureNr.ToString
          SetSearchContext(FilterEclosure)
        ElseIf _pView.Filter.SPos.Count > 0 Then
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = _pView.Filter.SPos.ToString
          SetSearchContext(FilterSpos)

        ElseIf _pView.Filter.Description.Length > 0 Then
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = _pView.Filter.Description
          SetSearchContext(FilterDescription)

        ElseIf _pView.Filter.PositionNr.Count > 0 Then
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = _pView.Filter.PositionNr.ToString
          SetSearchContext(FilterPositionno)

        ElseIf _pView.Filter.Marking.Count > 0 Then
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = _pView.Filter.Marking.ToString
          SetSearchContext(FilterMarking)

        ElseIf _pView.Filter.Org.Count > 0 Then
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = _pView.Filter.Org.ToString
          SetSearchContext(FilterOrg)

        ElseIf _pView.Filter.MarkingPridarix.Count > 0 Then
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = _pView.Filter.MarkingPridarix.ToString
          SetSearchContext(FilterMarkingPRIDARIX)

        Else
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = String.Empty
          ' With no text filter set, the box is cleared and the context falls back to SPos through
          ' InitSearchContext rather than SetSearchContext.
          InitSearchContext(FilterSpos)
        End If

        ' The toggle buttons are synced independently of the text filter chosen above.
        SetToolStripButtonCheckState(ButtonMzClosures, _pView.Filter.ZmClousersOnly)
        SetToolStripButtonCheckState(ButtonShowCylinderGroups, _pView.Filter.CylinderGroupsOnly)
        SetToolStripButtonCheckState(ButtonECylinders, _pView.Filter.ECylindersOnly)

        ' A white background marks an empty search. Any text gets the filter-set colour, so an
        ' active filter stays visible.
        If CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text = String.Empty Then
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).BackColor = Color.White
        Else
          CType(GetItem(TextboxSearchtext), ToolStripTextBox).BackColor = PositionLineColors.FilterSetBackgroundColor
        End If

      Catch ex As Exception
        If IsErrorEnabled Then
          Log.Error("Error in applying PositionView-Filter.", ex)
        End If
      End Try
    End Sub

    Private Sub SetToolStripButtonCheckState(ByVal itemName As String, ByVal checked As Boolean)
      ' TryCast means a missing item, or one that is not a ToolStripButton, is skipped silently
      ' instead of throwing.
      Dim item As ToolStripButton = TryCast(GetItem(itemName), ToolStripButton)
      If item IsNot Nothing Then
        item.Checked = checked
      End If
    End Sub

    ''' <summary>
    ''' Applies an incoming order filter directly to the view. When the context cannot be mapped to
    ''' a find key under the current system and order type, the call does nothing.
    ''' </summary>
    Public Sub SetOrderFilter(ByVal filter As OrderFilter)
      Dim key As FindValueKey = GetFindValueKey(filter)
      If key <> FindValueKey.None Then
        _pView.SetFilterValues(key, _pView.FindValues(filter.SearchString, key))
      End If
    End Sub

    ''' <summary>
    ''' Only the Closure, Eclosure and MarkingPridarix contexts map to a key; every other context
    ''' returns None. Closure depends on CanShowClosureNumber. Eclosure needs both the electronic
    ''' flag and electronic items being shown. The PRIDARIX marking key depends on the system type:
    ''' electronic gives MarkingType, Verso gives MarkingA5, and any other type gives
    ''' MarkingLetters.
    ''' </summary>
    Public Function GetFindValueKey(ByVal filter As OrderFilter) As FindValueKey
      Select Case filter.SearchContext
        Case SearchContextItem.Closure
          If Not CanShowClosureNumber(CurrentOrderType, CurrentSystemType) Then
            Return FindValueKey.None
          Else
            Return FindValueKey.ClosureNr
          End If
        Case SearchContextItem.Eclosure
          If Not CurrentSystemType.HasFlag(AnlagenTyp.Elektronisch) OrElse Not CurrentlyShowElectronic Then
            Return FindValueKey.None
          Else
            Return FindValueKey.EClosureNr
          End If
        Case SearchContextItem.MarkingPridarix
          If CurrentSystemType.HasFlag(AnlagenTyp.Elektronisch) Then
            Return FindValueKey.MarkingType
          ElseIf CurrentSystemType = AnlagenTyp.Verso Then
            Return FindValueKey.MarkingA5
          Else
            Return FindValueKey.MarkingLetters
          End If
      End Select
      Return FindValueKey.None
    End Function

    Protected Overrides Function SetSystemAndOrderValues(ByVal systemType As AnlagenTyp, ByVal orderType As AuftragsArt, ByVal showElectronic As Boolean, ByVal systemTypeChanged As Boolean, ByVal orderTypeChanged As Boolean, ByVal electronicVisibleChanged As Boolean, ByVal orderChanged As Boolean) As String
      ' Any type carrying the electronic flag, and None, is treated as plain Elektronisch. The
      ' Select Case below therefore sees only Elektronisch, Verso, A5Matic or another single type.
      If systemType.HasFlag(AnlagenTyp.Elektronisch) OrElse systemType = AnlagenTyp.None Then
        systemType = AnlagenTyp.Elektronisch
      End If
      ' Stays empty unless the search text was changed here. It is then ButtonStartSearch and is
      ' returned to the caller.
      Dim actionKey As String = String.Empty
      Dim canShowClosure As Boolean = CanShowClosureNumber(orderType, systemType)

      ' The combo box is rebuilt only when at least one of the four change flags is set; otherwise
      ' nothing is touched.
      If systemTypeChanged OrElse orderTypeChanged OrElse electronicVisibleChanged OrElse orderChanged Then

        'prevent old value cache for electronic & order visible if new order was selected
        If orderChanged Then HiddenItemTextCache = String.Empty

        'store current values to restore later
        Dim cb As ToolStripComboBox = CType(GetItem(ComboboxSearchcontext), ToolStripComboBox)
        Dim tb As ToolStripTextBox = CType(GetItem(TextboxSearchtext), ToolStripTextBox)
        ' The selection is read before Items.Clear below, because clearing the list would lose it.
        Dim selectedIndex As Integer = cb.SelectedIndex
        Dim selectedFilterKey As String = CType(cb.SelectedItem, ComboBoxItem).Value?.ToString

        'fill combobox
        If selectedFilterKey = FilterClosure Then
          ' The closure item may vanish on a system change, so the selection falls back to the
          ' first item.
          If systemTypeChanged Then selectedIndex = 0
        End If

        ' The org item exists only while electronic items are shown. When their visibility changes
        ' under an org search, the text is stashed in HiddenItemTextCache, the box is cleared and
        ' a new search is requested.
        If selectedFilterKey = FilterOrg Then
          If orderChanged Then
            selectedIndex = 0
          ElseIf electronicVisibleChanged Then
            HiddenItemTextCache = CType(GetItem(TextboxSearchtext), ToolStripTextBox).Text
            tb.Text = String.Empty
            actionKey = ButtonStartSearch
            selectedIndex = 0
          End If
        Else
          If systemType.HasFlag(AnlagenTyp.Elektronisch) Then
            If showElectronic Then
              ' When electronic items reappear and the box is still empty, the stashed org text is
              ' restored. The index matches where _orgItem will be added: SPos 0, closure 1, org 2
              ' when closure is allowed, otherwise org 1.
              If electronicVisibleChanged AndAlso Not String.IsNullOrEmpty(HiddenItemTextCache) Then
                If String.IsNullOrEmpty(tb.Text) Then
                  tb.Text = HiddenItemTextCache
                  HiddenItemTextCache = String.Empty
                  If (canShowClosure) Then
                    selectedIndex = 2
                  Else
                    selectedIndex = 1
                  End If
                  actionKey = ButtonStartSearch
                Else
                  ' Text typed in the meantime wins, and the stashed value is dropped.
                  HiddenItemTextCache = String.Empty
                End If
              End If
            End If
          End If
        End If
        ' The selection is cleared before the items, so the box never points at a removed entry.
        cb.SelectedIndex = -1
        cb.Items.Clear()
        Select Case systemType
          Case AnlagenTyp.Elektronisch
            cb.Items.Add(_sposItem)
            If canShowClosure Then cb.Items.Add(_closureItem)
            If showElectronic Then cb.Items.Add(_orgItem)
            cb.Items.Add(_markingPridarixItem)
            'restore filtering after selection
            If (selectedFilterKey = FilterMarkingPRIDARIX OrElse selectedFilterKey = FilterMarking) Then
              ' The marking item is added last in the electronic list. For example, SPos, closure,
              ' org and marking give four items, so index 3.
              selectedIndex = cb.Items.Count - 1
            End If
            ' Count is taken before the description and position-number items are appended, so
            ' Count is the description slot and Count+1 the position-number slot. For example,
            ' with 3 items, description lands at 3 and position number at 4.
            If selectedFilterKey = FilterDescription Then selectedIndex = cb.Items.Count
            If selectedFilterKey = FilterPositionno Then selectedIndex = cb.Items.Count + 1
          Case AnlagenTyp.Verso
            ' The list is empty here, so the marking item is at index 0. Verso's item carries the
            ' FilterMarking key, so PerformAction calls SetMarkingFilter.
            cb.Items.Insert(0, _markingVersoItem)
            If (selectedFilterKey = FilterMarkingPRIDARIX OrElse selectedFilterKey = FilterMarking) Then selectedIndex = 0
            'restore filtering after selection
            If selectedFilterKey = FilterDescription Then selectedIndex = cb.Items.Count
            If selectedFilterKey = FilterPositionno Then selectedIndex = cb.Items.Count + 1

          Case AnlagenTyp.A5Matic
            ' A5Matic shows the same label but carries the FilterMarkingPRIDARIX key, so
            ' PerformAction calls SetMarkingPridarixFilter instead.
            cb.Items.Insert(0, _markingA5Item)
            If (selectedFilterKey = FilterMarkingPRIDARIX OrElse selectedFilterKey = FilterMarking) Then selectedIndex = 0
            'restore filtering after selection
            If selectedFilterKey = FilterDescription Then selectedIndex = cb.Items.Count
            If selectedFilterKey = FilterPositionno Then selectedIndex = cb.Items.Count + 1
          Case Else
            ' This list starts empty. In Freitext, which gets no description item, the
            ' position-number item therefore lands at index 0.
            If selectedFilterKey = FilterPositionno Then selectedIndex = 0
        End Select

        If systemType <> AnlagenTyp.Freitext Then cb.Items.Add(_descripttionItem)
        cb.Items.Add(_posNoItem)

        ' Outside initialisation the restored index is applied as computed. While _initInProcess
        ' is set, only an in-range index is applied; otherwise the first item is chosen if nothing
        ' is selected.
        If Not _initInProcess Then
          cb.SelectedIndex = selectedIndex
        ElseIf selectedIndex > -1 AndAlso selectedIndex < cb.Items.Count Then
          cb.SelectedIndex = selectedIndex
        ElseIf cb.SelectedIndex = -1 AndAlso cb.Items.Count > 0 Then
          cb.SelectedIndex = 0
        End If
      End If
      Return actionKey
    End Function
#End Region

#Region "private Members"
    ''' <summary>
    ''' Names of the tool strip items, passed to GetItem and compared against the task in
    ''' PerformAction.
    ''' </summary>
    Private Const ButtonShowAll As String = "tsbShowAll"
    Private Const ButtonStartSearch As String = "tsbStartSearch"
    Private Const ButtonMzClosures As String = "tsbFilterMZClosures"
    Private Const ButtonECylinders As String = "tsbFilterECylinder"
    Private Const ButtonShowCylinderGroups = "tsbShowCylinderGroups"
    Private Const TextboxSearchtext As String = "tstbSearchText"
    Private Const ComboboxSearchcontext As String = "tscbSearchContext"
    ''' <summary>
    ''' Keys stored in the combo items' Value and compared in PerformAction and
    ''' SetSystemAndOrderValues.
    ''' </summary>
    Private Const FilterSpos As String = "spos"
    Private Const FilterClosure As String = "closure"
    Private Const FilterMarkingPRIDARIX As String = "eschlsobez"
    Private Const FilterMarking As String = "marking"
    Private Const FilterEclosure As String = "eclosure"
    Private Const FilterDescription As String = "description"
    Private Const FilterPositionno As String = "positionno"
    Private Const FilterOrg As String = "org"

    Private ReadOnly _pView As PositionView

    ''' <summary>
    ''' The combo items are created once and re-added on every rebuild, so their order of addition
    ''' decides their indexes.
    ''' </summary>
    Private ReadOnly _sposItem As New ComboBoxItem(FilterSpos, LocalisationResources.PositionFilter_SPOS)
    Private ReadOnly _closureItem As New ComboBoxItem(FilterClosure, LocalisationResources.PositionFilter_Closure)
    Private ReadOnly _orgItem As New ComboBoxItem(FilterOrg, LocalisationResources.PositionFilter_Org)
    Private ReadOnly _descripttionItem As New ComboBoxItem(FilterDescription, LocalisationResources.PositionFilter_Description)
    Private ReadOnly _posNoItem As New ComboBoxItem(FilterPositionno, LocalisationResources.PositionFilter_PositionNr)
    Private ReadOnly _markingPridarixItem As New ComboBoxItem(FilterMarkingPRIDARIX, LocalisationResources.PositionFilter_MARKING)
    Private ReadOnly _markingVersoItem As New ComboBoxItem(FilterMarking, LocalisationResources.PositionFilter_MARKING)
    Private ReadOnly _markingA5Item As New ComboBoxItem(FilterMarkingPRIDARIX, LocalisationResources.PositionFilter_MARKING)

    Public Shared Function CanShowClosureNumber(ByVal orderType As AuftragsArt, ByVal systemType As AnlagenTyp) As Boolean
      ' And binds tighter than OrElse, so the test reads: not None and not electronic, or
      ' Freitext. For example, Verso returns False, while None and electronic types go on to the
      ' order-type check.
      If systemType <> AnlagenTyp.None AndAlso Not systemType.HasFlag(AnlagenTyp.Elektronisch) OrElse systemType = AnlagenTyp.Freitext Then Return False
      Return FilteredViewBroker.CanShowClosureNumberFromOrderType(orderType)
    End Function
#End Region

  End Class

  ''' <summary>
  ''' Same Functionality as BindingSource, executes the OnListChanged in the SynchronizedAccess.
  ''' </summary>
  Public Class SyncBindingSource : Inherits BindingSource

    ''' <summary>
    ''' The context is captured from the constructing thread. An instance created on the UI thread
    ''' marshals list changes back to that thread.
    ''' </summary>
    Private ReadOnly _syncContext As SynchronizationContext

    Public Sub New()
      _syncContext = SynchronizationContext.Current
    End Sub
    Protected Overrides Sub OnListChanged(ByVal e As ListChangedEventArgs)
      'When not synchronized we get UnAuthorizedAccessException on background load of data
      If _syncContext IsNot Nothing Then
        ' Send is synchronous, so the background thread that changed the list waits until the
        ' handlers on the captured context have run.
        _syncContext.Send(Sub() MyBase.OnListChanged(e), Nothing)
      Else
        ' Without a captured context, the event is raised on whichever thread changed the list.
        MyBase.OnListChanged(e)
      End If
    End Sub
  End Class

End Namespace
