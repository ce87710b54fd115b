' Wraps a DataView over the positions table and keeps its RowFilter in step with a PositionFilter.
' Each Set…Filter method first clears all criteria, then sets exactly one. SetNewFilter then ANDs
' the filter string onto the default filter from GetMatrixRows and raises OnFilterChanged only
' when the RowFilter actually changes. FindValues queries the table for candidate values of one
' key, and SetFilterValues turns chosen values back into a filter. BeginSetFilter and EndSetFilter
' only raise FilterIsInChangingProcess with True or False.
Imports System.Text

Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
''' <summary>
''' Collects the PositionenRows in a DataView. The rows can be filtered with the help of a <see cref="PositionFilter"/>;
''' in <see cref="PositionFilter.ToString()"/> all set conditions are joined by "AND".
''' </summary>
''' <remarks></remarks>
Public Class PositionView
    Private _currentView As DataView
    Private _filter As PositionFilter
    ''' <summary>
    ''' The row filter that GetMatrixRows placed on the view; every later filter is ANDed onto it
    ''' instead of replacing it.
    ''' </summary>
    Private _defaultFilter As String

    Public Event OnFilterChanged As EventHandler

    Public Event FilterIsInChangingProcess As FilterIsInChangingProcessEventHandler

#Region "Constructor"

    Public Sub New(ByVal positionen As DsAuftrag.PositionenDataTable)
        ResetDataView(positionen)
    End Sub


#End Region

#Region "Props"

    ''' <summary>
    ''' Gets the current view to the data or null (VB Nothing).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CurrentView() As DataView
        Get
            Return _currentView
        End Get
    End Property

    Public ReadOnly Property Filter() As PositionFilter
        Get
            Return _filter
        End Get
    End Property

#End Region

#Region "Public Methods"

    Public Sub BeginSetFilter()
        ' Only raises the event; nothing here suppresses updates, so callers pair it with
        ' EndSetFilter.
        RaiseEvent FilterIsInChangingProcess(Me, New StateChangedEventArgs(True))
    End Sub

    Public Sub EndSetFilter()
        RaiseEvent FilterIsInChangingProcess(Me, New StateChangedEventArgs(False))
    End Sub


    ''' <summary>
    ''' With Nothing the view becomes Nothing, and later SetNewFilter calls do nothing. The
    ''' PositionFilter is always replaced, which drops earlier criteria without raising
    ''' OnFilterChanged.
    ''' </summary>
    Public Sub ResetDataView(ByVal positionen As DsAuftrag.PositionenDataTable)
        If positionen Is Nothing Then
            _currentView = Nothing
            _defaultFilter = String.Empty
        Else
            _currentView = positionen.GetMatrixRows(Nothing)
            _defaultFilter = _currentView.RowFilter.Trim()
        End If

        _filter = New PositionFilter
    End Sub

    Public Sub ResetFilter()
        ' Clearing and reapplying returns the view to its default filter and raises
        ' OnFilterChanged if that changed the RowFilter.
        _filter.ResetFilter()
        SetNewFilter()
    End Sub

    Public Sub SetSposFilter(ByVal spos As String)
        ' Because PrepairNewFilter clears everything first, only one criterion is active at a
        ' time. For example, SetDescriptionFilter after SetSposFilter drops the SPos condition.
        PrepairNewFilter()
        _filter.SPos.Parse(spos)
        SetNewFilter()
    End Sub

    Public Sub SetClosureNrFilter(ByVal schlNr As String)
        PrepairNewFilter()
        _filter.ClosureNr.Parse(schlNr)
        SetNewFilter()
    End Sub

    Public Sub SetClosureNrFilter(ByVal schlNr() As String)
        PrepairNewFilter()
        ' This overload adds the values directly instead of parsing one string.
        _filter.ClosureNr.AddRange(schlNr)
        SetNewFilter()
    End Sub

    Public Sub SetEClosureNrFilter(ByVal schlNr As String)
        PrepairNewFilter()
        _filter.EClosureNr.Parse(schlNr)
        SetNewFilter()
    End Sub

    Public Sub SetEClosureNrFilter(ByVal schlNr() As String)
        PrepairNewFilter()
        _filter.EClosureNr.AddRange(schlNr)
        SetNewFilter()
    End Sub

    Public Sub SetDescriptionFilter(ByVal desc As String)
        PrepairNewFilter()
        _filter.Description = desc
        SetNewFilter()
    End Sub

    Public Sub SetZmClosuresOnlyFilter(ByVal switchOn As Boolean)
        PrepairNewFilter()
        _filter.ZmClousersOnly = switchOn
        SetNewFilter()
    End Sub

    Public Sub SetECylindersOnlyFilter(ByVal switchOn As Boolean)
        PrepairNewFilter()
        _filter.ECylindersOnly = switchOn
        SetNewFilter()
    End Sub


    Public Sub SetCylinderGroupOnlyFilter(ByVal switchOn As Boolean)
        PrepairNewFilter()
        _filter.CylinderGroupsOnly = switchOn
        SetNewFilter()
    End Sub

    Public Sub SetPositionNoFilter(ByVal posNrs As String)
        PrepairNewFilter()
        _filter.PositionNr.Parse(posNrs)
        SetNewFilter()
    End Sub

    Public Sub SetMarkingFilter(ByVal markings As String)
        PrepairNewFilter()
        _filter.Marking.Parse(markings)
        SetNewFilter()
    End Sub

    Public Sub SetOrgFilter(ByVal orgNumbers As String)
        PrepairNewFilter()
        _filter.Org.Parse(orgNumbers)
        SetNewFilter()
    End Sub


    Public Sub SetMarkingPridarixFilter(ByVal searchText As String)
        PrepairNewFilter()
        _filter.MarkingPridarix.Parse(searchText)
        SetNewFilter()
    End Sub

    Public Sub SetFilterValues(ByVal findKey As FindValueKey, ByVal values As List(Of String))
        ' An empty list leaves the filter unchanged; a Nothing list throws.
        If values.Count <= 0 Then
            Return
        End If

        Select Case findKey
            Case FindValueKey.ClosureNr
                ' For example, values A1 and B2 give SetClosureNrFilter("A1 B2").
                SetClosureNrFilter(String.Join(" ", values.ToArray()))
            Case FindValueKey.Espos
                ' ESPos values are applied through the Org criterion, which filters on the same
                ' ESPos column.
                SetOrgFilter(String.Join(" ", values.ToArray()))
            Case FindValueKey.MarkingPridarix
                ' Each value is wrapped in single quotes before joining. For example, a b and c
                ' become 'a b' 'c' for Parse.
                SetMarkingPridarixFilter("'" & String.Join("' '", values.ToArray()) & "'")
            Case FindValueKey.Marking
                SetMarkingFilter("'" & String.Join("' '", values.ToArray()) & "'")
            Case FindValueKey.EclosureNr
                SetEClosureNrFilter(String.Join(" ", values.ToArray()))
        End Select
    End Sub

    ''' <summary>
    ''' Selects rows from the underlying table using the default filter ANDed with a Contains
    ''' condition for the key. The current PositionFilter criteria are therefore ignored. One value
    ''' is collected per matching position, from its parent closure row, so duplicates are kept.
    ''' Rows without a parent or without the value are skipped for every key except EclosureNr,
    ''' where only the parent link is checked.
    ''' </summary>
    Public Function FindValues(ByVal searchString As String, ByVal findKey As FindValueKey) As List(Of String)
        Dim result As New List(Of String)

        ' without a key there is nothing to find
        If (findKey = FindValueKey.None) Then
            Return result
        End If

        Dim newFilter As New StringBuilder

        newFilter.Append(_defaultFilter)

        Dim preparedFilter As String = _filter.GetSqlCondition(searchString, findKey, MatchValueMethod.Contains)

        If preparedFilter.Length > 0 Then
            If newFilter.Length() > 0 Then
                newFilter.Append(" AND ")
            End If

            newFilter.Append(preparedFilter)
        End If

        ' Table.Select reads the table directly, not the view; this requires _currentView to be
        ' set.
        For Each row As DsAuftrag.PositionenRow In _currentView.Table.Select(newFilter.ToString())
            Select Case findKey
                Case FindValueKey.ClosureNr, FindValueKey.Marking
                    If row.IsSchliessungenIDNull() OrElse row.SchliessungenRow.IsSchliessungsNrNull() Then
                        Continue For
                    End If

                    result.Add(row.SchliessungenRow.SchliessungsNr)
                Case FindValueKey.Espos
                    If row.IsESchliessungenIDNull() OrElse row.ESchliessungenRow.IsESPosNull() Then
                        Continue For
                    End If

                    result.Add(row.ESchliessungenRow.ESPos.ToString())
                Case FindValueKey.MarkingPridarix
                    If row.IsESchliessungenIDNull() OrElse row.ESchliessungenRow.IsSobezNull() Then
                        Continue For
                    End If

                    result.Add(row.ESchliessungenRow.Sobez)
                Case FindValueKey.EclosureNr
                    If Not row.IsESchliessungenIDNull() Then
                        result.Add(row.ESchliessungenRow.SchliessungsNr)
                    End If
            End Select
        Next

        Return result
    End Function

    Public Delegate Sub FilterIsInChangingProcessEventHandler(ByVal e As Object, ByVal p1 As StateChangedEventArgs)

#End Region

#Region "Private Methods"

    Private Sub PrepairNewFilter()
        ' Discards all current criteria so the following setter defines the whole filter.
        _filter.ResetFilter()
    End Sub

    Private Sub SetNewFilter()
        Dim newFilter As New StringBuilder

        ' For example, a default of "A = 1" and a filter string "(B = 2)" give "A = 1 AND (B =
        ' 2)". If the default is empty, the filter string stands alone.
        newFilter.Append(_defaultFilter)


        Dim preparedFilter As String = _filter.ToString().Trim()

        If preparedFilter.Length > 0 Then
            If newFilter.Length > 0 Then
                newFilter.Append(" AND ")
            End If

            newFilter.Append(preparedFilter)
        End If

        ' Returning when the text is unchanged avoids refiltering the view and raising
        ' OnFilterChanged without a real change.
        If _currentView Is Nothing OrElse _currentView.RowFilter = newFilter.ToString() Then
            Return
        End If

        _currentView.RowFilter = newFilter.ToString()
        RaiseEvent OnFilterChanged(Me, EventArgs.Empty)
    End Sub

#End Region

End Class
