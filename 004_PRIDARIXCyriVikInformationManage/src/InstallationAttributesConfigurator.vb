' Maintains the attribute-to-value configuration of one installation row in an order and keeps it
' consistent with the values allowed for a profile. The constructor loads the allowed values from
' the article set's AnlagenMerkmale table, then copies the installation's existing Merkmale rows
' into an in-memory dictionary. Callers edit that dictionary through AddAttribute or
' ConfigureFromConfigString, may switch the profile, validate, and finally call PersistChanges to
' write the result back to the rows. Every change to the dictionary recomputes the comma-separated
' config string, so ConfigString matches the current state.
Imports System.Text
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports System.Collections.Generic
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAccessLayer
Public Class InstallationAttributesConfigurator

    ' can be changed later to more dynamic implementation (if requirements change)
#Region "Events"
    ''' <summary>
    ''' Raised when a profile change drops attributes the new profile does not allow. The argument
    ''' carries their quoted, comma-separated names.
    ''' </summary>
    Public Event InstallationAttributesRemoved(ByVal sender As Object, ByVal e As AttributesRemovedEventArgs)
#End Region

#Region "Attribute"
    ''' <summary>
    ''' Current attribute-to-value pairs being edited. PersistChanges treats this as the desired
    ''' final state of the installation's Merkmale rows.
    ''' </summary>
    Private _attributes As New Dictionary(Of String, String)
    ''' <summary>
    ''' Maps each attribute name to its allowed values. Only the keys of each inner dictionary are
    ''' used; their values stay Nothing.
    ''' </summary>
    Private _possibleAttributes As SortedList(Of String, SortedDictionary(Of String, String))
    Private _curInstallation As DsAuftrag.AnlagenKopfRow
    Private _configString As String
    Private _articles As DsArtikel
    Private _order As DsAuftrag
    Private _profile As String

    Public Enum AttributeValidationResult As Integer
        Valid = 0
        InvalidAttribute = 1
        InvalidAttributeValue = 2
    End Enum
#End Region

    ''' <summary>
    ''' order is stored without a Nothing check. The profile is taken from the installation row, and
    ''' the allowed values and current attributes are loaded immediately.
    ''' </summary>
    Public Sub New(ByVal curInstallation As DsAuftrag.AnlagenKopfRow, ByVal articles As DsArtikel, ByVal order As DsAuftrag)
        If curInstallation Is Nothing OrElse articles Is Nothing Then
            Throw New ArgumentNullException()
        End If
        _articles = articles
        _order = order
        _curInstallation = curInstallation
        _profile = _curInstallation.ProfilAusfuehrung
        Init()
    End Sub

    Private Sub Init()
        ' The allowed values must be loaded before Configure runs, because Configure extends that
        ' list with whatever the existing rows contain.
        _possibleAttributes = GetPossibleAttributeValuesForCurrentInstallation()
        Configure()
    End Sub

#Region "Properties"
    Public Property ProfileId() As String
        Get
            Return _profile
        End Get
        Set(ByVal value As String)
            ' Only a real change reloads. The new allowed list replaces the old one, so values
            ' added by Configure or a forced AddAttribute are gone, and attributes relying on them
            ' are removed by ValidateAttributeCompliance. The installation row's own profile is
            ' not updated here.
            If _profile <> value Then
                _profile = value
                _possibleAttributes = GetPossibleAttributeValuesForProfile(_profile)
                ValidateAttributeCompliance()
                CalculateString()
            End If
        End Set
    End Property

    Public ReadOnly Property ConfigString() As String
        Get
            Return _configString
        End Get
    End Property
