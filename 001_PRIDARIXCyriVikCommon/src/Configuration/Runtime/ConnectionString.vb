' Holds one named database connection entry. Its ID is the name, with the reserved ID "Default"
' shown under a localized name. Its attributes hold a CyriVikConnectionString, a last-activated
' date, a user-defined flag and the inherited State. ReadAttributeByName parses these attributes
' from text, and CloneAttribute builds fresh copies of them. SetName and
' SetCyriVikConnectionString check for uniqueness against the parent ConnectionStringCollection
' and throw UserErrorException on a clash. The shared factories build the Default entry from the
' root's initial connection string, and the nested comparer sorts Default first, then the most
' recently activated entries.
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports Resources = PRIDARIX.CyriVik.Localisation.Properties.Resources

Namespace Configuration.Runtime

    ''' <summary>
    ''' With this class we can handle the new runtimeconfig. xml file.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ConnectionString
        Inherits BaseRuntimeConfiguration

        Private Const KEY_CONNECTION_STRING As String = "ConnectionString"
        Private Const KEY_LAST_ACTIVATED_DATE As String = "LastActivated"
        ''' <summary>
        ''' This ID is reserved for the entry built by CreateDefaultConnectionString. IsDefault,
        ''' Name, SetName and the comparer all test against it.
        ''' </summary>
        Private Const NAME_DEFAULT As String = "Default"

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub

        Public Shadows Property CyriVikConnectionString As CyriVikConnectionString
            Get
                ' The attribute must hold a CyriVikConnectionString or Nothing, or DirectCast
                ' throws.
                Return DirectCast(GetAttribute(KEY_CONNECTION_STRING), CyriVikConnectionString)
            End Get
            Set(ByVal value As CyriVikConnectionString)
                SetAttribute(KEY_CONNECTION_STRING, value)
            End Set
        End Property

        ''' <summary>
        ''' Read-only property for the ConnectionStrings name.
        ''' </summary>
        ''' <value>The name of this ConStr.</value>
        Public ReadOnly Property Name() As String
            Get
                If Me.NodeID = NAME_DEFAULT Then
                    ' For the Default entry, Name returns the localized resource text, so Name and
                    ' the node ID differ only for that entry.
                    Return Resources.LZK_DefaultElementName
                Else
                    Return Me.NodeID
                End If
            End Get
        End Property

        Private Shadows Property NodeID As String
            Get
                Return MyBase.NodeID
            End Get
            Set(value As String)
                MyBase.NodeID = value
            End Set
        End Property
        Private Const Key_IS_USER_DEFINED As String = "IsUserDefined"
        Public Property IsUserDefined As Boolean
            Get
                Dim value As Object = GetAttribute(Key_IS_USER_DEFINED)
                ' A missing attribute reads as False.
                If value Is Nothing Then Return False Else Return CBool(value)
            End Get
            Set(value As Boolean)
                SetAttribute(Key_IS_USER_DEFINED, value)
            End Set
        End Property
        Public Property LastActivated As Date
            Get
                Dim value As Object = GetAttribute(KEY_LAST_ACTIVATED_DATE)
                ' A missing attribute returns Nothing, which for Date is its minimum value. The
                ' comparer therefore places never-activated entries after activated ones.
                If value Is Nothing Then Return Nothing Else Return CDate(value)
            End Get
            Set(value As Date)
                SetAttribute(KEY_LAST_ACTIVATED_DATE, value)
            End Set
        End Property

        Public ReadOnly Property LastActivatedString As String
            Get
                Dim value As Object = GetAttribute(KEY_LAST_ACTIVATED_DATE)
                ' A missing date gives an empty string. Otherwise the date is formatted with the
                ' current culture.
                If value Is Nothing Then Return String.Empty Else Return CDate(value).ToString
            End Get
        End Property
        ''' <summary>
        ''' Shows if this connection string is default
        ''' </summary>
        ''' <value>Returns true when the node ID equals NAME_DEFAULT</value>
        Public ReadOnly Property IsDefault() As Boolean
            Get
                Return (Me.NodeID = NAME_DEFAULT)
            End Get
        End Property
        Public ReadOnly Property IsActive As Boolean
            Get
                ' A missing State attribute reads as None, so such an entry is not active.
                Return State = ConfigurationElementState.Active
            End Get
        End Property

        Public Sub SetName(name As String)
            ' Renaming the Default entry is silently ignored.
            If Me.NodeID = NAME_DEFAULT Then Return ' default element may not be changed
            ' An unchanged name returns before the parent is checked or refreshed.
            If Me.NodeID = name Then Return 'idiot user
            ' The uniqueness check runs only when there is a parent. A detached entry can take any
            ' name.
            If Parent IsNot Nothing AndAlso DirectCast(Parent, ConnectionStringCollection).ContainsName(name, Me) Then Throw New UserErrorException(
                String.Format(Resources.LZK_ConnectionStringName_Exists, name))

            NodeID = name
            ' After a rename the parent's menu item list is rebuilt. A detached entry only changes
            ' its ID.
            If Parent IsNot Nothing Then DirectCast(Parent, ConnectionStringCollection).RefreshMenuItemList()
        End Sub
        Public Sub SetCyriVikConnectionString(ByVal connectionStringValue As CyriVikConnectionString)
            ' The parent's lookup returns the entry that already holds this connection, or
            ' Nothing. A detached entry is never checked.
            Dim conString As ConnectionString = If(Parent Is Nothing,
                                                   Nothing,
                                                   DirectCast(Parent, ConnectionStringCollection).ContainsConnectionString(connectionStringValue, Me))
            ' The message names the existing entry that clashes, not this one.
            If conString IsNot Nothing Then Throw New UserErrorException(String.Format(Resources.LZK_ConnectionStringEntry_Exists, conString.Name))
            Me.CyriVikConnectionString = connectionStringValue
            ' The entry is flagged as user-defined exactly when the given value's AddMissingValues
            ' is False.
            IsUserDefined = Not connectionStringValue.AddMissingValues
        End Sub


        Friend Shared Function CreateDefaultConnectionString(parent As ConnectionStringCollection) As ConnectionString
            Return CreateDefaultConnectionString(parent, parent.ConfigurationRoot)
        End Function
        Friend Shared Function CreateDefaultConnectionString(configurationRoot As RuntimeConfiguration) As ConnectionString
            Return CreateDefaultConnectionString(Nothing, configurationRoot)
        End Function
        ''' <summary>
        ''' Both Friend overloads end up here, either with a parent or with only a root.
        ''' </summary>
        Private Shared Function CreateDefaultConnectionString(parent As ConnectionStringCollection, configurationRoot As RuntimeConfiguration) As ConnectionString
            Dim conStr As ConnectionString
            If parent Is Nothing Then
                conStr = New ConnectionString()
                ' A detached entry gets its root assigned directly. Both branches then rely on
                ' conStr.ConfigurationRoot being set when the initial connection string is read.
                conStr.ConfigurationRoot = configurationRoot
            Else
                conStr = New ConnectionString(parent)
            End If
            ' This ID makes IsDefault True, makes Name return the localized text and makes SetName
            ' a no-op.
            conStr.NodeID = NAME_DEFAULT 'Default Element
            conStr.CyriVikConnectionString = CyriVikConnectionString.GetCustomConnection(conStr.ConfigurationRoot.InitialConnectionString, True)
            Return conStr
        End Function

        Public Shared Function GetComparer() As IComparer(Of ConnectionString)
            Return New ConnectionStringComparer
        End Function
        Public Class ConnectionStringComparer
            Implements IComparer(Of ConnectionString)

            ''' <summary>
            ''' Default sorts before any other entry. Then later activation comes first: if x was
            ''' activated later than y, the result is -1 and x goes first. Equal dates fall back to
            ''' an ordinal comparison of Name. Nothing arguments throw.
            ''' </summary>
            Public Function Compare(x As ConnectionString, y As ConnectionString) As Integer Implements IComparer(Of ConnectionString).Compare
                If x.IsDefault AndAlso Not y.IsDefault Then Return -1
                If Not x.IsDefault AndAlso y.IsDefault Then Return 1
                If x.LastActivated < y.LastActivated Then Return 1
                If x.LastActivated > y.LastActivated Then Return -1
                ' same date
                Return String.Compare(x.Name, y.Name, StringComparison.Ordinal)
            End Function
        End Class
