' Keeps the named connection strings of the runtime configuration, reads and writes them under the
' ConnectionStrings XML node, and mirrors them into registered ToolStrip menus. Entries live in
' the base Children dictionary keyed by name, and GetActiveEntry finds the active one through its
' State attribute. Activate keeps a single entry Active by demoting the previous one. Every change
' through Add, Remove or Activate ends in RefreshMenuItemList, which rebuilds each registered
' drop-down from GetCompleteList or GetPartialList. When no stored entry is the default, lists
' show a default entry built from the configuration root without adding it, and a menu click hands
' the chosen entry to the configuration root for activation.
Imports System.Xml
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Localisation

Namespace Configuration.Runtime
    Public Class ConnectionStringCollection
        Inherits BaseRuntimeConfigurationCollection

        ''' <summary>
        ''' Drop-down length used by AssignConnectionChangeMenu; a count of zero in a MenuItemEntry
        ''' means the complete list instead.
        ''' </summary>
        Private Const NUMBER_OF_MENU_ITEMS As Integer = 25
        ''' <summary>
        ''' Registered menus. The list is created by the first AddToolStripMenu call and is Nothing
        ''' until then, which FindMenuItemEntry and RefreshMenuItemList both check.
        ''' </summary>
        Private _menuItemList As List(Of MenuItemEntry)

        ''' <summary>
        ''' Settings of one registered menu: the parent item whose drop-down is rebuilt, how many
        ''' entries to show (0 for all), whether the complete list leaves out the active entry, and
        ''' the Click handler attached to every generated item.
        ''' </summary>
        Private Class MenuItemEntry
            Public ReadOnly BaseMenuItem As ToolStripMenuItem
            Public ReadOnly NumberOfItems As Integer
            Public ReadOnly ExcludeActive As Boolean
            Public ReadOnly Handler As EventHandler
            Public Sub New(ByVal menuItem As ToolStripMenuItem, _
                           ByVal itemCount As Integer, _
                           ByVal exclActive As Boolean, _
                           ByVal eventHandler As EventHandler)
                Me.BaseMenuItem = menuItem
                Me.NumberOfItems = itemCount
                Me.ExcludeActive = exclActive
                Me.Handler = eventHandler
            End Sub
        End Class

        Public Sub New()
        End Sub

        Public Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub

        ''' <summary>
        ''' Stores a default entry only if none exists yet. It becomes Active with the current time
        ''' when nothing is active, otherwise only Enabled. Add throws if its name or connection
        ''' string is already taken.
        ''' </summary>
        Friend Sub InitDefaultConnection()
            If Not HasDefaultElement Then
                Dim con As ConnectionString = ConnectionString.CreateDefaultConnectionString(Me)
                If HasActiveElement Then
                    con.State = ConfigurationElementState.Enabled
                Else
                    con.LastActivated = DateTime.Now()
                    con.State = ConfigurationElementState.Active
                End If
                Me.Add(con)
            End If
        End Sub

        ''' <summary>
        ''' Returns False without changing anything if the node is not ConnectionStrings. Otherwise
        ''' the existing entries and attributes are cleared and accepted before ReadXml. The second
        ''' AcceptChanges runs only when ReadXml reports success.
        ''' </summary>
        Friend Overloads Function InitFromXml(ByVal xmlNode As XmlNode) As Boolean
            If xmlNode.Name <> Constants.XmlNodeNames.ConnectionStrings Then
                Return False
            End If

            Children.Clear()
            ClearAttributes()
            [AcceptChanges]()
            Dim result As Boolean = ReadXml(xmlNode)
            If result Then
                [AcceptChanges]()
            End If

            Return result
        End Function

        Friend Overloads Function WriteToXml(ByVal xmlNode As XmlNode) As Boolean
            If xmlNode.Name <> Constants.XmlNodeNames.ConnectionStrings Then
                Return False
            End If
            ' RemoveAll drops the node's existing child nodes and attributes, so the written
            ' content replaces what was there instead of being appended.
            xmlNode.RemoveAll()
            Return WriteXml(xmlNode)
        End Function

        ''' <summary>
        ''' Attaches the standard switch menu: up to 25 entries, the active one included and
        ''' checked, with clicks routed to HandleMenuItem_Click.
        ''' </summary>
        Public Sub AssignConnectionChangeMenu(ByVal menuItem As ToolStripMenuItem)
            AddToolStripMenu(menuItem, NUMBER_OF_MENU_ITEMS, AddressOf HandleMenuItem_Click)
        End Sub

        Public Sub AddToolStripMenu(ByVal menuItem As ToolStripMenuItem, ByVal numberOfItems As Integer, ByVal handler As EventHandler)
            AddToolStripMenu(menuItem, numberOfItems, False, handler)
        End Sub

        ''' <summary>
        ''' Registering the same menu item a second time is ignored, so the first count, flag and
        ''' handler stay in force. A new registration fills its drop-down at once.
        ''' </summary>
        Public Sub AddToolStripMenu(ByVal menuItem As ToolStripMenuItem, ByVal numberOfItems As Integer, ByVal excludeActive As Boolean, ByVal handler As EventHandler)
            If _menuItemList Is Nothing Then
                _menuItemList = New List(Of MenuItemEntry)
            End If
            If FindMenuItemEntry(menuItem) <> -1 Then
                Return
            End If
            Dim el As MenuItemEntry = New MenuItemEntry(menuItem, numberOfItems, excludeActive, handler)
            _menuItemList.Add(el)
            RefreshMenuItemList(el)
        End Sub

        Public Overrides ReadOnly Property NodeName() As String
            Get
                Return Constants.XmlNodeNames.ConnectionStrings
            End Get
        End Property

        Protected Overrides ReadOnly Property AttributesAreValid() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Current() As CyriVikConnectionString
            Get
                Return CurrentConnection.CyriVikConnectionString
            End Get
        End Property

        ''' <summary>
        ''' Returns the Active entry. When no entry is active, it returns a new default entry built
        ''' from the configuration root. That fallback is created anew on every call and is never
        ''' added to Children.
        ''' </summary>
        Public ReadOnly Property CurrentConnection() As ConnectionString
            Get
                Dim con As ConnectionString = GetActiveEntry()
                If con Is Nothing Then
                    con = ConnectionString.CreateDefaultConnectionString(ConfigurationRoot)
                End If
                Return con
            End Get
        End Property

        ''' <summary>
        ''' Counts stored entries only; the temporary default that GetCompleteList may add is not
        ''' included.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Children.Count
            End Get
        End Property

        Public Function ContainsName(ByVal name As String) As Boolean
            Return ContainsName(name, Nothing)
        End Function

        ''' <summary>
        ''' True only when the name is a key and the stored entry is not ignoreConnectionString, so
        ''' an entry's own name can be excluded from the check.
        ''' </summary>
        Public Function ContainsName(ByVal name As String, ByVal ignoreConnectionString As ConnectionString) As Boolean
            If Not Children.ContainsKey(name) Then
                Return False
            End If
            Return Not Children(name).Equals(ignoreConnectionString)
        End Function

        Public Function ContainsConnectionString(ByVal connectionString As CyriVikConnectionString) As ConnectionString
            Return ContainsConnectionString(connectionString, Nothing)
        End Function

        ''' <summary>
        ''' Returns the first entry with an equal CyriVikConnectionString, skipping
        ''' ignoreConnectionString, or Nothing.
        ''' </summary>
        Public Function ContainsConnectionString(ByVal connectionString As CyriVikConnectionString, ByVal ignoreConnectionString As ConnectionString) As ConnectionString
            ' Compares with the = operator of CyriVikConnectionString. When several entries match,
            ' the first one in the dictionary's enumeration wins.
            For Each el As ConnectionString In Children.Values
                If el.CyriVikConnectionString = connectionString Then
                    If ignoreConnectionString Is Nothing OrElse Not el.Equals(ignoreConnectionString) Then
                        Return el
                    End If
                End If
            Next
            Return Nothing
        End Function

        Public Overloads Function GetCompleteList() As List(Of ConnectionString)
            Return GetCompleteList(False)
        End Function

        ''' <summary>
        ''' If no stored entry is the default and the configuration root has an initial connection
        ''' string, a temporary default entry is added first. It follows the same Active/Enabled
        ''' rule as InitDefaultConnection and is included even when excludeActive is True.
        ''' Everything is then sorted with ConnectionString.GetComparer, so the order of insertion
        ''' does not matter.
        ''' </summary>
        Public Overloads Function GetCompleteList(ByVal excludeActive As Boolean) As List(Of ConnectionString)
            Dim result As New List(Of ConnectionString)
            If Not HasDefaultElement AndAlso Not ConfigurationRoot.InitialConnectionString Is Nothing Then
                Dim con As ConnectionString = ConnectionString.CreateDefaultConnectionString(ConfigurationRoot)
                If HasActiveElement Then
                    con.State = ConfigurationElementState.Enabled
                Else
                    con.LastActivated = DateTime.Now()
                    con.State = ConfigurationElementState.Active
                End If
                result.Add(con)
            End If
            For Each elem As ConnectionString In Children.Values
                If Not excludeActive OrElse Not elem.IsActive Then
                    result.Add(elem)
                End If
            Next
            result.Sort(ConnectionString.GetComparer())
            Return result
        End Function

        ''' <summary>
        ''' Takes the first numberOfItems entries of the sorted complete list, with the active entry
        ''' included. Example: with 5 entries, numberOfItems 3 gives the first 3. A negative count
        ''' never equals counter, so all entries are returned, and 0 returns an empty list.
        ''' </summary>
        Public Function GetPartialList(ByVal numberOfItems As Integer) As List(Of ConnectionString)
            Dim result As New List(Of ConnectionString)
            Dim counter As Integer = 0
            For Each el As ConnectionString In GetCompleteList()
                If counter = numberOfItems Then Exit For
                result.Add(el)
                counter += 1
            Next
            Return result
        End Function

        ''' <summary>
        ''' Builds an Enabled entry that belongs to this collection and stores it. Any exception,
        ''' including the duplicate checks in Add(ConnectionString), is swallowed and yields
        ''' Nothing.
        ''' </summary>
        Public Function Add(ByVal name As String, ByVal connectionString As CyriVikConnectionString) As ConnectionString
            Try
                Dim con As ConnectionString = NewConnectionString()
                con.SetName(name)
                con.SetCyriVikConnectionString(connectionString)
                con.State = ConfigurationElementState.Enabled
                Return Add(con)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Precondition: the entry's Parent must be this collection, for example an entry made by
        ''' NewConnectionString. A duplicate name and a duplicate connection string each throw an
        ''' ApplicationException before anything is stored. Registered menus are rebuilt after the
        ''' entry is stored.
        ''' </summary>
        Public Function Add(ByVal connectionString As ConnectionString) As ConnectionString
            If Not Equals(connectionString.Parent) Then
                Throw New ApplicationException(String.Format("The connection string '{0}' that shall be added does not belong to this collection.", connectionString.Name))
            End If
            If ContainsName(connectionString.Name) Then
                Throw New ApplicationException(String.Format("Double entry '{0}' for ConnectionString name.", connectionString.Name))
            ElseIf ContainsConnectionString(connectionString.CyriVikConnectionString) IsNot Nothing Then
                Throw New ApplicationException(String.Format("Double ConnectionString entry for name '{0}'.", connectionString.Name))
            End If
            Children(connectionString.Name) = connectionString
            RefreshMenuItemList()
            Return connectionString
        End Function

        ''' <summary>
        ''' Accepts an entry of this collection that is stored under its name, or an entry without a
        ''' parent only if it IsDefault; anything else returns False with no changes. The previously
        ''' Active entry is demoted to Enabled first, so only one entry stays Active. The new entry
        ''' then gets the Active state and a fresh LastActivated, and the menus are rebuilt.
        ''' </summary>
        Friend Function Activate(ByVal connectionString As ConnectionString) As Boolean
            If Not connectionString.Parent Is Nothing Then
                If Not connectionString.Parent.Equals(Me) Then
                    Return False
                ElseIf Not Children.ContainsKey(connectionString.Name) Then
                    Return False
                End If
            ElseIf Not connectionString.IsDefault Then
                Return False
            End If

            Dim current As ConnectionString = GetActiveEntry()
            If Not current Is Nothing Then current.State = ConfigurationElementState.Enabled
            connectionString.State = ConfigurationElementState.Active
            connectionString.LastActivated = DateTime.Now()
            RefreshMenuItemList()
            Return True
        End Function

        ''' <summary>
        ''' The new entry knows its parent but is not stored; call Add to keep it.
        ''' </summary>
        Public Function NewConnectionString() As ConnectionString
            Return New ConnectionString(Me) With {.State = ConfigurationElementState.Enabled}
        End Function

        Public ReadOnly Property HasActiveElement() As Boolean
            Get
                Return GetActiveEntry() IsNot Nothing
            End Get
        End Property

        ''' <summary>
        ''' Scans the stored entries and returns True at the first one that reports IsDefault.
        ''' </summary>
        Private ReadOnly Property HasDefaultElement() As Boolean
            Get
                For Each child As ConnectionString In Children.Values
                    If child.IsDefault Then
                        Return True
                    End If
                Next
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The collection node has no attributes of its own, so every attribute name is reported as
        ''' not handled.
        ''' </summary>
        Protected Overrides Function ReadAttributeByName(ByVal attributeName As String, ByVal attributeValue As String) As Boolean
            Return False
        End Function

        Protected Overrides Function CloneAttribute(ByVal attributeName As String, ByVal attribute As Object) As Object
            Return attribute
        End Function

        ''' <summary>
        ''' Looks up the child whose State attribute equals the text of
        ''' ConfigurationElementState.Active. Returns Nothing when no entry is active.
        ''' </summary>
        Private Function GetActiveEntry() As ConnectionString
            Dim result As Object = FindChildByAttribute(Constants.XmlAttributeNames.State, ConfigurationElementState.Active.ToString())
            If result Is Nothing Then
                Return Nothing
            End If
            Return CType(result, ConnectionString)
        End Function

        ''' <summary>
        ''' Returns the index of the registration for menuItem, or -1 when it is not registered or
        ''' no menu has been registered yet.
        ''' </summary>
        Private Function FindMenuItemEntry(ByVal menuItem As ToolStripMenuItem) As Integer
            If _menuItemList Is Nothing Then
                Return -1
            End If

            For i As Integer = 0 To _menuItemList.Count - 1
                If _menuItemList.Item(i).BaseMenuItem.Equals(menuItem) Then
                    Return i
                End If
            Next

            Return -1
        End Function

        ''' <summary>
        ''' Refuses entries of another collection and entries whose name maps to a different object,
        ''' so a different entry with the same name cannot remove the stored one.
        ''' </summary>
        Public Function Remove(ByVal connectionString As ConnectionString) As Boolean
            If Not Equals(connectionString.Parent) OrElse Not Children.ContainsKey(connectionString.Name) OrElse Not Children.Item(connectionString.Name).Equals(connectionString) Then
                Return False
            End If
            Children.Remove(connectionString.Name)
            RefreshMenuItemList()
            Return True
        End Function

        ''' <summary>
        ''' Rebuilds every registered menu; it does nothing while no menu is registered.
        ''' </summary>
        Public Sub RefreshMenuItemList()
            If _menuItemList IsNot Nothing Then
                For Each entry As MenuItemEntry In _menuItemList
                    RefreshMenuItemList(entry)
                Next
            End If
        End Sub

        ''' <summary>
        ''' The drop-down is cleared and rebuilt from scratch. A NumberOfItems of 0 selects the
        ''' complete list and honours ExcludeActive; any other count uses GetPartialList, which does
        ''' not take ExcludeActive. Each item is checked when its entry is active, and it carries
        ''' the entry in Tag for the click handler.
        ''' </summary>
        Private Sub RefreshMenuItemList(ByVal itemEntry As MenuItemEntry)
            itemEntry.BaseMenuItem.DropDownItems.Clear()
            Dim items As List(Of ConnectionString)
            If itemEntry.NumberOfItems = 0 Then
                items = GetCompleteList(itemEntry.ExcludeActive)
            Else
                items = GetPartialList(itemEntry.NumberOfItems)
            End If
            For Each connectionString As ConnectionString In items
                Dim mi As ToolStripMenuItem = New ToolStripMenuItem(connectionString.Name)
                mi.Name = "lzkMenuItem"
                mi.Checked = connectionString.IsActive
                mi.Tag = connectionString
                AddHandler mi.Click, itemEntry.Handler
                itemEntry.BaseMenuItem.DropDownItems.Add(mi)
            Next
        End Sub

        ''' <summary>
        ''' Expects a ToolStripMenuItem built by RefreshMenuItemList, whose Tag holds the entry.
        ''' Clicking the entry that is already active does nothing; otherwise activation goes
        ''' through the configuration root.
        ''' </summary>
        Public Sub HandleMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim connectionString As ConnectionString = CType(CType(sender, ToolStripMenuItem).Tag, ConnectionString)
            If Not connectionString.IsActive Then
                ConfigurationRoot.ActivateConnectionString(connectionString)
            End If
        End Sub
    End Class
End Namespace
