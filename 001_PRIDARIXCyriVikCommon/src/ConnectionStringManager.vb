' Tracks which configured connection string is active through the user config's
' LastUsedConnection, and lists the connection strings as checkable drop-down items under
' registered ToolStripMenuItems. Menus are rebuilt from the app config's connection string section
' whenever one is registered or RefreshMenuItemList is called. A switch made through
' ActivateConnectionString passes the registered DatabaseChangingDelegate handlers to a
' DatabaseChangingArgs and runs its Prepare, Execute and Commit steps in turn, stopping as soon as
' CanContinue is false. Connection names are compared case-insensitively throughout.
Imports System.Windows.Forms

Imports PRIDARIX.CyriVik.Common.Configuration.AppConfig
Imports PRIDARIX.CyriVik.Common.Configuration.UserConfigNeu

Public Class ConnectionStringManager

    Private ReadOnly _appconfig As AppConfig
    Private ReadOnly _userConfig As UserConfig
    ''' <summary>
    ''' Registered menus, in the order they were added; each one is rebuilt on every refresh.
    ''' </summary>
    Private _menuItemList As New List(Of MenuItemEntry)

    ''' <summary>
    ''' NumberOfItems 0 means the full sorted list, where ExcludeActive applies; any other value
    ''' lists the first entries in config order and ignores ExcludeActive.
    ''' </summary>
    Private Class MenuItemEntry
        Public ReadOnly BaseMenuItem As ToolStripMenuItem
        Public ReadOnly NumberOfItems As Integer
        Public ReadOnly ExcludeActive As Boolean
        Public ReadOnly Handler As EventHandler

        Public Sub New(menuItem As ToolStripMenuItem,
                       itemCount As Integer,
                       exclActive As Boolean,
                       eventHandler As EventHandler)

            BaseMenuItem = menuItem
            NumberOfItems = itemCount
            ExcludeActive = exclActive
            Handler = eventHandler

        End Sub
    End Class

    ''' <summary>
    ''' Keyed by the delegate (its object and method), so the same handler is held once and an object's
    ''' handlers are added and removed one by one.
    ''' </summary>
    Private ReadOnly _changeDataBaseDelegates As New Dictionary(Of Object, DatabaseChangingDelegate)

    Public Sub New(appconfig As AppConfig, userConfig As UserConfig)
        _appconfig = appconfig
        _userConfig = userConfig
    End Sub

    ''' <summary>
    ''' The clone gets its own dictionary and list, so later registrations on one manager do not
    ''' reach the other; the MenuItemEntry objects are shared, so both refresh the same menus.
    ''' </summary>
    Public Function Clone(appconfig As AppConfig, userConfig As UserConfig) As ConnectionStringManager
        Dim baseClone As New ConnectionStringManager(appconfig, userConfig)

        For Each entry In _changeDataBaseDelegates
            baseClone._changeDataBaseDelegates.Add(entry.Key, entry.Value)
        Next
        baseClone._menuItemList.AddRange(_menuItemList)
        Return baseClone
    End Function

    Friend Function Activate(connectionString As ConnectionString) As Boolean
        Activate(connectionString, True)
    End Function

    ''' <summary>
    ''' Stamps LastActivated and stores the name as last used. GetCompleteList passes refreshList
    ''' False because a refresh would call GetCompleteList again and recurse.
    ''' </summary>
    Private Function Activate(connectionString As ConnectionString, refreshList As Boolean) As Boolean
        connectionString.LastActivated = DateTime.Now
        _userConfig.LastUsedConnection = connectionString.Name
        If refreshList Then _
           RefreshMenuItemList(Me, Nothing)
    End Function

    ''' <summary>
    ''' Returns the index of the first entry whose BaseMenuItem equals menuItem, or -1 if there is
    ''' none.
    ''' </summary>
    Private Function FindMenuItemEntry(menuItem As ToolStripMenuItem) As Integer
        If _menuItemList Is Nothing Then
            Return -1
        End If
        For i As Integer = 0 To _menuItemList.Count - 1
            If _menuItemList(i).BaseMenuItem.Equals(menuItem) Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Drops every earlier registration, then lists all connections under menuItem with the
    ''' internal click handler that switches connections.
    ''' </summary>
    Public Sub AssignConnectionChangeMenu(menuItem As ToolStripMenuItem)
        _menuItemList.Clear()
        AddToolStripMenu(menuItem, 0, AddressOf HandleMenuItem_Click)
    End Sub

    Private Sub AddToolStripMenu(menuItem As ToolStripMenuItem,
                         numberOfItems As Integer,
                         handler As EventHandler)

        AddToolStripMenu(menuItem, numberOfItems, False, handler)
    End Sub



    ''' <summary>
    ''' A repeated registration is ignored even if its count, flag or handler differ, so the first
    ''' settings stay; a new entry is filled at once.
    ''' </summary>
    Public Sub AddToolStripMenu(menuItem As ToolStripMenuItem,
                         numberOfItems As Integer,
                         excludeActive As Boolean,
                         handler As EventHandler)

        ' Do NOT add the same ToolStripMenuItem twice

        If FindMenuItemEntry(menuItem) > -1 Then
            Return
        End If

        Dim entry As New MenuItemEntry(menuItem,
                                       numberOfItems,
                                       excludeActive,
                                       handler)
        _menuItemList.Add(entry)

        ' Update the ToolStripMenu.

        RefreshMenuItemList(entry)

    End Sub

    ''' <summary>
    ''' Has the EventHandler signature, so it can be wired directly to events; it rebuilds every
    ''' registered menu.
    ''' </summary>
    Public Sub RefreshMenuItemList(sender As Object, args As EventArgs)

        If _menuItemList IsNot Nothing Then
            For Each itemEntry In _menuItemList
                RefreshMenuItemList(itemEntry)
            Next
        End If

    End Sub

    ''' <summary>
    ''' "Test" and "TEST" count as the same name.
    ''' </summary>
    Public Function IsActiveConnection(con As ConnectionString) As Boolean
        Return _userConfig.LastUsedConnection.Equals(con.Name, StringComparison.OrdinalIgnoreCase)

    End Function

    ''' <summary>
    ''' Each item's Tag holds its ConnectionString, which HandleMenuItem_Click reads back; only the
    ''' active connection is checked.
    ''' </summary>
    Private Sub RefreshMenuItemList(itemEntry As MenuItemEntry)
        itemEntry.BaseMenuItem.DropDownItems.Clear()
        Dim list As List(Of ConnectionString)
        If itemEntry.NumberOfItems = 0 Then
            list = GetCompleteList(itemEntry.ExcludeActive)
        Else
            list = GetPartialList(itemEntry.NumberOfItems)
        End If
        For Each con In list
            Dim menuItem As New ToolStripMenuItem(con.Name)

            menuItem.Name = "lzkMenuItem"
            menuItem.Checked = _userConfig.LastUsedConnection.Equals(con.Name,
                                                                     StringComparison.OrdinalIgnoreCase)
            menuItem.Tag = con
            AddHandler menuItem.Click, itemEntry.Handler
            itemEntry.BaseMenuItem.DropDownItems.Add(menuItem)
        Next
    End Sub

    ''' <summary>
    ''' A click on the connection that is already active does nothing; the Boolean result of the
    ''' switch is not used here.
    ''' </summary>
    Private Sub HandleMenuItem_Click(sender As Object, e As EventArgs)
        Dim con = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, ConnectionString)
        If IsActiveConnection(con) Then Return
        ActivateConnectionString(con)
    End Sub
    Public Function GetCompleteList() As List(Of ConnectionString)
        Return GetCompleteList(False)
    End Function



    ''' <summary>
    ''' If the section has no default element, one is created, and it becomes active without a menu
    ''' refresh when the last used name matches no entry. The result is sorted with
    ''' ConnectionString.GetComparer.
    ''' </summary>
    Private Function GetCompleteList(excludeActive As Boolean) As List(Of ConnectionString)
        Dim current As List(Of ConnectionString) = New List(Of ConnectionString)()
        Dim def As ConnectionString
        If Not _appconfig.ConnectionStringSection.HasDefaultElement Then
            def = _appconfig.ConnectionStringSection.CreateDefaultConnectionString
            ' Falls (dummer Weise) kein que vorhanden ist,
            ' aber das Tool über /csm aufgerufen wurde,
            ' wird hier der Standardwert eingetragen.
            If (Not HasActiveElement) Then
                Activate(def, False)
            End If
        End If
        For Each con In _appconfig.ConnectionStringSection.ConnectionStrings
            If excludeActive AndAlso con.Name.Equals(_userConfig.LastUsedConnection,
                                                     StringComparison.OrdinalIgnoreCase) Then
                Continue For
            End If
            current.Add(con)
        Next
        current.Sort(ConnectionString.GetComparer)

        Return current
    End Function

    Private ReadOnly Property HasActiveElement As Boolean
        Get
            Return ActiveEntry IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Looks up the section by the last used name; Nothing when no entry has that name.
    ''' </summary>
    Private ReadOnly Property ActiveEntry As ConnectionString
        Get
            Dim con =
                _appconfig.ConnectionStringSection(_userConfig.LastUsedConnection)
            If con Is Nothing Then
                Return Nothing
            End If
            Return con
        End Get
    End Property

    ''' <summary>
    ''' Entries keep config order, unsorted. With numberOfItems 3 and 5 entries, the loop stops
    ''' after 3; with 2 entries, both come back. A negative count never equals count, so every entry
    ''' is returned.
    ''' </summary>
    Private Function GetPartialList(numberOfItems As Integer) As List(Of ConnectionString)
        Dim current As New List(Of ConnectionString)
        Dim count As Integer = 0

        For Each con In _appconfig.ConnectionStringSection.ConnectionStrings
            If count = numberOfItems Then Exit For
            current.Add(con)
            count += 1
        Next
        Return current
    End Function

    ''' <summary>
    ''' Falls back in order: the active entry, then the section's default element, then a newly
    ''' created default.
    ''' </summary>
    Public ReadOnly Property CurrentConnection As ConnectionString
        Get
            Dim con As ConnectionString = ActiveEntry
            If con IsNot Nothing Then Return con
            If _appconfig.ConnectionStringSection.HasDefaultElement Then
                Return _appconfig.ConnectionStringSection.DefaultElement
            End If
            Return _appconfig.ConnectionStringSection.CreateDefaultConnectionString
        End Get
    End Property

    ''' <summary>
    ''' The delegate serves as both key and value; adding one already held is a no-op.
    ''' </summary>
    Public Sub AddDatabaseChangingHandler(handler As DatabaseChangingDelegate)
        If Not _changeDataBaseDelegates.ContainsKey(handler) Then
            _changeDataBaseDelegates(handler) = handler
        End If
    End Sub

    Public Sub RemoveDatabaseChangingHandler(handler As DatabaseChangingDelegate)
        If _changeDataBaseDelegates.ContainsKey(handler) Then
            _changeDataBaseDelegates.Remove(handler)
        End If
    End Sub

    ''' <summary>
    ''' The Using block disposes args on every path, including the early returns. False comes back
    ''' when Prepare or Execute clears CanContinue; otherwise the result is True only if the state
    ''' after Commit is Commited.
    ''' </summary>
    Public Function ActivateConnectionString(newConnectionString As ConnectionString) As Boolean
        Dim result = False

        Using args As New DatabaseChangingArgs(Me, _changeDataBaseDelegates, newConnectionString)
            args.Prepare()
            If Not args.CanContinue Then Return False

            args.Execute()
            If Not args.CanContinue Then Return False

            args.Commit()
            result = (args.State = DatabaseChangingState.Commited)
        End Using

        Return result

    End Function

End Class