#Region " Read data from xml "
        ''' <summary>
        ''' Has to be overwritten in the relevant children
        ''' </summary>
        ''' <param name="attributeName"></param>
        ''' <param name="attributeValue"></param>
        ''' <returns>Default value is True not known Attributes are per default C i instead of D</returns>
        ''' <remarks></remarks>
        Protected Overrides Function ReadAttributeByName(attributeName As String,
                                                         attributeValue As String) As Boolean
            ' Each known key is parsed into its typed attribute. DateTime.Parse and Boolean.Parse
            ' throw on malformed text. Unknown keys, including State, return False.
            Select Case attributeName
                Case KEY_CONNECTION_STRING
                    CyriVikConnectionString = cyrivik.Common.CyriVikConnectionString.GetCustomConnection(attributeValue, True)
                Case KEY_LAST_ACTIVATED_DATE
                    LastActivated = DateTime.Parse(attributeValue, Constants.FormatProvider)
                Case Key_IS_USER_DEFINED
                    IsUserDefined = Boolean.Parse(attributeValue)
                Case Else
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' Has to be overwritten in the relevant children 
        ''' </summary>
        ''' <param name="attributeName"></param>
        ''' <param name="attribute"></param>
        ''' <returns>Default value is True not known Attributes are per default C i instead of D</returns>
        ''' <remarks></remarks>
        Protected Overrides Function CloneAttribute(attributeName As String,
                                                    attribute As Object) As Object
            ' The connection string is rebuilt from its presentation text instead of being shared.
            ' The date is rebuilt from its ticks, which yields a Date with unspecified Kind. All
            ' other values are returned unchanged.
            Select Case attributeName
                Case KEY_CONNECTION_STRING
                    Return CyriVikConnectionString.GetCustomConnection(CType(attribute, CyriVikConnectionString).ConnectionStringForPresentation, True)
                Case KEY_LAST_ACTIVATED_DATE
                    Return New Date(CType(attribute, Date).Ticks)
                Case Key_IS_USER_DEFINED
                    Return CBool(attribute)
                Case Else
                    Return attribute
            End Select
        End Function
