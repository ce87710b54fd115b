' Keeps a tree of configuration nodes that load from and save to XML. Each node holds named
' attribute values and child nodes keyed by ID, or by node name when the ID is empty. ReadXml
' handles ID and State itself, hands every other attribute to the subclass's ReadAttributeByName,
' and builds each child element through the type registered for its name in
' Constants.NodeNameDictionary; WriteXml walks the same tree back into elements. AcceptChanges
' stores a snapshot of attributes and child keys down the tree, and HasModifications compares the
' live state with that snapshot recursively. CloneValues copies both live state and snapshot, and
' BaseConfigurationCollection adds an ID-less node that needs children to be valid.
Imports PRIDARIX.CyriVik.Common.Configuration.Runtime
Imports Constants = PRIDARIX.CyriVik.Common.Configuration.Runtime.Constants
Imports PRIDARIX.CyriVik.Common.Logging
Imports System.Windows.Forms
Imports System.Xml

Namespace Configuration
    Public MustInherit Class BaseConfiguration
        Inherits LogBase

        ''' <summary>
        ''' Child nodes keyed by ID, or by NodeName when ReadXml finds no ID; Nothing until the
        ''' Children property or a copy creates it.
        ''' </summary>
        Private _childList As Dictionary(Of String, BaseConfiguration)
        ''' <summary>
        ''' Child keys as they were at the last AcceptChanges or AcceptChild; HasModifications uses
        ''' it to spot removed children.
        ''' </summary>
        Private _lastChildKeysList As List(Of String)
        Private _attributeList As Dictionary(Of String, Object)
        ''' <summary>
        ''' Snapshot of the attributes taken by AcceptChanges, each value passed through
        ''' CloneAttribute.
        ''' </summary>
        Private _lastSavedAttributeList As Dictionary(Of String, Object)
        Private _configurationRoot As BaseConfiguration

        Protected Sub New()

        End Sub

        ''' <summary>
        ''' The parent must not be Nothing, since its ConfigurationRoot is read here. The new node
        ''' is not added to the parent's child list; ReadXml does that. Activator.CreateInstance in
        ''' GetConfigurationObjectFromNodeName calls this form with the parent as the only argument.
        ''' </summary>
        Protected Sub New(parent As BaseConfiguration)
            Me.Parent = parent
            Me.ConfigurationRoot = parent.ConfigurationRoot
        End Sub

#Region " Properties "

        ''' <summary>
        ''' Checks in a fixed order: changed or added attributes, then removed attributes, then
        ''' changed children, then removed child keys. For example, with snapshot {ID:"a", Name:"x"}
        ''' and live {ID:"a"}, the first loop finds nothing and the second returns True because Name
        ''' is gone. A child added since the last snapshot is only caught through its own
        ''' HasModifications, which is True when it has attributes but no snapshot.
        ''' </summary>
        Public Overridable ReadOnly Property HasModifications As Boolean
            Get
                ' Geänderte Attribute raussuchen
                If _attributeList IsNot Nothing AndAlso _attributeList.Count > 0 Then
                    ' Hat bisher noch keine Attributes -> es hat sich geändert
                    If _lastSavedAttributeList Is Nothing OrElse _lastSavedAttributeList.Count = 0 Then Return True

                    For Each attribute As KeyValuePair(Of String, Object) In _attributeList
                        ' Attribut existiert nicht im LastSaved -> Hat sich geändert
                        If Not _lastSavedAttributeList.ContainsKey(attribute.Key) Then Return True

                        ' Attribut unterschiedlich -> Hat sich geändert
                        If HasAttributeChanged(attribute.Value, _lastSavedAttributeList(attribute.Key)) Then Return True
                    Next
                End If

                ' Gelöschte Attribute raussuchen
                If _lastSavedAttributeList IsNot Nothing AndAlso _lastSavedAttributeList.Count > 0 Then
                    ' Hat bisher noch keine Attributes -> es hat sich geändert
                    If _attributeList Is Nothing OrElse _attributeList.Count = 0 Then Return True

                    For Each id As String In _lastSavedAttributeList.Keys
                        ' Ein Attribut wurde gelöscht -> es gibt eine Änderung
                        If Not _attributeList.ContainsKey(id) Then Return True
                    Next
                End If


                ' Children are only compared when the live list has entries; an empty list counts
                ' the same as Nothing.
                If _childList IsNot Nothing AndAlso _childList.Count > 0 Then
                    Dim haveChildChanged As Boolean

                    ' Geänderte Kinder raussuchen
                    If _lastChildKeysList Is Nothing OrElse _lastChildKeysList.Count = 0 Then Return True

                    For Each childElement As KeyValuePair(Of String, BaseConfiguration) In _childList
                        If childElement.Value.HasModifications Then
                            haveChildChanged = True
                            Exit For
                        End If
                    Next

                    If haveChildChanged = True Then Return True

                    ' Gelöschte Kinder raussuchen
                    For Each id As String In _lastChildKeysList
                        ' A saved key that is no longer in the live dictionary means a child was
                        ' removed or re-keyed.
                        If Not _childList.ContainsKey(id) Then Return True
                    Next

                ElseIf _lastChildKeysList IsNot Nothing AndAlso _lastChildKeysList.Count > 0 Then
                    ' The live node has no children but the snapshot had some, so every saved
                    ' child was removed.
                    Return True
                End If

                Return False
            End Get
        End Property

        ''' <summary>
        ''' The setter pushes the new root down to every descendant, so the whole subtree always
        ''' shares one root.
        ''' </summary>
        Public Overridable Property ConfigurationRoot As BaseConfiguration
            Get
                Return _configurationRoot
            End Get
            Friend Set(value As BaseConfiguration)
                _configurationRoot = value
                If _childList Is Nothing Then Exit Property
                For Each child As BaseConfiguration In _childList.Values
                    child.ConfigurationRoot = value
                Next
            End Set
        End Property

        Public Property Parent As BaseConfiguration

        ''' <summary>
        ''' Reading this property creates an empty dictionary. After that, AcceptChanges stores an
        ''' empty key list instead of Nothing, which HasModifications treats the same.
        ''' </summary>
        Protected ReadOnly Property Children As Dictionary(Of String, BaseConfiguration)
            Get
                If _childList Is Nothing Then _childList = New Dictionary(Of String, BaseConfiguration)
                Return _childList
            End Get
        End Property

        Protected ReadOnly Property ClassName As String
            Get
                Return Me.GetType.Name
            End Get
        End Property

        ''' <summary>
        ''' Element name written by WriteXml and looked up by Clone, so it must be a key of
        ''' Constants.NodeNameDictionary for Clone to build a copy.
        ''' </summary>
        Public Overridable ReadOnly Property NodeName As String
            Get
                Return Me.GetType.Name
            End Get
        End Property

        ''' <summary>
        ''' Setting a new ID also re-keys this node in the parent's child dictionary. For example, a
        ''' child stored under "A" and set to "B" moves to key "B", and any entry already under "B"
        ''' is overwritten.
        ''' </summary>
        Protected Overridable Property NodeID As String
            Get
                Return GetIdString()
            End Get

            Set(value As String)
                ' oldID stays Nothing unless the current ID is really a key in the parent, so
                ' children stored under their NodeName are not re-keyed.
                Dim oldID As String = Nothing

                If Me.Parent IsNot Nothing AndAlso
                   Not String.IsNullOrEmpty(GetIdString) AndAlso
                   Me.Parent._childList IsNot Nothing AndAlso
                   Me.Parent._childList.ContainsKey(GetIdString) Then oldID = GetIdString

                SetAttribute("ID", value)

                ' Update ID in partent list
                If Not String.IsNullOrEmpty(oldID) AndAlso Not String.Equals(oldID, value) Then
                    Parent._childList(value) = Parent._childList(oldID)
                    Parent._childList.Remove(oldID)
                End If
            End Set
        End Property

        ''' <summary>
        ''' WriteXml skips any child for which this is False.
        ''' </summary>
        Protected Overridable ReadOnly Property IsValid As Boolean
            Get
                Return AttributesAreValid
            End Get
        End Property

        ''' <summary>
        ''' Checked at the end of ReadAttributes and by IsValid.
        ''' </summary>
        Protected MustOverride ReadOnly Property AttributesAreValid As Boolean

#End Region

#Region " Methods "

        ''' <summary>
        ''' Makes the current state the baseline for HasModifications, here and in every descendant.
        ''' How independent the snapshot values are from the live ones depends on the subclass's
        ''' CloneAttribute.
        ''' </summary>
        Protected Sub AcceptChanges()
            ' Neue AttributeList kopieren
            If _attributeList Is Nothing Then
                _lastSavedAttributeList = Nothing
            Else
                _lastSavedAttributeList = New Dictionary(Of String, Object)

                For Each savedAttribute As KeyValuePair(Of String, Object) In _attributeList
                    _lastSavedAttributeList.Item(savedAttribute.Key) = Me.CloneAttribute(savedAttribute.Key, savedAttribute.Value)
                Next
            End If

            If _childList IsNot Nothing Then
                ' Neue ChildsKeyList kopieren
                _lastChildKeysList = New List(Of String)(_childList.Keys)

                ' LastSavedCollection bei Childs abändern
                For Each child As BaseConfiguration In _childList.Values
                    child.AcceptChanges()
                Next

            Else
                ' No child dictionary means no saved keys, so a child added later is compared
                ' against an empty snapshot.
                _lastChildKeysList = Nothing
            End If
        End Sub

        Protected Function AttributeExists(attributeName As String) As Boolean
            Return _attributeList IsNot Nothing AndAlso _attributeList.ContainsKey(attributeName)
        End Function

        Friend Function GetAttribute(attributeName As String) As Object
            If _attributeList IsNot Nothing AndAlso _attributeList.ContainsKey(attributeName) Then
                Return _attributeList.Item(attributeName)
            Else
                Return Nothing
            End If
        End Function

        Protected Function GetAttributeString(attributeName As String) As String
            If _attributeList IsNot Nothing AndAlso _attributeList.ContainsKey(attributeName) Then
                Return _attributeList.Item(attributeName).ToString
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' A missing attribute gives 0; otherwise CInt converts the stored value, so a numeric
        ''' string such as "12" yields 12 and a non-numeric one throws.
        ''' </summary>
        Protected Function GetAttributeInteger(attributeName As String) As Integer
            Dim o As Object = GetAttribute(attributeName)
            Return If(o Is Nothing, 0, CInt(o))
        End Function

        Protected Function GetIdString() As String
            Return GetAttributeString("ID")
        End Function

        ''' <summary>
        ''' Only the document's top-level nodes are searched; the first with a matching name is
        ''' returned, otherwise Nothing.
        ''' </summary>
        Protected Shared Function GetRootNode(doc As XmlDocument, name As String) As XmlNode
            For Each rn As XmlNode In doc.ChildNodes
                If rn.Name = name Then
                    Return rn
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Overwrites any existing value and leaves the snapshot alone, so the change shows in
        ''' HasModifications until AcceptChanges.
        ''' </summary>
        Protected Sub SetAttribute(attributeName As String, attributeValue As Object)
            If _attributeList Is Nothing Then _attributeList = New Dictionary(Of String, Object)
            _attributeList(attributeName) = attributeValue
        End Sub

        ''' <summary>
        ''' Merges into existing state without clearing it and does not call AcceptChanges. The
        ''' result reflects only this node's attributes; a child that fails is simply left out.
        ''' </summary>
        Protected Function ReadXml(xmlNode As XmlNode) As Boolean
            ' ReadNode

            Dim valid As Boolean = ReadAttributes(xmlNode)

            For Each childNode As XmlNode In xmlNode.ChildNodes
                ' Unknown element names give Nothing after a warning, so they are skipped.
                Dim child As BaseConfiguration = GetConfigurationObjectFromNodeName(Me, childNode.Name)
                If child IsNot Nothing AndAlso child.ReadXml(childNode) Then
                    child.Parent = Me

                    Dim id = child.GetIdString()

                    ' Children without an ID are keyed by element name, so two such siblings of
                    ' the same type leave only the last one.
                    If String.IsNullOrEmpty(id) Then
                        id = child.NodeName
                    End If

                    ' Item assignment overwrites, so a later sibling with a duplicate ID replaces
                    ' the earlier one.
                    Children.Item(id) = child

                End If
            Next

            Return valid
        End Function

        ''' <summary>
        ''' Leaves an empty dictionary rather than Nothing; the snapshot is untouched, so the
        ''' cleared attributes count as deletions.
        ''' </summary>
        Protected Sub ClearAttributes()
            _attributeList = New Dictionary(Of String, Object)
        End Sub

        ''' <summary>
        ''' The result is True if the attributes were written or any child was written. For example,
        ''' a node without attributes (WriteAttributes returns False) but with one valid child still
        ''' returns True.
        ''' </summary>
        Protected Overridable Function WriteXml(xmlNode As XmlNode) As Boolean
            ' WriteNode

            Dim valid As Boolean = WriteAttributes(xmlNode)

            If _childList IsNot Nothing AndAlso _childList.Count > 0 Then
                For Each childElement As BaseConfiguration In _childList.Values
                    If childElement.IsValid Then
                        Dim newChild As XmlNode = xmlNode.OwnerDocument.CreateElement(childElement.NodeName)
                        ' The element is appended only when the child reports success, so a child
                        ' that writes nothing leaves no empty element.
                        If childElement.WriteXml(newChild) Then
                            xmlNode.AppendChild(newChild)
                            valid = True
                        End If
                    End If
                Next
            End If

            Return valid
        End Function

        ''' <summary>
        ''' Joins control names from the topmost parent down, with no separator; form "Main", panel
        ''' "pnl" and button "btnOk" give "MainpnlbtnOk".
        ''' </summary>
        Protected Shared Function GetUniqueControlID(control As Control) As String
            If control.Parent Is Nothing Then
                Return control.Name
            Else
                Return GetUniqueControlID(control.Parent) & control.Name
            End If
        End Function

        ''' <summary>
        ''' Receives every attribute except ID and State; returning False stops ReadAttributes at
        ''' once.
        ''' </summary>
        Protected MustOverride Function ReadAttributeByName(attributeName As String, attributeValue As String) As Boolean

#End Region

#Region " Changes "

        ''' <summary>
        ''' Marks one child key as saved without recursing into the child or touching attributes. It
        ''' does nothing when the child is absent or already listed.
        ''' </summary>
        Protected Sub AcceptChild(childID As String)
            If _childList IsNot Nothing AndAlso
               _childList.ContainsKey(childID) Then
                If _lastChildKeysList Is Nothing Then
                    _lastChildKeysList = New List(Of String)
                Else
                    If _lastChildKeysList.Contains(childID) Then Exit Sub
                End If
                _lastChildKeysList.Add(childID)
            End If
        End Sub

#End Region

#Region " Clone "

        ''' <summary>
        ''' NodeName must be registered in Constants.NodeNameDictionary, since the copy is a new
        ''' instance of that registered type built with parnt as parent.
        ''' </summary>
        Friend Overridable Function Clone(parnt As BaseConfiguration) As BaseConfiguration
            Dim targetElement As BaseConfiguration = GetConfigurationObjectFromNodeName(parnt, NodeName)
            CloneValues(targetElement)
            Return targetElement
        End Function

        ''' <summary>
        ''' Copies live attributes, snapshot, children and saved keys, so the copy reports the same
        ''' HasModifications as the source as long as CloneAttribute keeps values equal.
        ''' </summary>
        Protected Sub CloneValues(targetElement As BaseConfiguration)
            If _attributeList IsNot Nothing Then
                targetElement._attributeList = New Dictionary(Of String, Object)
                For Each element As KeyValuePair(Of String, Object) In _attributeList
                    targetElement._attributeList(element.Key) = CloneAttribute(element.Key, element.Value)
                Next
            Else
                targetElement._attributeList = Nothing
            End If

            If _lastSavedAttributeList IsNot Nothing Then
                targetElement._lastSavedAttributeList = New Dictionary(Of String, Object)
                For Each element As KeyValuePair(Of String, Object) In _lastSavedAttributeList
                    targetElement._lastSavedAttributeList(element.Key) = CloneAttribute(element.Key, element.Value)
                Next
            Else
                targetElement._lastSavedAttributeList = Nothing
            End If

            If _childList IsNot Nothing Then
                targetElement._childList = New Dictionary(Of String, BaseConfiguration)
                For Each element As KeyValuePair(Of String, BaseConfiguration) In _childList
                    ' Each child is cloned with targetElement as its parent, so its Parent and
                    ' ConfigurationRoot come from the copy.
                    targetElement._childList(element.Key) = element.Value.Clone(targetElement)
                Next
            Else
                targetElement._childList = Nothing
            End If

            If _lastChildKeysList IsNot Nothing Then
                targetElement._lastChildKeysList = New List(Of String)
                For Each element As String In _lastChildKeysList
                    targetElement._lastChildKeysList.Add(element)
                Next
            Else
                targetElement._lastChildKeysList = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Used by AcceptChanges and CloneValues for every attribute value.
        ''' </summary>
        Protected MustOverride Function CloneAttribute(attributeName As String, attribute As Object) As Object

