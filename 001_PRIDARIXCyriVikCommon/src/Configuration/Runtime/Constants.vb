' Holds shared lookups for the runtime configuration: a fixed en-US format provider, the XML
' element and attribute names, and a map from element name to the concrete configuration type for
' that element. The map is built on first access by reflection over this assembly and is then
' shared by all callers.
Imports System.Reflection

Namespace Configuration.Runtime
    Friend Class Constants

        ''' <summary>
        ''' A fixed en-US culture, independent of the culture of the current thread.
        ''' </summary>
        Friend Shared ReadOnly FormatProvider As IFormatProvider = New System.Globalization.CultureInfo("en-US")

        Private Shared _nodeNameDictionary As Dictionary(Of String, Type)
        Private Shared ReadOnly _nodeNameLock As New Object
        ''' <summary>
        ''' Uses double-checked locking. The outer test skips the lock once the map exists, the
        ''' inner test stops a second thread from building it again, and the map is only published
        ''' once it is complete. Each concrete subclass of BaseRuntimeConfiguration is created
        ''' through its parameterless constructor just to read NodeName, so a subclass without one
        ''' makes Activator throw. If two types share a NodeName, the later one stays in the map.
        ''' </summary>
        Friend Shared ReadOnly Property NodeNameDictionary() As Dictionary(Of String, Type)
            Get
                If _nodeNameDictionary Is Nothing Then
                    SyncLock _nodeNameLock
                        If _nodeNameDictionary Is Nothing Then
                            Dim map As New Dictionary(Of String, Type)

                            Dim basetype As Type = GetType(BaseRuntimeConfiguration)
                            Dim types() As Type = [Assembly].GetAssembly(GetType(Constants)).GetTypes
                            For Each childType As Type In types
                                If childType.IsSubclassOf(basetype) AndAlso Not (childType.IsAbstract) Then
                                    Dim elem As BaseRuntimeConfiguration = CType(Activator.CreateInstance(childType), BaseRuntimeConfiguration)
                                    map(elem.NodeName) = childType
                                End If
                            Next
                            _nodeNameDictionary = map
                        End If
                    End SyncLock
                End If
                Return _nodeNameDictionary
            End Get
        End Property

        ''' <summary>
        ''' Element names; each must match the NodeName of the class that reads and writes that
        ''' element.
        ''' </summary>
        Friend Class XmlNodeNames
            Friend Const RuntimeConfiguration As String = "RuntimeConfiguration"
            Friend Const ConnectionStrings As String = "ConnectionStrings"
            Friend Const GridViews As String = "GridViews"
            Friend Const GridView As String = "GridView"
            Friend Const GridViewColumns As String = "GridViewColumns"
            Friend Const GridViewColumn As String = "GridViewColumn"
            Friend Const ArticleShortCut As String = "ArticleShortCut"
            Friend Const ArticleShortCuts As String = "ArticleShortCuts"
            Friend Const PositionSetItem As String = "PositionSetItem"
            Friend Const PositionSet As String = "PositionSet"
            Friend Const PositionSets As String = "PositionSets"
        End Class

        Friend Class XmlAttributeNames
            Friend Const ID As String = "ID"
            ''' <summary>
            ''' Attribute through which ConnectionStringCollection finds the active entry.
            ''' </summary>
            Friend Const State As String = "State"
        End Class
    End Class
End Namespace
