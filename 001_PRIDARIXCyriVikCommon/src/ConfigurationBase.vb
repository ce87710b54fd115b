' Holds settings in a string-keyed dictionary whose values are either leaf objects or nested
' dictionaries, and maps it to and from an XML file whose root element is named after the runtime
' class. Load clears the dictionary, checks the file and its root element, then ReadXmlRecursive
' fills it. Save writes the root element, then WriteXmlRecursive emits one element per key: leaves
' carry a "value" attribute and nested dictionaries become child elements. Derived classes read
' and write through GetValue and SetValue or the nested-dictionary helpers. Load and Save both
' replace FileName, so the parameterless overloads reuse the last path.
Option Infer Off

Imports System.Xml

''' <summary>
''' class to read and write
''' 
''' </summary>
Public MustInherit Class ConfigurationBase


#Region "Properties"

	''' <summary> Logging Flag</summary>
	Protected ReadOnly IsDebugEnabled As Boolean = False
	''' <summary> Logging Flag</summary>
	Protected ReadOnly IsInfoEnabled As Boolean = False
	''' <summary> Logging Flag</summary>
	Protected ReadOnly IsWarnEnabled As Boolean = False
	''' <summary> Logging Flag</summary>
	Protected ReadOnly IsErrorEnabled As Boolean = False
	''' <summary> Logging Flag</summary>
	Protected ReadOnly IsFatalEnabled As Boolean = False

	''' <summary>
	''' After Load or SetValue the leaves are strings, but GetValue can insert defaults of other
	''' types, which Save writes out through ToString.
	''' </summary>
	Private _rootCollection As New System.Collections.Generic.Dictionary(Of String, Object)

	''' <summary>
	''' GetType on Me gives the most derived type, e.g. "UserConfiguration", so Load accepts only a
	''' file whose root carries that name.
	''' </summary>
	Private _className As String = Me.GetType().Name

	Private _Log As log4net.ILog
	Private _FileName As String = Nothing

#End Region 'Properties

#Region "Ctor"

	Public Sub New()
		Me.New(True)
	End Sub

	Public Sub New(ByVal withLogging As Boolean)

		' When withLogging is False, _Log stays Nothing and every flag stays False. Every Log call
		' below checks a flag first, so none of them reaches the missing logger.
		If withLogging Then
			Me._Log = LoggingManager.GetLogger(Me.GetType())
			' Some hints about why this should be used:
			'   http://logging.apache.org/log4net/release/manual/internals.html
			Me.IsDebugEnabled = Me.Log.IsDebugEnabled
			Me.IsInfoEnabled = Me.Log.IsInfoEnabled
			Me.IsWarnEnabled = Me.Log.IsWarnEnabled
			Me.IsErrorEnabled = Me.Log.IsErrorEnabled
			Me.IsFatalEnabled = Me.Log.IsFatalEnabled
		End If

	End Sub

	Protected Sub CloneInternal(ByVal instance As ConfigurationBase)
		' The target must be empty, because CloneCollectionRecursive uses Add, which throws on a
		' key that is already present.
		Me.CloneCollectionRecursive(Me._rootCollection, instance.InternalSettings)
	End Sub


#End Region 'Ctor

#Region "Methods and Functions"

	Protected ReadOnly Property Log() As log4net.ILog
		Get
			Return Me._Log
		End Get
	End Property

	Private ReadOnly Property InternalSettings() As System.Collections.Generic.Dictionary(Of String, Object)
		Get
			' _rootCollection is created with the object, so this branch only matters if the field
			' is later set to Nothing.
			If Me._rootCollection Is Nothing Then
				Me._rootCollection = GetNewNestedCollection
			End If

			Return Me._rootCollection
		End Get
	End Property

	Protected Property FileName() As String
		Get
			Return Me._FileName
		End Get
		Set
			Me._FileName = Value
		End Set
	End Property


	Protected ReadOnly Property GetNewNestedCollection() As System.Collections.Generic.Dictionary(Of String, Object)
		Get
			Return New System.Collections.Generic.Dictionary(Of String, Object)
		End Get
	End Property

	Protected Function Load(ByVal configFileName As String) As Boolean

		If Me.IsDebugEnabled Then
			Me.Log.DebugFormat("Start loading {0} from '{1}'...", _className, configFileName)
		End If
		Me.FileName = configFileName

		' The store is cleared before the file check, so a failed Load leaves it empty or partly
		' filled, and later reads fall back to defaults.
		Me._rootCollection.Clear()


		If Not Logging.Helper.ValidationHelper.TryCheckFileReadyToOpen(configFileName) Then
			If Me.IsWarnEnabled Then
				Me.Log.WarnFormat("{0} could not be loaded. File '{1}' not found.", _className, configFileName)
			End If

			Return False
		End If

		Dim reader As System.Xml.XmlReader = Nothing

		Try
			If Me.IsDebugEnabled Then
				Me.Log.Debug("Start opening file...")
			End If

			reader = System.Xml.XmlReader.Create(configFileName)
			' Move to first element (our root element) and continue if the user specified a name
			Try
				' IsStartElement skips the declaration and whitespace to reach the first element
				' and compares its name. A different root is turned into an exception so that the
				' inner catch logs a format warning.
				If Not reader.IsStartElement(_className) Then ' set to Root
					Throw New System.Xml.XmlException()
				End If
			Catch ex As Exception
				If Me.IsWarnEnabled Then
					Me.Log.WarnFormat("Unknown format of the {0}. Check the file '{1}'.", _className, configFileName)
				End If
				Return False
			End Try
			' The reader now sits on the root's start tag. ReadXmlRecursive's first Read moves
			' into the children, and its loop ends at the root's end tag.
			Call Me.ReadXmlRecursive(reader, Me._rootCollection)
			If Me.IsInfoEnabled Then
				Me.Log.InfoFormat("{0} is loaded from '{1}'.", _className, configFileName)
			End If
			Return True
		Catch ex As Exception
			If Me.IsWarnEnabled Then
				Me.Log.WarnFormat("Unknown exception while reading {0} from {1}. Exception: {2}", _className, configFileName, ex.Message)
			End If
			Return False
		Finally
			If reader IsNot Nothing Then
				reader.Close()
			End If
		End Try

	End Function

	Public Function Load() As Boolean
		Return Me.Load(Me.FileName)
	End Function

	Protected Function Save(ByVal configFileName As String) As Boolean
		If Me.IsDebugEnabled Then
			Me.Log.DebugFormat("Start saving {0} to '{1}'...", _className, configFileName)
		End If
		Me.FileName = configFileName

		Logging.Helper.ValidationHelper.CheckFileReadyToCreate(configFileName, False)

		Dim writer As System.Xml.XmlWriter = Nothing
		Try
			Dim writerSettings As New XmlWriterSettings
			writerSettings.Indent = True
			If Me.IsDebugEnabled Then
				Me.Log.Debug("Creating new file...")
			End If
			writer = XmlWriter.Create(configFileName, writerSettings)
			writer.WriteStartDocument()
			' The root element is named _className, which is the name Load checks for.
			writer.WriteStartElement(_className)

			Call Me.WriteXmlRecursive(writer, Me.InternalSettings)

			' WriteEndDocument also closes the still-open root element.
			writer.WriteEndDocument()
			If Me.IsInfoEnabled Then
				Me.Log.InfoFormat("{0} is saved to '{1}'.", _className, configFileName)
			End If
			Return True
		Catch ex As Exception
			If Me.IsWarnEnabled Then
				Me.Log.WarnFormat("Unknown exception while saving {0} to {1}. Exception: {2}", _className, configFileName, ex.Message)
			End If
			Return False
		Finally
			If writer IsNot Nothing Then
				writer.Close()
			End If
		End Try

	End Function

	Public Function Save() As Boolean
		Return Me.Save(Me.FileName)
	End Function

	''' <summary>Takes the given XmlWriter and fills in the written values of the given collection.</summary>
	''' <param name="writer"></param>
	''' <param name="collection"></param>
	''' <remarks></remarks>
	Private Shared Sub WriteXmlRecursive(ByVal writer As System.Xml.XmlWriter, ByVal collection As System.Collections.IDictionary)
		For Each key As String In collection.Keys
			' Each key becomes an element name, so keys must be valid XML names. If one is not,
			' the writer throws and Save returns False.
			writer.WriteStartElement(key)
			Dim item As Object = collection(key)
			If TypeOf (item) Is System.Collections.IDictionary Then
				Call ConfigurationBase.WriteXmlRecursive(writer, CType(item, System.Collections.IDictionary))
			Else
				Dim value As String = String.Empty
				If item IsNot Nothing Then
					value = item.ToString()
				End If
				' A leaf becomes e.g. <ShowTips value="True" />. Nothing is written as an empty
				' value and comes back as "".
				writer.WriteAttributeString("value", value)
			End If
			writer.WriteEndElement()
		Next
	End Sub

	''' <summary>Takes the given XmlReader and fills in the read values in the given collection.</summary>
	''' <param name="reader"></param>
	''' <param name="collection"></param>
	''' <remarks></remarks>
	Private Sub ReadXmlRecursive(ByVal reader As System.Xml.XmlReader, ByVal collection As System.Collections.IDictionary)

		While reader.Read()

			If reader.NodeType = XmlNodeType.Element Then
				Dim n As String = reader.Name
				' An empty element with attributes is a leaf, always read back as a string. A
				' non-empty element is a section. An empty element without attributes, such as a
				' section saved with no entries, is skipped.
				If reader.HasAttributes AndAlso reader.IsEmptyElement Then
					'the item must be in there as value
					collection(n) = reader.Item("value")
				ElseIf Not reader.IsEmptyElement Then
					'the item must be in there as IDictionary
					Dim nested As System.Collections.IDictionary = TryCast(collection(n), System.Collections.IDictionary)
					' Reuses an existing section of the same name instead of replacing it, so two
					' <A> blocks at one level merge their entries.
					If nested Is Nothing Then
						nested = Me.GetNewNestedCollection
						collection(n) = nested
					End If
					' The recursive call returns after consuming the section's end tag, so this
					' loop continues with the next sibling.
					Call ReadXmlRecursive(reader, nested)
				End If
			ElseIf reader.NodeType = XmlNodeType.EndElement Then
				' An end tag closes this level: a section's end in a recursive call, or the root's
				' end at the top.
				Exit While
			End If

		End While

	End Sub

	Private Sub CloneCollectionRecursive(ByVal fromCollection As System.Collections.IDictionary, ByVal toCollection As System.Collections.IDictionary)
		' Leaf objects are copied by reference, and only dictionaries are rebuilt.
		For Each key As String In fromCollection.Keys
			Dim item As Object = fromCollection(key)
			If TypeOf (item) Is System.Collections.IDictionary Then
				Dim dict As System.Collections.IDictionary = Me.GetNewNestedCollection
				toCollection.Add(key, dict)
				Call Me.CloneCollectionRecursive(CType(item, System.Collections.IDictionary), dict)
			Else
				toCollection.Add(key, item)
			End If
		Next
	End Sub

	Protected Sub SetValue(ByVal key As String, ByVal value As String)
		' A null key is ignored. A null value deletes the key, so the next GetValue returns and
		' stores the default again.
		If key Is Nothing Then

		ElseIf value Is Nothing Then
			If Me.InternalSettings.ContainsKey(key) Then
				Me.InternalSettings.Remove(key)
			End If
		Else
			Me.InternalSettings.Item(key) = value
		End If
	End Sub

	Protected Function GetValue(Of T)(ByVal key As String, ByVal defaultValue As T) As T
		' VB string equality treats Nothing as "", so both a null and an empty key return Nothing
		' for T, i.e. False, 0 or a null reference.
		If key = String.Empty Then
			Return Nothing
		ElseIf Me.InternalSettings.ContainsKey(key) Then
			Try
				' For enums, a stored name or enum value is parsed only if Enum.IsDefined
				' recognises it. A numeric string or an unknown name returns the default.
				If GetType(T).BaseType Is GetType(System.Enum) Then
					If [Enum].IsDefined(GetType(T), Me.InternalSettings.Item(key)) Then
						Return EnumHelper.ParseEnum(Of T)(Me.InternalSettings.Item(key))
					End If
					Return defaultValue
				End If
				' Other types go through CType from Object, turning stored text such as "True" or
				' "42" into T. A conversion exception returns the default.
				Return CType(Me.InternalSettings.Item(key), T)
			Catch ex As Exception
				Return defaultValue
			End Try

		Else
			' A missing key gets the default stored as a T object, so reads alone grow the store
			' and a later Save writes these defaults out.
			Me.InternalSettings.Item(key) = defaultValue
			Return defaultValue
		End If
    End Function

    Protected Function GetDictionaryValue(ByVal key As String, ByVal subKey As String, ByVal defaultValue As String) As String
        ' Unlike SetValue, this helper throws on a null key or subKey.
        If key Is Nothing OrElse subKey Is Nothing Then
            Throw New ArgumentNullException
        End If

        Dim subdict As System.Collections.Generic.Dictionary(Of String, Object) = Me.GetNestedDictionary(key)
        Dim ret As String = Nothing
        If subdict.ContainsKey(subKey) Then
            ret = TryCast(subdict(subKey), String)
        End If

        ' A missing or non-string entry is replaced by defaultValue when one is given. With a
        ' Nothing default, the result is Nothing and nothing is stored.
        If ret Is Nothing AndAlso defaultValue IsNot Nothing Then
            subdict(subKey) = defaultValue
            Return defaultValue
        Else
            Return ret
        End If
    End Function
    Protected Sub SetNestedDictionaryValue(ByVal key As String, ByVal subkey As String, ByVal value As Object)
        ' An empty key or subkey is ignored silently. A null value removes the subkey from the
        ' section.
        If String.IsNullOrEmpty(key) OrElse String.IsNullOrEmpty(subkey) Then

        Else
            Dim collection As System.Collections.Generic.Dictionary(Of String, Object) = Me.GetNestedDictionary(key)
            If value Is Nothing Then
                If collection.ContainsKey(subkey) Then
                    collection.Remove(subkey)
                End If
            Else
                collection(subkey) = value
            End If
        End If
    End Sub

    Private Function GetNestedDictionary(ByVal key As String) As System.Collections.Generic.Dictionary(Of String, Object)
        If String.IsNullOrEmpty(key) Then
            Return Nothing
        End If

        Dim subdict As System.Collections.Generic.Dictionary(Of String, Object) = Nothing

        If Me.InternalSettings.ContainsKey(key) Then
            ' An existing entry of another type, such as a leaf string under the same key, gives
            ' Nothing from TryCast and is overwritten below with a new empty section.
            subdict = TryCast(Me.InternalSettings(key), System.Collections.Generic.Dictionary(Of String, Object))
        End If

        If subdict Is Nothing Then
            subdict = Me.GetNewNestedCollection
            Me.InternalSettings(key) = subdict

        End If

        Return subdict
    End Function


#End Region

End Class