#End Region
    
    ''' <summary>
    ''' Persistiert die Änderungen({et}-Tabellen) auf dem Anlagendatensatz
    ''' im aktuellen Auftrag.
    ''' </summary>
    ''' <remarks>Die Methode schreibt in , Änderungen in '{AnlagenKopf}' und die {Arbeitspositionen}-Tabelle. Wird Allerdings nicht geabsichert und ist daher nicht Transaction-Save!</remarks>
    Public Sub PersistChanges()
        ' lookup records every attribute that already has a row, so the second loop only creates
        ' rows for attributes new to the dictionary. Rows whose attribute was removed from the
        ' dictionary are deleted, and changed values are edited in place.
        Dim lookup As New List(Of String)
        ' update existing attributes
        For Each row As DsAuftrag.MerkmaleRow In Me._curInstallation.GetMerkmale(False)
            lookup.Add(row.Merkmal)
            If _attributes.ContainsKey(row.Merkmal) Then
                If _attributes.Item(row.Merkmal) <> row.Auspraegung Then
                    row.BeginEdit()
                    row.Auspraegung = _attributes.Item(row.Merkmal)
                    row.EndEdit()
                End If
            Else
                row.Delete()
            End If
        Next
        ' add new attributes
        For Each attr As String In _attributes.Keys
            If Not lookup.Contains(attr) Then
                _curInstallation.SetAnlagenkopfdatenUnique(attr, _attributes.Item(attr))
            End If
        Next
    End Sub

    Public Function AddAttribute(ByVal attribute As String, value As String) As Boolean
        ' Adds without extending the allowed values.
        Return AddAttribute(attribute, value, False)
    End Function

    ''' <summary>
    ''' Fügt eine Eigenschaft zu einem Merkmal hinzu.
    ''' </summary>
    Public Function AddAttribute(ByVal attribute As String, value As String, force As Boolean) As Boolean
        ' A Nothing attribute or value returns False and changes nothing. Every call that
        ' completes otherwise returns True.
        If attribute Is Nothing OrElse value Is Nothing Then
            Return False
        End If
        ' With force, a non-empty value is first added to the allowed list. The attribute must
        ' already be known, otherwise the indexer throws. A value that is already allowed is
        ' stored without changing the allowed list.
        If force Then
            If String.Equals(value, String.Empty) = False Then
                If _possibleAttributes(attribute).ContainsKey(value) = False Then
                    _possibleAttributes(attribute).Add(value, Nothing)
                End If
            End If
        End If

        ' An empty value means unset and removes the attribute. Without force, a non-empty value
        ' is stored even if it is not allowed; it is only reported later by ValidateConfiguration.
        If String.Equals(value, String.Empty) Then
            _attributes.Remove(attribute)
        Else
            _attributes(attribute) = value
        End If
        CalculateString()
        Return True
    End Function

    Public Function GetAttributeValue(ByVal attribute As String) As String
        ' A missing attribute returns an empty string, the same value AddAttribute uses to unset
        ' one.
        If _attributes.ContainsKey(attribute) Then
            Return _attributes(attribute)
        End If
        Return String.Empty
    End Function

    Public Function GetAttributeList() As List(Of KeyValuePair(Of String, String))
        Dim lst = New List(Of KeyValuePair(Of String, String))
        ' Display text and value are both the attribute name, in the sorted order of the allowed
        ' list.
        For Each item As String In _possibleAttributes.Keys
            Dim dic = New KeyValuePair(Of String, String)(item, item)
            lst.Add(dic)
        Next

        Return lst
    End Function

    Public Function GetAttributeValueList(ByVal attributeId As String) As List(Of KeyValuePair(Of String, String))
        Dim lst = New List(Of KeyValuePair(Of String, String))
        ' The first entry pairs the null-text resource with an empty value, which AddAttribute
        ' treats as removing the attribute. The attribute must be known, otherwise the SortedList
        ' indexer throws KeyNotFoundException.
        Dim dic = New KeyValuePair(Of String, String)(Resources.ComboBoxNullText, String.Empty)
        lst.Add(dic)
        For Each item As String In _possibleAttributes(attributeId).Keys
            dic = New KeyValuePair(Of String, String)(item, item)
            lst.Add(dic)
        Next

        Return lst
    End Function

    Public Function IsValidAttributeValue(ByVal attribute As String, ByVal value As String) As AttributeValidationResult
        If attribute Is Nothing Then
            Throw New ArgumentNullException("attribute")
        End If
        If value Is Nothing Then
            Throw New ArgumentNullException("value")
        End If

        ' An unknown attribute is reported as such whatever its value. For a known attribute the
        ' empty value is valid, and other values must be listed. For example, with A allowing only
        ' "X": ("A","") and ("A","X") are Valid, ("A","Y") is InvalidAttributeValue, and ("B","X")
        ' is InvalidAttribute.
        If _possibleAttributes.ContainsKey(attribute) = False Then
            Return AttributeValidationResult.InvalidAttribute
        Else
            If String.Equals(value, String.Empty) Then
                Return AttributeValidationResult.Valid
            End If

            If _possibleAttributes(attribute).ContainsKey(value) Then
                Return AttributeValidationResult.Valid
            Else
                Return AttributeValidationResult.InvalidAttributeValue
            End If
        End If
    End Function


    ''' <summary>
    ''' Checks the dictionary without changing it. It returns True with an empty message, or False
    ''' with a message listing unknown attributes and then disallowed attribute=value pairs. Stored
    ''' values are looked up literally here, so an empty value passes only if it is listed. For
    ''' example, unknown C and B=Y give the not-allowed text with 'C', then the value text with
    ''' 'B=Y'.
    ''' </summary>
    Public Function ValidateConfiguration(ByRef validationResult As String) As Boolean
        Dim invalidAttributes As New List(Of String)
        Dim invalidAttributeValues As New List(Of String)

        ' run over attribute list and verify that it complies with the possibleAttributes list
        For Each key As String In _attributes.Keys
            If _possibleAttributes.ContainsKey(key) = False Then
                invalidAttributes.Add(key)
            Else
                If _possibleAttributes(key).ContainsKey(_attributes(key)) = False Then
                    invalidAttributeValues.Add(String.Format("{0}={1}", key, _attributes(key)))
                End If
            End If
        Next

        ' the config is valid
        If invalidAttributes.Count = 0 AndAlso invalidAttributeValues.Count = 0 Then
            validationResult = String.Empty
            Return True
        End If

        ' create configuration error message:
        Dim sb As New StringBuilder
        If invalidAttributes.Count > 0 Then
            sb.AppendLine(Resources.ArticleConfiguration_Validation_AttributeNotAllowed)
            ' The first item has no leading comma and later items are prefixed with ", ", giving
            ' 'A', 'B'.
            For cnt As Integer = 0 To invalidAttributes.Count - 1
                If cnt = 0 Then
                    sb.AppendFormat("'{0}'", invalidAttributes.Item(cnt))
                Else
                    sb.AppendFormat(", '{0}'", invalidAttributes.Item(cnt))
                End If
            Next
            sb.AppendLine()
        End If

        If invalidAttributeValues.Count > 0 Then
            sb.AppendLine(Resources.ArticleConfiguration_Validation_AttributeValueNotAllowed)
            For cnt As Integer = 0 To invalidAttributeValues.Count - 1
                If cnt = 0 Then
                    sb.AppendFormat("'{0}'", invalidAttributeValues.Item(cnt))
                Else
                    sb.AppendFormat(", '{0}'", invalidAttributeValues.Item(cnt))
                End If
            Next
            sb.AppendLine()
        End If

        validationResult = sb.ToString

        Return False
    End Function

    ''' <summary>
    ''' Unlike ValidateConfiguration, this accepts an empty value for a known attribute. Offending
    ''' keys are collected first and removed afterwards, because removing from a Dictionary while
    ''' enumerating it would throw.
    ''' </summary>
    Private Sub ValidateAttributeCompliance()
        Dim curVal As String = Nothing
        Dim invalidAttributes As New List(Of String)

        ' run over attribute list and verify that it complies with the possibleAttributes list
        For Each key As String In _attributes.Keys
            If _possibleAttributes.ContainsKey(key) = False Then
                invalidAttributes.Add(key)
            Else
                curVal = _attributes(key)
                If curVal <> String.Empty AndAlso _possibleAttributes(key).ContainsKey(curVal) = False Then
                    invalidAttributes.Add(key)
                End If
            End If
        Next

        ' The event fires only when at least one attribute was dropped.
        If invalidAttributes.Count > 0 Then
            ' construct the removed attribute list
            Dim sb As New StringBuilder
            For cnt As Integer = 0 To invalidAttributes.Count - 1
                ' remove invalid attributes
                _attributes.Remove(invalidAttributes.Item(cnt))
                If cnt = 0 Then
                    sb.AppendFormat("'{0}'", invalidAttributes.Item(cnt))
                Else
                    sb.AppendFormat(", '{0}'", invalidAttributes.Item(cnt))
                End If
            Next

            ' notify listeners about the removed attributes
            RaiseEvent InstallationAttributesRemoved(Me, New AttributesRemovedEventArgs(sb.ToString))
        End If
    End Sub

    ''' <summary>
    ''' Discards unsaved edits and reloads from the installation's rows. Row values missing from the
    ''' allowed list are added to it, so existing data validates. For a row X=Y with X unknown, the
    ''' first check adds an empty set for X, then the second finds Y missing and adds it. An empty
    ''' value is valid and is not added. For duplicate attributes, the first row's value is kept.
    ''' </summary>
    Public Sub Configure()
        _attributes.Clear()
        ' collect all current attributes:
        For Each row As DsAuftrag.MerkmaleRow In _curInstallation.GetMerkmale(False)
            If IsValidAttributeValue(row.Merkmal, row.Auspraegung) = AttributeValidationResult.InvalidAttribute Then
                _possibleAttributes.Add(row.Merkmal, New SortedDictionary(Of String, String))
            End If
            If IsValidAttributeValue(row.Merkmal, row.Auspraegung) = AttributeValidationResult.InvalidAttributeValue Then
                _possibleAttributes(row.Merkmal).Add(row.Auspraegung, Nothing)
            End If
            If _attributes.ContainsKey(row.Merkmal) = False Then
                _attributes.Add(row.Merkmal, row.Auspraegung)
            End If
        Next
        CalculateString()
    End Sub

    ''' <summary>
    ''' Parses NAME=VALUE pairs separated by commas. It replaces the whole configuration only if
    ''' every pair passes, so a rejected string leaves the current attributes untouched. Values are
    ''' not checked against the allowed list.
    ''' </summary>
    Public Function ConfigureFromConfigString(ByVal config As String) As Boolean
        If config Is Nothing Then
            Return False
        End If
        Dim sub_config() As String = config.Split(","c)
        Dim validated_config As New List(Of String())
        Dim splitted As String()
        ' The pattern matches any character other than ASCII letters, digits, "/" and "-", and a
        ' match rejects the pair. Spaces inside a name or value are rejected after trimming.
        Dim regEx As New Regex("[^0-9a-zA-Z\/-]")

        ' An empty string skips parsing and clears all attributes below. A trailing comma yields
        ' an empty segment without "=", which fails.
        If config.Length <> 0 Then
            For Each cur As String In sub_config
                splitted = cur.Split("="c)
                If splitted.Length <> 2 Then
                    Return False
                End If

                ' Names are trimmed, upper-cased and limited to 20 characters, and values to 50.
                ' For example, " ab = c1 ,d=e/f" becomes AB=C1 and D=E/F. A pair like "A=B=C"
                ' splits into three parts and fails.
                splitted(0) = splitted(0).Trim.ToUpper
                If splitted(0).Length > 20 Then
                    Return False
                End If
                If regEx.Match(splitted(0)).Success Then
                    Return False
                End If

                splitted(1) = splitted(1).Trim.ToUpper
                If splitted(1).Length > 50 Then
                    Return False
                End If
                If regEx.Match(splitted(1)).Success Then
                    Return False
                End If
                validated_config.Add(splitted)
            Next
        End If
        ' Assignment by key means a repeated name keeps its last value. An empty value such as
        ' "A=" is stored, not removed.
        _attributes.Clear()
        For Each cur As String() In validated_config
            _attributes(cur(0)) = cur(1)
        Next
        CalculateString()
        Return True
    End Function

    ''' <summary>
    ''' Builds NAME=VALUE pairs in dictionary enumeration order, prefixing each with a comma and
    ''' then stripping the first one. So {A:1, B:2} gives ",A=1,B=2" and then "A=1,B=2", and an
    ''' empty dictionary gives an empty string. This is the format ConfigureFromConfigString reads.
    ''' </summary>
    Private Sub CalculateString()
        Dim sb As New StringBuilder
        For Each cur As KeyValuePair(Of String, String) In _attributes
            sb.AppendFormat(",{0}={1}", cur.Key, cur.Value)
        Next
        If sb.Length > 0 Then
            sb.Remove(0, 1)
        End If
        _configString = sb.ToString
    End Sub

    ''' <summary>
    ''' Ermittelt alle möglichen Ausprägungen, die für mindestens einen
    ''' Anlagenartikel im aktuellen Profil erlaubt sind.
    ''' </summary>
    Private Function GetPossibleAttributeValuesForCurrentInstallation() As SortedList(Of String, SortedDictionary(Of String, String))
        Return GetPossibleAttributeValuesForProfile(_curInstallation.ProfilAusfuehrung)
    End Function

    ''' <summary>
    ''' Ermittelt alle möglichen Ausprägungen, die für mindestens einen
    ''' Anlagenartikel im angegebenen Profil erlaubt sind.
    ''' </summary>
    Private Function GetPossibleAttributeValuesForProfile(ByVal profile As String) As SortedList(Of String, SortedDictionary(Of String, String))
        ' Returns an empty list when the article set or its table is missing, which leaves every
        ' attribute unknown.
        Dim toReturn As New SortedList(Of String, SortedDictionary(Of String, String))
        If _articles Is Nothing Then
            Return toReturn
        End If
        If _articles.AnlagenMerkmale Is Nothing Then
            Return toReturn
        End If

        Dim whereCondition As String

        ' construct the correct condition to find the right Anlagenmerkmale:
        If String.IsNullOrEmpty(profile) = True Then
            ' Rows whose profile id is "-1" are included for every profile. Without a profile,
            ' only those rows are selected.
            whereCondition = String.Format("{0}='{1}'", _articles.AnlagenMerkmale.ProfilAusfuehrungenIDColumn.ColumnName, "-1")
        Else
            ' Single quotes in the profile are doubled so they stay inside the quoted literal of
            ' the DataTable.Select filter.
            whereCondition = String.Format("{0}='{1}' OR {0}='{2}'", _articles.AnlagenMerkmale.ProfilAusfuehrungenIDColumn.ColumnName, "-1", profile.Replace("'", "''"))
        End If

        For Each row As DsArtikel.AnlagenMerkmaleRow In _articles.AnlagenMerkmale.Select(whereCondition)

            ' The same value listed twice for one attribute is kept only once.
            If Not toReturn.ContainsKey(row.Merkmal) Then
                toReturn.Add(row.Merkmal, New SortedDictionary(Of String, String)())
            End If
            ' Assigning through the indexer instead of Add avoids the exception SortedDictionary
            ' throws on a duplicate key.
            toReturn.Item(row.Merkmal)(row.Wert) = Nothing ' not really used other than checking the wert/auspraegung
        Next

        Return toReturn
    End Function

End Class