#End Region

#Region " Read/Write "

        Private Function ReadAttributes(xmlNode As XmlNode) As Boolean
            Dim valid As Boolean = True

            For Each xmlAttribute As XmlAttribute In xmlNode.Attributes
                Select Case xmlAttribute.Name
                    Case "ID"
                        ' An empty ID is not stored, which leaves the node keyed by NodeName in
                        ' ReadXml.
                        If Not String.IsNullOrEmpty(xmlAttribute.Value) Then
                            SetAttribute(xmlAttribute.Name, xmlAttribute.Value)
                        End If

                    ' Enum.Parse throws for a name that is not a ConfigurationElementState member.
                    Case "State"
                        SetAttribute("State", CType([Enum].Parse(GetType(ConfigurationElementState),
                                                                 xmlAttribute.Value), ConfigurationElementState))

                    Case Else
                        valid = ReadAttributeByName(xmlAttribute.Name, xmlAttribute.Value)
                End Select

                ' Stops at the first attribute the subclass rejects; later attributes stay unread.
                If Not valid Then Return False
            Next

            Return Me.AttributesAreValid
        End Function

        ''' <summary>
        ''' Returns False when there is nothing to write; WriteXml can still succeed through
        ''' children.
        ''' </summary>
        Private Function WriteAttributes(xmlNode As XmlNode) As Boolean
            If _attributeList Is Nothing OrElse _attributeList.Count = 0 Then Return False

            Dim valid As Boolean = True

            For Each attribute As KeyValuePair(Of String, Object) In _attributeList
                ' A boxed enum value is not Integer, so a State stored as
                ' ConfigurationElementState falls through to its own branch below.
                If TypeOf attribute.Value Is String OrElse
                   TypeOf attribute.Value Is Integer OrElse
                   TypeOf attribute.Value Is Boolean Then
                    WriteAttributeVale(xmlNode, attribute.Key, attribute.Value.ToString)
                ElseIf TypeOf attribute.Value Is Double Then
                    ' Doubles and dates are formatted with Constants.FormatProvider instead of the
                    ' current culture.
                    WriteAttributeVale(xmlNode, attribute.Key, CType(attribute.Value, Double).ToString(Constants.FormatProvider))
                ElseIf attribute.Key = "State" Then
                    If CType(attribute.Value, Integer) <> ConfigurationElementState.None Then WriteAttributeVale(xmlNode, attribute.Key, attribute.Value.ToString)
                ElseIf TypeOf attribute.Value Is CyriVikConnectionString Then
                    WriteAttributeVale(xmlNode, attribute.Key, CType(attribute.Value, CyriVikConnectionString).ConnectionStringForPresentation)
                ElseIf TypeOf attribute.Value Is Date Then
                    WriteAttributeVale(xmlNode, attribute.Key, CType(attribute.Value, Date).ToString(Constants.FormatProvider))
                Else
                    ' An attribute of any other type stops the loop, leaving later attributes
                    ' unwritten and the node reported as failed.
                    If IsDebugEnabled Then Log.Debug(String.Format("Unknown UserConfiguration attribute '{0}'.", attribute.Key))
                    valid = False
                End If
                If Not valid Then Exit For
            Next

            Return valid

        End Function

        ''' <summary>
        ''' Creates the XML attribute on first use, then overwrites its value.
        ''' </summary>
        Private Shared Sub WriteAttributeVale(xmlNode As XmlNode, attributeName As String, attributeValue As String)
            If xmlNode.Attributes(attributeName) Is Nothing Then
                xmlNode.Attributes.Append(xmlNode.OwnerDocument.CreateAttribute(attributeName))
            End If
            xmlNode.Attributes(attributeName).Value = attributeValue
        End Sub

#End Region

#Region " Utils "

        ''' <summary>
        ''' Connection strings and dates are compared by value. Every other type is compared by its
        ''' text, so Integer 5 and String "5" count as unchanged.
        ''' </summary>
        Private Shared Function HasAttributeChanged(attribute As Object, lastSavedAttribute As Object) As Boolean
            If TypeOf attribute Is CyriVikConnectionString Then
                If TypeOf lastSavedAttribute Is CyriVikConnectionString Then
                    Return CType(attribute, CyriVikConnectionString) <> CType(lastSavedAttribute, CyriVikConnectionString)
                Else
                    Return True
                End If

            ElseIf TypeOf attribute Is Date Then
                If TypeOf lastSavedAttribute Is Date Then
                    Return CType(attribute, Date) <> CType(lastSavedAttribute, Date)
                Else
                    Return True
                End If

            Else
                Return attribute.ToString <> lastSavedAttribute.ToString
            End If
        End Function

        Private Shared Function GetConfigurationObjectFromNodeName(parent As BaseConfiguration, xmlNodeName As String) As BaseConfiguration
            If Not Constants.NodeNameDictionary.ContainsKey(xmlNodeName) Then
                If parent.IsWarnEnabled Then parent.Log.WarnFormat("Unknown UserConfiguration node name '{0}'.", xmlNodeName)
                Return Nothing
            End If

            ' Builds the type registered for the element name, passing parent to its one-argument
            ' constructor.
            Return CType(Activator.CreateInstance(Constants.NodeNameDictionary(xmlNodeName), parent), BaseConfiguration)
        End Function

#End Region

    End Class

    Public MustInherit Class BaseConfigurationCollection
        Inherits BaseConfiguration

        Protected Sub New()
            MyBase.New()
        End Sub

        Protected Sub New(parent As BaseConfiguration)
            MyBase.New(parent)
        End Sub

#Region " Properties "

        ''' <summary>
        ''' Collections have no ID, and the setter discards the value, so the re-keying in the base
        ''' setter never runs for them.
        ''' </summary>
        Protected Overrides Property NodeID As String
            Get
                Return Nothing
            End Get
            Set
            End Set
        End Property

        ''' <summary>
        ''' An empty collection is invalid, so its parent's WriteXml leaves it out.
        ''' </summary>
        Protected Overrides ReadOnly Property IsValid As Boolean
            Get
                Return Children.Count > 0 AndAlso
                       MyBase.IsValid
            End Get
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' Compares each child's attribute as text and returns the first match in dictionary order,
        ''' or Nothing.
        ''' </summary>
        Protected Overridable Function FindChildByAttribute(attributeName As String, attributeValue As String) As BaseConfiguration
            For Each configElement As BaseConfiguration In Children.Values
                Dim attrValue As Object = configElement.GetAttribute(attributeName)
                If attrValue IsNot Nothing AndAlso attrValue.ToString = attributeValue Then
                    Return configElement
                End If
            Next
            Return Nothing
        End Function

#End Region

    End Class
End Namespace
