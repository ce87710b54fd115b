Imports System.Text.RegularExpressions

Namespace Taldetra.Catalog
    ''' <summary>
    ''' Defines a condition on an attributte value.
    ''' </summary>
    Public Class Restriction

        Private ReadOnly _key As String

        Private ReadOnly _value As String

        Private ReadOnly _op As RestrictionOperator

        ''' <summary>
        ''' Overwritten by every Match call, passing or failing, so it reflects only the most recent
        ''' check.
        ''' </summary>
        Private _lastValidated As String

        ''' <summary>
        ''' Caches the Regex for SQL LIKE
        ''' </summary>
        Private _regex As Regex = Nothing


        ''' <summary>
        ''' Inits this restriction.
        ''' </summary>
        ''' <param name="key">The attribute name to check for.</param>
        ''' <param name="value">The value to compare with.</param>
        ''' <param name="op">The <see cref="RestrictionOperator">compare operator</see></param>
        Public Sub New(key As String, value As String, op As RestrictionOperator)
            _key = key
            _value = value
            _op = op
        End Sub

        Public ReadOnly Property AttributeName As String
            Get
                Return _key
            End Get
        End Property


        Public ReadOnly Property LastValidatedValue As String
            Get
                Return _lastValidated
            End Get
        End Property

        Public ReadOnly Property RestrictionOperator As RestrictionOperator
            Get
                Return _op
            End Get
        End Property

        Public ReadOnly Property AttributeValue As String
            Get
                Return _value
            End Get
        End Property

        ''' <summary>
        ''' Validates a value against this restriction.
        ''' </summary>
        ''' <param name="value">The value to check.</param>
        ''' <returns>True if the value passed the check.</returns>
        Public Function Match(value As String) As Boolean
            ' Stored before evaluation so error details can show the value that was checked.
            _lastValidated = value
            Select Case _op
                Case RestrictionOperator.Equals
                    ' A Nothing value fails every operator, including EqualsNot and SqlNotLike.
                    ' Equals here is case-sensitive and ordinal.
                    Return value IsNot Nothing AndAlso value.Equals(_value)
                Case RestrictionOperator.EqualsNot
                    Return value IsNot Nothing AndAlso value.Equals(_value) = False
                Case RestrictionOperator.SQLLike
                    Return value IsNot Nothing AndAlso MatchSQLLike(value)
                Case RestrictionOperator.SqlNotLike
                    Return value IsNot Nothing AndAlso MatchSQLLike(value) = False
            End Select
            ' Reached only for an operator value not handled above.
            Return False
        End Function


        ''' <summary>
        ''' Makes an SQl LIKE compare.
        ''' </summary>
        ''' <param name="value">The Value to compare.</param>
        ''' <returns>True if the value matches the SQL pattern.</returns>
        Private Function MatchSQLLike(value As String) As Boolean
            If _regex Is Nothing Then
                ' Built once and cached, which stays valid because _value is read-only. Escape
                ' runs first and leaves % and _ intact for conversion. The anchors require the
                ' whole value to match: pattern "A_C" gives "^A.C$", which matches "ABC" but not
                ' "xxABCyy".
                _regex = New Regex("^" & Regex.Escape(_value).Replace("%", ".*?").Replace("_", ".") & "$")
            End If
            Return _regex.IsMatch(value)
        End Function
    End Class

    ''' <summary>
    ''' A rule made of conditions on the attribute values of an item.
    ''' </summary>
    Public MustInherit Class RestrictionRule
        Implements IEnumerable(Of Restriction)

        Private ReadOnly _restrictions As New List(Of Restriction)

        Private ReadOnly _owner As Item

        ''' <summary>
        ''' Saves the last generated error info.
        ''' </summary>
        Private _checkError As AttributeCheckError = Nothing


        ''' <summary>
        ''' Implement this to return a result for the validation to the UI.
        ''' </summary>
        ''' <param name="result">The error type.</param>
        ''' <param name="restriction">The actual condition that failed. Saved to generate error details.</param>
        ''' <returns>The validation result.</returns>
        Protected MustOverride Function ReturnAttributeValidationResult(result As ValidationResult, Optional restriction As Restriction = Nothing) As Boolean

        ''' <summary>
        ''' Creates a new instance of AttributeCheckError to generate the error info for the UI.
        ''' </summary>
        ''' <returns>The error info class.</returns>
        Protected MustOverride Function CreateCheckError() As AttributeCheckError


        Protected Sub New(owner As Item)
            _owner = owner
            ' The owner receives this instance while derived constructors have not yet run and Id
            ' and Name are unset. A Nothing owner throws.
            owner.Add(Me)
        End Sub

        Public Property Id As Guid

        Public Property Name As String

        ''' <summary>
        ''' Gets the item this rule is a part of.
        ''' </summary>
        Public ReadOnly Property Owner As Item
            Get
                Return _owner
            End Get
        End Property

        ''' <summary>
        ''' Validates if the attribute values matche all conditions.
        ''' </summary>
        ''' <param name="allValues">All values to check.</param>
        ''' <returns>The result of the validation defined by the implementation of the <see cref="ReturnAttributeValidationResult"/></returns>
        Public Function ValidateAttributeValues(allValues As IEnumerable(Of KeyValuePair(Of String, String))) As Boolean
            ' An array is used as is and any other sequence is copied once. A Nothing argument
            ' throws.
            Dim attrs() As KeyValuePair(Of String, String) = If(TryCast(allValues, KeyValuePair(Of String, String)()), allValues.ToArray())
            For Each restriction As Restriction In _restrictions
                Dim value As String = Nothing
                ' The first pair with the name wins. When none exists, the default pair has a
                ' Nothing key, so the value stays Nothing and Match fails.
                Dim v = attrs.FirstOrDefault(Function(kv) kv.Key = restriction.AttributeName)
                If Not String.IsNullOrEmpty(v.Key) Then value = v.Value

                ' Stops at the first failing restriction in insertion order, so later restrictions
                ' are not evaluated and keep their previous LastValidatedValue.
                If Not restriction.Match(value) Then
                    Return ReturnAttributeValidationResult(ValidationResult.RestrictionMismatch, restriction)
                End If
            Next
            ' A rule without restrictions always reports Success.
            Return ReturnAttributeValidationResult(ValidationResult.Success)
        End Function


        Public Sub AddRestriction(op As RestrictionOperator, featureId As Guid, featureListId? As Guid, featureValueId? As Guid, value As String)
            Dim fd As ItemAttributeCollection = _owner.Attributes.FirstOrDefault(Function(a) a.Id = featureId)
            If fd Is Nothing Then Throw New ArgumentException(String.Format("Item {0} does not have the specified feature for rule '{1}'.", Owner.Name, Name), "featureId")
            ' When both ids are given, the stored value text replaces the passed value. Single
            ' throws unless exactly one list and exactly one value match.
            If featureListId.HasValue AndAlso featureValueId.HasValue Then
                value = _owner.Attributes.Single(Function(c) c.ListId = featureListId.Value).
                          Single(Function(a) a.Id = featureValueId.Value).Value
            End If
            ' Rejects an empty string as well as Nothing.
            If String.IsNullOrEmpty(value) Then Throw New ArgumentNullException("value")
            ' The restriction is keyed by the attribute name, which is what
            ' ValidateAttributeValues looks up.
            AddCondition(fd.Name, value, op)
        End Sub

        Public Function GetErrorInformation() As AttributeCheckError
            ' Built once and cached, so restrictions added afterwards are not included.
            If (_checkError IsNot Nothing) Then Return _checkError
            _checkError = CreateCheckError()
            For Each r As Restriction In _restrictions
                _checkError.Add(r)
            Next
            Return _checkError
        End Function

        Public Function IEnumerable_GetEnumerator() As IEnumerator(Of Restriction) Implements IEnumerable(Of Restriction).GetEnumerator
            Return _restrictions.GetEnumerator()
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _restrictions.GetEnumerator()
        End Function

        Public Sub AddCondition(key As String, value As String, op As RestrictionOperator)
            ' No duplicate check, and none of the feature checks done by AddRestriction.
            _restrictions.Add(New Restriction(key, value, op))
        End Sub

    End Class
End Namespace
