' Filters values by one criterion out of SPos, closure number, marking, mark, description, org and
' alternative marking, each held in its own filter member with its own matching rule. Every setter
' goes through SetFilterMemberValue, which clears the member that was active before, so only one
' member is the active one and MatchValue delegates to it. FilterChanged is raised when the
' effective filter changes. The plant type decides whether closure numbers are matched exactly or
' by contained text.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Interfaces

Public Class KeyFilter
    Implements IKeyFilter

#Region "Fields"
    Private ReadOnly _spos As SPosCollection
    ''' <summary>
    ''' Not ReadOnly because the AnlagenTyp setter swaps it between an exact-match StringCollection
    ''' and a contains-match WordAndPhraseCollection.
    ''' </summary>
    Private _closureNo As IFilterMember
    Private ReadOnly _marking As StringCollection
    Private ReadOnly _mark As IFilterMember
    Private ReadOnly _description As StringFilter
    Private ReadOnly _org As IFilterMember
    Private ReadOnly _altMarking As IFilterMember
#End Region

    ''' <summary>
    ''' Closure numbers start as a contains-match word and phrase collection, the non-Kabel form;
    ''' SPos and Org compare whole values ignoring case, while the other members search for
    ''' contained text.
    ''' </summary>
    Public Sub New()
        _spos = New SPosCollection(MatchValueMethod.EqualsIgnoringCase)
        _closureNo = New WordAndPhraseCollection(MatchValueMethod.ContainsIgnoringCase)
        _marking = New WordAndPhraseCollection(MatchValueMethod.ContainsIgnoringCase)
        _mark = New WordAndPhraseCollection(MatchValueMethod.ContainsIgnoringCase)
        _description = New StringFilter(MatchValueMethod.ContainsIgnoringCase)
        _org = New StringCollection(MatchValueMethod.EqualsIgnoringCase)
        _altMarking = New StringFilter(MatchValueMethod.ContainsIgnoringCase)
    End Sub

    Public Sub New(ByVal anlTyp As AnlagenTyp)
        ' Goes through the property setter, so a type equal to the default does nothing, and a
        ' different one resets the filter and may swap the closure member.
        Me.New()
        Me.AnlagenTyp = anlTyp
    End Sub

    Private _anlagenTyp As AnlagenTyp = Nothing
    Public Property AnlagenTyp() As AnlagenTyp Implements IKeyFilter.AnlagenTyp
        Get
            Return _anlagenTyp
        End Get
        Set(value As AnlagenTyp)
            ' Assigning the same type leaves the filter and its closure member untouched and
            ' raises no event.
            If _anlagenTyp <> value Then
                _anlagenTyp = value
                ' The active member is cleared before the closure member may be replaced, so a
                ' closure criterion cannot stay active on a discarded object.
                Reset()
                ' Flags test: any type that includes the Kabel bit, alone or combined with others,
                ' matches closure numbers exactly; all other types match contained text.
                If (value And AnlagenTyp.Kabel) = AnlagenTyp.Kabel Then
                    If TypeOf _closureNo Is StringCollection = False Then
                        _closureNo = New StringCollection(MatchValueMethod.EqualsIgnoringCase)
                    End If
                Else
                    If TypeOf _closureNo Is WordAndPhraseCollection = False Then
                        _closureNo = New WordAndPhraseCollection(MatchValueMethod.ContainsIgnoringCase)
                    End If

                End If
            End If
        End Set
    End Property


    Public Property SPos() As String Implements IKeyFilter.SPos
        Get
            Return _spos.ToString
        End Get
        Set(value As String)
            SetFilterMemberValue(_spos, value)
        End Set
    End Property

    Public Property ClosureNo() As String Implements IKeyFilter.ClosureNo
        Get
            Return _closureNo.ToString
        End Get
        Set(value As String)
            SetFilterMemberValue(_closureNo, value)
        End Set
    End Property

    Public Property Marking() As String Implements IKeyFilter.Marking
        Get
            Return _marking.ToString
        End Get
        Set(value As String)
            SetFilterMemberValue(_marking, value)
        End Set
    End Property

    Public Property Mark() As String Implements IKeyFilter.Mark
        Get
            Return _mark.ToString
        End Get
        Set(value As String)
            SetFilterMemberValue(_mark, value)
        End Set
    End Property

    Public Property Description() As String Implements IKeyFilter.Description
        Get
            Return _description.ToString
        End Get
        Set(value As String)
            SetFilterMemberValue(_description, value)
        End Set
    End Property

    Public Property Org() As String Implements IKeyFilter.Org
        Get
            Return _org.ToString
        End Get
        Set(value As String)
            SetFilterMemberValue(_org, value)
        End Set
    End Property

    Public Property AltMarking() As String Implements IKeyFilter.AltMarking
        Get
            Return _altMarking.ToString()
        End Get
        Set(value As String)
            SetFilterMemberValue(_altMarking, value)
        End Set
    End Property

    Public Sub SetClosureNoValues(ByVal values As List(Of String)) Implements IKeyFilter.SetClosureNoValues
        ' The text is built by the member's own CreateString, so it is parsed like typed input.
        ' Set AnlagenTyp first, because changing it replaces _closureNo and drops these values.
        SetFilterMemberValue(_closureNo, _closureNo.CreateString(values))
    End Sub
    Public Sub SetOrgValues(ByVal values As List(Of String)) Implements IKeyFilter.SetOrgValues
        SetFilterMemberValue(_org, _org.CreateString(values))
    End Sub
    Public Sub SetMarkingValues(ByVal values As List(Of String)) Implements IKeyFilter.SetMarkingValues
        SetFilterMemberValue(_marking, _marking.CreateString(values))
    End Sub
    Public Sub SetMarkValues(values As List(Of String)) Implements IKeyFilter.SetMarkValues
        SetFilterMemberValue(_mark, _mark.CreateString(values))
    End Sub

    Public Function GetDataPropertyName(ByVal findKey As FindValueKey) As String Implements IKeyFilter.GetDataPropertyName
        ' Only these four keys have a column name; any other key gives Nothing.
        Select Case findKey
            Case FindValueKey.Closure
                Return "ClosureNumber"
            Case FindValueKey.Org
                Return "Org"
            Case FindValueKey.Marking
                Return "Marking"
            Case FindValueKey.Mark
                Return "Mark"
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Occurs, when a filter-value changed.
    ''' </summary>
    Public Event FilterChanged As IFilter.FilterChangedEventHandler Implements IFilter.FilterChanged

    ''' <summary>
    ''' Raises the FilterChanged event.
    ''' </summary>
    Public Overridable Sub OnFilterChanged() Implements IFilter.OnFilterChanged
        RaiseEvent FilterChanged(Me)
    End Sub


    Public Sub Reset() Implements IFilter.Reset
        Dim wasActive As Boolean = IsActive
        ResetActiveMember()
        ' Resetting a filter that was not active raises no event.
        If wasActive Then
            OnFilterChanged()
        End If
    End Sub

    Public Function GetDataPropertyNames() As String() Implements ITreeViewFilter.GetDataPropertyNames
        ' Returns the column of the first active member in this order as a one-element array, or
        ' Nothing when no member is active.
        If _closureNo.IsActive Then
            Return {"ClosureNumber"}
        ElseIf _marking.IsActive Then
            Return {"Marking"}
        ElseIf _altMarking.IsActive Then
            Return {"AltMarking"}
        ElseIf _spos.IsActive Then
            Return {"SPos"}
        ElseIf _description.IsActive Then
            Return {"Description"}
        ElseIf _org.IsActive Then
            Return {"Org"}
        ElseIf _mark.IsActive Then
            Return {"Mark"}
        End If
        Return Nothing
    End Function


    Private _activeMember As IFilterMember = Nothing
    Public Function MatchValue(ByVal value As String) As Boolean Implements ITreeViewFilter.MatchValue
        ' With no active member every value passes.
        If _activeMember Is Nothing Then Return True
        Return _activeMember.MatchValue(value)
    End Function

    Public ReadOnly Property IsActive() As Boolean Implements IFilter.IsActive
        Get
            Return _activeMember IsNot Nothing
        End Get

    End Property

    Private Sub ResetActiveMember()
        If _activeMember IsNot Nothing Then
            _activeMember.Reset()
            _activeMember = Nothing
        End If
    End Sub


    ''' <summary>
    ''' The member's previous text and the overall active state are taken before anything is
    ''' cleared, so the change test below compares against the old state.
    ''' </summary>
    Private Sub SetFilterMemberValue(ByVal member As IFilterMember, ByVal value As String)
        Dim filterToString As String = member.ToString
        Dim wasActive As Boolean = IsActive
        ' Clearing first keeps a single active criterion: setting Marking while Org is active
        ' drops the Org criterion.
        ResetActiveMember()
        member.Parse(value)
        ' A value that parses to no criterion leaves the whole filter inactive.
        If member.IsActive Then
            _activeMember = member
        End If
        ' Example: Org is active with the text 'x', and an empty Marking is set to empty.
        ' Marking's text does not change, but Org was cleared, so the wasActive branch still
        ' raises the event.
        If member.ToString <> filterToString OrElse (wasActive AndAlso String.IsNullOrEmpty(filterToString)) Then
            ' When the filter is empty, then there is no difference between MatchValue Mehtods
            OnFilterChanged()
        End If
    End Sub

    ''' <summary>
    ''' Resets the Filter.
    ''' </summary>
    Public Sub Reset(ByVal anlType As AnlagenTyp)
        ' The same type only clears the criteria; another type goes through the setter, which
        ' clears them and may swap the closure member.
        If anlType = _anlagenTyp Then
            Reset()
        Else
            Me.AnlagenTyp = anlType
        End If
    End Sub

End Class
