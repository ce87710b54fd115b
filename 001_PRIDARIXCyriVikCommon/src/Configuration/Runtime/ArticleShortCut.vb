' Represents one article shortcut in the runtime configuration. Its node ID is the shortcut name,
' and its only data attribute is the stored article string, which is always kept in upper case.
' Values read from XML pass through the same setter, so they are upper-cased too. A node counts as
' valid only when it has both an ID and a stored string.
Namespace Configuration.Runtime
    Public Class ArticleShortCut
        Inherits BaseRuntimeConfiguration

        Private Const KEY_STORED_ARTICLE_STRING = "StoredArticleString"


        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub

        ''' <summary>
        ''' The name is assigned as the node ID before AcceptChanges runs, so the ID is already set
        ''' when that call happens.
        ''' </summary>
        Public Sub New(ByVal parent As BaseRuntimeConfiguration, ByVal shortCutName As String)
            MyBase.New(parent)
            NodeID = shortCutName
            AcceptChanges()
        End Sub

        Public Overrides ReadOnly Property NodeName As String
            Get
                Return "ArticleShortCut"
            End Get
        End Property

        ''' <summary>
        ''' Public read-only view of the ID, which ArticleShortCutCollection uses as its dictionary
        ''' key.
        ''' </summary>
        Public ReadOnly Property shortCutName As String
            Get
                Return NodeID
            End Get
        End Property

        Public Property StoredArticleString As String
            Get
                Dim sas As Object = GetAttribute(KEY_STORED_ARTICLE_STRING)
                ' A missing attribute reads as an empty string. GetCompleteList leaves such
                ' shortcuts out.
                If sas Is Nothing Then Return String.Empty Else Return sas.ToString
            End Get
            Set(value As String)
                ' The value must not be Nothing, because ToUpper is called on it. For example,
                ' "ab12" is stored as "AB12".
                SetAttribute(KEY_STORED_ARTICLE_STRING, value.ToUpper)
            End Set
        End Property
        Private Shadows Property NodeID As String
            Get
                Return MyBase.NodeID
            End Get
            Set(value As String)
                MyBase.NodeID = value
            End Set
        End Property
#Region " Read data from xml "
        Protected Overrides Function ReadAttributeByName(ByVal attributeName As String, ByVal attributeValue As String) As Boolean
            Dim ReturnValue As Boolean
            Select Case attributeName
                ' Loaded text goes through the property setter, so it gets the same upper-casing
                ' as values set in code.
                Case KEY_STORED_ARTICLE_STRING
                    StoredArticleString = attributeValue
                    ReturnValue = True
                Case Else
                    ' Any other attribute name is reported as not handled.
                    ReturnValue = False
            End Select
            Return ReturnValue
        End Function

        ''' <summary>
        ''' Has to be overwritten in the relevant children 
        ''' </summary>
        ''' <param name="attributeName"></param>
        ''' <param name="attribute"></param>
        ''' <returns>Default value is True not known Attributes are per default C i instead of D</returns>
        ''' <remarks></remarks>
        Protected Overrides Function CloneAttribute(ByVal attributeName As String, ByVal attribute As Object) As Object
            ' The value is returned as is, not copied. The stored article string is an immutable
            ' String.
            Return attribute
        End Function
#End Region

        Protected Overrides ReadOnly Property AttributesAreValid As Boolean
            Get
                If Not AttributeExists("ID") Then Return False
                ' An ID alone is not enough; a shortcut without a stored string is invalid.
                If Not AttributeExists(KEY_STORED_ARTICLE_STRING) Then Return False
                Return True
            End Get
        End Property
#Region " Write data to xml "

        Protected Overrides Function WriteXml(xmlNode As Xml.XmlNode) As Boolean
            Return MyBase.WriteXml(xmlNode)
        End Function
#End Region

     

    End Class

End Namespace
