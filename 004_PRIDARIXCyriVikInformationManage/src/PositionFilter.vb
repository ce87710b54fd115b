' Holds the criteria for filtering order positions and turns them into a DataView RowFilter
' expression. Each criterion is a collection or a flag. ToString joins the non-empty ones with
' AND, reaching parent closure rows through the FK_Schliessungen_Positionen and
' FK_ESchliessungen_Positionen relations. GetSqlCondition builds one condition for a single find
' key and is used for value lookups. The constructor calls ResetFilter, which creates every
' collection, so the properties are never Nothing after construction.
Imports System.Text

Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Public Class PositionFilter
    ''' <summary>
    ''' Used only to read column names when building the expressions.
    ''' </summary>
    Private ReadOnly _referenceDataSet As DsAuftrag
    Private _sPos As SPosCollection
    Private _description As String

    ''' <summary>
    ''' {0} is a parent column name and {1} a comma-separated list of already quoted literals.
    ''' </summary>
    Private Const ParentFilterString As String = "(Parent(FK_Schliessungen_Positionen).{0} IN ({1}))"
    ''' <summary>
    ''' {2} is inserted as is, so callers must bracket LIKE wildcards and double single quotes first;
    ''' the text may appear in either description column.
    ''' </summary>
    Private Const DescriptionFilterString As String = "({0} LIKE '%{2}%' OR {1} LIKE '%{2}%')"
    Private Const AndConnector As String = " AND "
    ''' <summary>
    ''' In DataColumn expression syntax, this prefix makes the column name refer to the parent row
    ''' reached through the named relation.
    ''' </summary>
    Private Const ParentSchliessungenPositionen As String = "Parent(FK_Schliessungen_Positionen)."
    Private Const ParentEschliessungenPositionen As String = "Parent(FK_ESchliessungen_Positionen)."
    Private Const ParentEschliessungenFilterString As String = "(Parent(FK_ESchliessungen_Positionen).{0} IN ({1}))"

    Public Sub New()
        ' Requires InfoManager.Current and its OrderManager to be set before a filter is created.
        _referenceDataSet = InfoManager.Current.OrderManager.DataSetWithPridarixTables
        ResetFilter()
    End Sub

#Region "Props"

    ''' <summary>
    ''' Read-only, so callers change it in place, for example with SPos.Parse; ResetFilter replaces
    ''' the instance.
    ''' </summary>
    Public ReadOnly Property SPos() As SPosCollection
        Get
            Return _sPos
        End Get
    End Property

    Public Property Description() As String
        Get
            ' Never returns Nothing, so ToString and IsCaseSensitive can read Length safely.
            If _description Is Nothing Then
                Return String.Empty
            End If
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property ClosureNr() As StringCollection

    Public Property EClosureNr() As StringCollection

    Public Property ZmClousersOnly() As Boolean

    Public Property ECylindersOnly() As Boolean

    Public Property CylinderGroupsOnly() As Boolean

    Public Property PositionNr() As IntegerCollection

    Public ReadOnly Property IsFilterActive() As Boolean
        Get
            ' True as soon as any single criterion is set; calling Any relies on ResetFilter
            ' having created every collection.
            Return SPos.Any OrElse Description.Any OrElse ClosureNr.Any OrElse EClosureNr.Any OrElse ZmClousersOnly OrElse ECylindersOnly OrElse CylinderGroupsOnly OrElse PositionNr.Any OrElse Marking.Any OrElse MarkingPridarix.Any OrElse Org.Any
        End Get
    End Property

    Public Property Marking() As WordAndPhraseCollection

    Public Property Org() As StringCollection

    Public ReadOnly Property IsCaseSensitive() As Boolean
        Get
            ' Takes the answer from the first non-empty criterion in this fixed order. For
            ' example, with both ClosureNr and Org set, ClosureNr decides. A Description gives
            ' False, any of the three flags gives True, and MarkingPridarix is consulted last.
            If SPos.Count > 0 Then
                Return _sPos.IsCaseSensitive
            ElseIf ClosureNr.Count > 0 Then
                Return ClosureNr.IsCaseSensitive
            ElseIf EClosureNr.Count > 0 Then
                Return EClosureNr.IsCaseSensitive
            ElseIf Description.Length > 0 Then
                Return False
            ElseIf ZmClousersOnly Then
                Return True
            ElseIf ECylindersOnly Then
                Return True
            ElseIf CylinderGroupsOnly Then
                Return True
            ElseIf PositionNr.Count > 0 Then
                Return PositionNr.IsCaseSensitive
            ElseIf Marking.Count > 0 Then
                Return Marking.IsCaseSensitive
            ElseIf Org.Count > 0 Then
                Return Org.IsCaseSensitive
            ElseIf MarkingPridarix.Count > 0 Then
                Return MarkingPridarix.IsCaseSensitive
            End If

            Return False
        End Get
    End Property

    Public Property MarkingPridarix() As WordAndPhraseCollection