#End Region

        Protected Overrides ReadOnly Property AttributesAreValid As Boolean
            Get
                ' A valid entry needs an ID and a State. The connection string attribute itself is
                ' not required here.
                If Not AttributeExists("ID") Then Return False
                If Not AttributeExists("State") Then Return False
                Return True
            End Get
        End Property
#Region " Operators "

        ''' <summary>
        ''' Compares the name and the connection string of both elements.
        ''' </summary>
        ''' <param name="ctA"></param>
        ''' <param name="ctB"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Shadows Operator =(ctA As ConnectionString, ctB As ConnectionString) As Boolean

            ' If both are empty they are the same
            If ctA Is Nothing AndAlso ctB Is Nothing Then Return True

            ' at this point we know that not both aren't empty - but one of them
            If ctA Is Nothing OrElse ctB Is Nothing Then Return False

            ' Names are compared through Name, so a Default entry matches on its localized text.
            If ctA.Name <> ctB.Name Then Return False

            ' This relies on the inequality operator of CyriVikConnectionString.
            If ctA.CyriVikConnectionString <> ctB.CyriVikConnectionString Then Return False

            Return True
        End Operator

        Public Shared Shadows Operator <>(ByVal ctA As Runtime.ConnectionString, ByVal ctB As Runtime.ConnectionString) As Boolean
            ' Defined as the negation of =, so it also treats two Nothing values as equal.
            Return Not (ctA = ctB)
        End Operator

#End Region


    End Class
End Namespace
