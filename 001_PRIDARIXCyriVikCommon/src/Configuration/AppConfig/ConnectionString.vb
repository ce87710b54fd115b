' Wraps one ConnectionString element of a ConnectionStringCollection and keeps its data in XML
' attributes: the connection text, the last activation time, a user-defined flag and a legacy
' state. The element id doubles as the entry's name, and the id "Default" marks the default entry,
' which is shown under a localized name. Reads parse the attribute text on every access, so the
' XML is the only stored state. A nested comparer orders entries with the default first, then the
' most recently activated, then by name; the equality operators compare name and parsed
' connection.
Imports System.Xml.Linq
Imports System.Collections.Generic
Imports System.Globalization
Imports PRIDARIX.CyriVik.Localisation

Namespace Configuration.AppConfig
    Public Class ConnectionString
        Inherits BaseCollection

#Region "Constant Strings"

        Private Const ElementId As String = "ConnectionString"

#End Region

        ''' <summary>
        ''' Set by both constructors from the caller's argument and never changed afterwards.
        ''' </summary>
        Private _ParentCollection As ConnectionStringCollection

        Public ReadOnly Property ParentCollection() As ConnectionStringCollection
            Get
                Return _ParentCollection
            End Get
        End Property

#Region "Constant Strings"

        Private Const NAME_DEFAULT As String = "Default"
        Private Const Attribute_ConnectionString As String = "ConnectionString"
        Private Const Attribute_LastActivated As String = "LastActivated"
        Private Const Attribute_IsUserDefined As String = "IsUserDefined"
        Private Const Attribute_State As String = "State"

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Wraps an existing element; the base constructor runs first, then any element not named
        ''' ConnectionString throws ArgumentException.
        ''' </summary>
        Friend Sub New(element As XElement, parentCollection As ConnectionStringCollection)
            MyBase.New(element)
            If ElementId <> element.Name Then
                Throw New ArgumentException
            End If
            _ParentCollection = parentCollection
        End Sub

        ''' <summary>
        ''' Creates a fresh element named ConnectionString with the given id through the base
        ''' constructor.
        ''' </summary>
        Public Sub New(id As String, parentCollection As ConnectionStringCollection)
            MyBase.New(id, ElementId)
            _ParentCollection = parentCollection
        End Sub

        Friend Shared Function CreateDefaulConnection(initConString As String,
                                                      parentCollection As ConnectionStringCollection) As ConnectionString

            ' The default entry gets the id "Default", and its connection is parsed with True as
            ' the second argument, the same value the getter passes when IsUserDefined is False.
            Return New ConnectionString(NAME_DEFAULT, parentCollection) With {
                .CyriVikConnectionString = CyriVikConnectionString.GetCustomConnection(initConString, True)
            }
        End Function

#End Region

        Public Property CyriVikConnectionString() As CyriVikConnectionString
            Get
                ' A missing attribute yields Nothing; otherwise the text is parsed on each read
                ' with the inverse of IsUserDefined, so changing that flag changes how the same
                ' stored text is interpreted.
                Dim subElement As XAttribute = Element.Attribute(Attribute_ConnectionString)
                If subElement Is Nothing Then Return Nothing

                Return CyriVikConnectionString.GetCustomConnection(subElement.Value, Not IsUserDefined)
            End Get
            Friend Set(value As CyriVikConnectionString)
                ' Stores the presentation form of the connection string, which the getter parses
                ' back on the next read.
                Element.SetAttributeValue(Attribute_ConnectionString, value.ConnectionStringForPresentation)
            End Set
        End Property

        Public Property LastActivated() As DateTime
            Private Get
                ' A missing or empty attribute returns Nothing, which for DateTime is
                ' DateTime.MinValue.
                Dim subElement As XAttribute = Element.Attribute(Attribute_LastActivated)
                If subElement Is Nothing OrElse subElement.Value = String.Empty Then Return Nothing

                Dim culture As CultureInfo = New CultureInfo("en-us")
                ' Both getter and setter use the fixed en-US pattern, so stored values read back
                ' the same whatever the current culture; text in any other form makes ParseExact
                ' throw FormatException.
                Return DateTime.ParseExact(subElement.Value, "M/d/yyyy h:mm:ss tt", culture)
            End Get
            Set(value As DateTime)
                Dim culture As CultureInfo = New CultureInfo("en-us")
                Element.SetAttributeValue(Attribute_LastActivated,
                                          value.ToString("M/d/yyyy h:mm:ss tt", culture))
            End Set
        End Property

        Public ReadOnly Property LastActivatedString() As String
            Get
                ' An unset time equals Nothing (MinValue) and gives an empty string; set times are
                ' formatted in the current culture, unlike the stored form.
                If LastActivated <> Nothing Then Return LastActivated.ToString()
                Return String.Empty
            End Get
        End Property

        <Obsolete(
            "Keine weitere Verwendung. Nur noch zum Verschieben der RuntimeConfig in App- und UserConfig.")>
        Private ReadOnly Property State() As ConfigurationElementState
            Get
                Dim subElement As XAttribute = Element.Attribute(Attribute_State)
                ' Missing or empty text counts as None; anything else is parsed into the enum by
                ' EnumHelper.
                If subElement Is Nothing OrElse subElement.Value = String.Empty Then Return ConfigurationElementState.None

                Return EnumHelper.ParseEnum(Of ConfigurationElementState)(subElement.Value)
            End Get
        End Property

        Public Property IsUserDefined() As Boolean
            Get
                Dim subElement As XAttribute = Element.Attribute(Attribute_IsUserDefined)
                ' Missing or empty means False; otherwise CBool converts the text, e.g. "true"
                ' written by the setter reads back as True.
                If subElement Is Nothing OrElse subElement.Value = String.Empty Then Return False

                Return CBool(subElement.Value)
            End Get
            Set(value As Boolean)
                Element.SetAttributeValue(Attribute_IsUserDefined, value)
            End Set
        End Property

        Public Property Name() As String
            Get
                ' The default entry is shown under a localized resource name instead of its id;
                ' the setter writes Id directly, so setting "Default" turns an entry into the
                ' default one.
                If Id = NAME_DEFAULT Then Return Localisation.Properties.Resources.LZK_DefaultElementName
                Return Id
            End Get
            Friend Set(value As String)
                Id = value
            End Set
        End Property

        Public ReadOnly Property IsDefault() As Boolean
            Get
                Return Id = NAME_DEFAULT
            End Get
        End Property

        <Obsolete("Abgelöst durch ConnectionStringManager.IsActiveConnection. Verwendung nur zum Verschieben der RuntimeConfig in App- und UserConfig.")>
        Friend ReadOnly Property IsActive() As Boolean
            Get
                ' Active only when the legacy State attribute parses to
                ' ConfigurationElementState.Active.
                Return State = ConfigurationElementState.Active
            End Get
        End Property

        Friend Sub Remove()
            MyBase.Element.Remove()
        End Sub

        Public Shared Function GetComparer() As IComparer(Of ConnectionString)
            Return New ConnectionStringComparer()
        End Function

        Private Class ConnectionStringComparer
            Implements IComparer(Of ConnectionString)

            ''' <summary>
            ''' Negative results sort x first. Example: two non-default entries, x activated later
            ''' than y, give -1, so newer entries come first; unset times equal MinValue and
            ''' therefore sort after all dated ones.
            ''' </summary>
            Public Function Compare(x As ConnectionString, y As ConnectionString) As Integer _
                Implements IComparer(Of ConnectionString).Compare
                ' Default an den Anfang
                If x.IsDefault AndAlso Not y.IsDefault Then
                    Return -1
                ElseIf Not x.IsDefault AndAlso y.IsDefault Then
                    Return 1
                End If

                If x.LastActivated < y.LastActivated Then Return 1
                If x.LastActivated > y.LastActivated Then Return -1

                ' Bei gleichem Datum: sortieren nach Namen
                Return String.Compare(x.Name, y.Name, StringComparison.Ordinal)
            End Function
        End Class

#Region "operator redefinition"

        ''' <summary>
        ''' Two Nothing values are equal and one Nothing is unequal; otherwise both Name (localized
        ''' for the default entry) and the parsed connection must match, the latter through that
        ''' type's own &lt;&gt; operator.
        ''' </summary>
        Public Shared Operator =(a As ConnectionString, b As ConnectionString) As Boolean
            If (a Is Nothing AndAlso b Is Nothing) Then Return True
            If (a Is Nothing AndAlso b IsNot Nothing) Then Return False
            If (a IsNot Nothing AndAlso b Is Nothing) Then Return False
            If a.Name <> b.Name Then Return False
            If a.CyriVikConnectionString <> b.CyriVikConnectionString Then Return False
            Return True
        End Operator

        Public Shared Operator <>(a As ConnectionString, b As ConnectionString) As Boolean
            Return Not (a = b)
        End Operator

#End Region
    End Class
End Namespace