#End Region

#Region "Public Methods"


    ''' <summary>
    ''' Replaces every criterion with a new empty one. ClosureNr and Org match with
    ''' MatchValueMethod.None, both marking collections with Contains, and EClosureNr with its
    ''' default.
    ''' </summary>
    Friend Sub ResetFilter()
        _sPos = New SPosCollection
        ClosureNr = New StringCollection(MatchValueMethod.None)
        EClosureNr = New StringCollection
        _description = String.Empty
        ZmClousersOnly = False
        ECylindersOnly = False
        CylinderGroupsOnly = False
        PositionNr = New IntegerCollection
        MarkingPridarix = New WordAndPhraseCollection(MatchValueMethod.Contains)
        Marking = New WordAndPhraseCollection(MatchValueMethod.Contains)
        Org = New StringCollection(MatchValueMethod.None)
    End Sub

    Public Overrides Function ToString() As String
        ' Appends each active criterion in a fixed order and inserts AND only when something is
        ' already present. The result is an empty string when no criterion is set.
        Dim result As New StringBuilder

        If SPos.Count > 0 Then
            ' With the default column name this yields a condition on
            ' Parent(FK_Schliessungen_Positionen).SPos.
            result.Append(_sPos.GetSqlCondition(ParentSchliessungenPositionen + _referenceDataSet.Schliessungen.SPosColumn.ColumnName))
        End If

        If ClosureNr.Count > 0 Then
            If result.Length > 0 Then
                result.Append(AndConnector)
            End If
            result.Append(ClosureNr.GetSqlCondition(ParentSchliessungenPositionen + _referenceDataSet.Schliessungen.SchliessungsNrColumn.ColumnName))
        End If

        If EClosureNr.Count > 0 Then
            If result.Length > 0 Then
                result.Append(AndConnector)
            End If
            result.Append(EClosureNr.GetSqlCondition(ParentEschliessungenPositionen + _referenceDataSet.ESchliessungen.SchliessungsNrColumn.ColumnName))
        End If

        ' check for description
        If Me.Description.Length > 0 Then
            If result.Length > 0 Then
                result.Append(AndConnector)
            End If

            ' Brackets, asterisks and percent signs are wrapped in brackets so that LIKE treats
            ' them as literal text, and doubling single quotes keeps a quote in the description
            ' from ending the string literal.
            result.AppendFormat(DescriptionFilterString, _referenceDataSet.Positionen.Bezeichnung1Column.ColumnName, _referenceDataSet.Positionen.Bezeichnung2Column.ColumnName, RegularExpressions.Regex.Replace(Me.Description, "[\[\]\*%]", "[$0]").Replace("'", "''"))
        End If


        If ZmClousersOnly Then
            If result.Length > 0 Then
                result.Append(AndConnector)
            End If
            ' The closure type must be one of the two quoted letters Z or M.
            result.AppendFormat(ParentFilterString, _referenceDataSet.Schliessungen.SchliessungsArtIDColumn.ColumnName, "'Z', 'M'")
        End If

        If ECylindersOnly Then
            If result.Length > 0 Then
                result.Append(AndConnector)
            End If
            ' The type values are inserted as quoted string literals, not as numbers.
            result.AppendFormat(ParentEschliessungenFilterString, _referenceDataSet.ESchliessungen.ZylinderTypColumn.ColumnName, "'2', '3', '4', '6'")
        End If

        If CylinderGroupsOnly Then
            If result.Length > 0 Then
                result.Append(AndConnector)
            End If
            ' This condition is on the position's own column, so no relation prefix is needed.
            result.AppendFormat(String.Format("{0}={1}", _referenceDataSet.Positionen.AuftragskennzeichenIDColumn.ColumnName, "'CG'"))
        End If

        If PositionNr.Count > 0 Then
            If result.Length > 0 Then
                result.Append(AndConnector)
            End If
            result.Append(PositionNr.GetSqlCondition(_referenceDataSet.Positionen.AuftragsPositionNrColumn.ColumnName))
        End If

        If Marking.Count > 0 Then
            If result.Length > 0 Then
                result.Append(AndConnector)
            End If
            ' Marking is matched against the same closure-number column as ClosureNr, with
            ' Contains matching.
            result.Append(Marking.GetSqlCondition(ParentSchliessungenPositionen + _referenceDataSet.Schliessungen.SchliessungsNrColumn.ColumnName))
        End If

        If Org.Count > 0 Then
            If result.Length > 0 Then
                result.Append(AndConnector)
            End If
            ' The ESPos value is converted to a string so that the string conditions of Org can be
            ' applied to it.
            result.Append(Org.GetSqlCondition(DataQueryConvertTo(ParentEschliessungenPositionen + _referenceDataSet.ESchliessungen.ESPosColumn.ColumnName, GetType(String))))
        End If

        If MarkingPridarix.Count > 0 Then
            If result.Length() > 0 Then
                result.Append(AndConnector)
            End If
            result.Append(MarkingPridarix.GetSqlCondition(ParentEschliessungenPositionen + _referenceDataSet.ESchliessungen.SobezColumn.ColumnName))
        End If

        Return result.ToString()
    End Function

    ''' <summary>
    ''' For example, "X" with String yields "CONVERT(X, System.String)".
    ''' </summary>
    Private Shared Function DataQueryConvertTo(ByVal expression As String, ByVal targetType As Type) As String
        Return String.Format("CONVERT({0}, {1})", expression, targetType.FullName)
    End Function

    ''' <summary>
    ''' Builds a single condition for one find key. When matchMethod has the Contains bit, the
    ''' result is a LIKE '%value%' test; otherwise it is an equality test. For example, "AB'C" with
    ''' EclosureNr and Contains gives "Parent(FK_ESchliessungen_Positionen).SchliessungsNr LIKE
    ''' '%AB''C%'". Keys not listed, including None, return Nothing.
    ''' </summary>
    Public Function GetSqlCondition(ByVal searchString As String, ByVal key As FindValueKey, ByVal matchMethod As MatchValueMethod) As String
        Dim result As String
        Dim condition As String = "{0} LIKE '%{1}%'"

        ' Without Contains, the template becomes "{0} = '{1}'", because both % signs are removed.
        If (matchMethod And MatchValueMethod.Contains) = 0 Then
            condition = condition.Replace("LIKE", "=").Replace("%", "")
        End If

        ' A Nothing search string becomes empty. With Contains this gives LIKE '%%', which matches
        ' every non-null value.
        If searchString Is Nothing Then
            searchString = String.Empty
        End If

        ' Doubling single quotes keeps a quote in the search text from ending the literal.
        searchString = searchString.Replace("'", "''")

        Select Case key
            Case FindValueKey.ClosureNr, FindValueKey.Marking
                result = String.Format(condition, ParentSchliessungenPositionen + _referenceDataSet.Schliessungen.SchliessungsNrColumn.ColumnName, searchString)
            Case FindValueKey.Espos
                result = String.Format(condition, DataQueryConvertTo(ParentEschliessungenPositionen + _referenceDataSet.ESchliessungen.ESPosColumn.ColumnName, GetType(String)), searchString)
            Case FindValueKey.EclosureNr
                result = String.Format(condition, ParentEschliessungenPositionen + _referenceDataSet.ESchliessungen.SchliessungsNrColumn.ColumnName, searchString)
            Case FindValueKey.MarkingPridarix
                result = String.Format(condition, ParentEschliessungenPositionen + _referenceDataSet.ESchliessungen.SobezColumn.ColumnName, searchString)
            Case Else
                result = Nothing
        End Select

        Return result
    End Function
#End Region

End Class
