' Loads and saves the runtime configuration as an XML file whose root element is
' "RuntimeConfiguration". It also holds the connection-string and article-shortcut sections as
' lazily created children, and switches the active database connection through registered change
' handlers. Load clears all children and attributes and then reads the file. Save rewrites the
' root node only when there are modifications. Dispose saves automatically unless the instance
' came from Clone. The file name is fixed at construction and shared by Load, Save, GetDocument
' and Dispose, so the parameterless constructor leaves every file operation working on a Nothing
' path.
Imports System.Xml

Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Configuration.Runtime

Namespace Configuration.Runtime

    ''' <summary>
    ''' Haelt die Runtime-Info fuer die Konfigurationsnodes vom Typ RuntimeConfiguration.
    ''' </summary>
    Public Class RuntimeConfiguration
        Inherits BaseRuntimeConfiguration
        Implements IDisposable

        Private _fileName As String = Nothing
        Private _disposed As Boolean
        Private _disposeAutoSave As Boolean
        ''' <summary>
        ''' One handler per target object, keyed by the delegate's Target, so a second handler from
        ''' the same object is ignored and removal works by target alone.
        ''' </summary>
        Private ReadOnly _changeDataBaseDelegates As New Dictionary(Of Object, DatabaseChangingDelegate)
        Private _InitialConnectionString As String

#Region "Konstruktor/en"

        ''' <summary>
        ''' this is not a singleTon
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' The instance is its own configuration root, so children created with Me hang off
            ' this object.
            ConfigurationRoot = Me
            ' By default, Dispose writes pending modifications back to the file; Clone turns this
            ' off.
            _disposeAutoSave = True
        End Sub

        ''' <summary>
        ''' Konstruktor, ruft die Standard-Konstruktoren auf.
        ''' Merkt sich zusaetzlich den Namen des Files inkl. Pfad zum Config-File.
        ''' </summary>
        ''' <param name="fileName">Filename fuer Config-XMl</param>
        ''' <remarks>Nicht Thread-Safe -&gt; Kein Singleton mehr</remarks>
        Public Sub New(ByVal fileName As String)
            Me.New()
            _fileName = fileName
        End Sub

#End Region

        Public Overrides ReadOnly Property HasModifications As Boolean
            Get
                Return MyBase.HasModifications
            End Get
        End Property

        Public ReadOnly Property CurrentConnectionString As CyriVikConnectionString
            Get
                Return ConnectionStringSection.Current
            End Get
        End Property

        Public ReadOnly Property ConnectionStringSection As ConnectionStringCollection
            Get
                ' The section is created on first access, filled with the default connection and
                ' passed to AcceptChild; later calls return the stored child.
                If Children.ContainsKey("ConnectionStrings") Then
                    Return DirectCast(Children("ConnectionStrings"), ConnectionStringCollection)
                End If

                Dim value As New ConnectionStringCollection(Me)
                value.InitDefaultConnection()
                Children("ConnectionStrings") = value
                AcceptChild("ConnectionStrings")

                Return value
            End Get
        End Property

        Public ReadOnly Property ArticleShortCutSection As ArticleShortCutCollection
            Get
                ' An empty shortcut collection is created on first access, so the getter never
                ' returns Nothing.
                If Not Children.ContainsKey("ArticleShortCuts") Then
                    Children("ArticleShortCuts") = New ArticleShortCutCollection(Me)
                    AcceptChild("ArticleShortCuts")
                End If
                Return DirectCast(Children("ArticleShortCuts"), ArticleShortCutCollection)
            End Get
        End Property

        Public Property InitialConnectionString As String
            Get
                Return _InitialConnectionString
            End Get
            Set(ByVal value As String)
                _InitialConnectionString = value
            End Set
        End Property

#Region "Load, Save, Activate"

        ''' <summary>
        ''' Liest die Daten aus dem Config-File
        ''' </summary>
        ''' <returns>True, falls Operation erfolgreich war</returns>
        Public Function Load() As Boolean
            If IsDebugEnabled Then
                Log.DebugFormat("Start loading {0} from '{1}'...", ClassName, _fileName)
            End If
            ' Existing state is discarded and accepted before reading, so a missing or unreadable
            ' file leaves an empty configuration with no pending modifications.
            Children.Clear()
            ClearAttributes()
            AcceptChanges()
            If Not ValidationHelper.TryCheckFileReadyToOpen(_fileName) Then
                If IsWarnEnabled Then
                    Log.WarnFormat("{0} could not be loaded. File '{1}' not found.", ClassName, _fileName)
                End If
                ' A missing or unready file counts as success; the configuration simply stays
                ' empty.
                Return True
            End If
            Try
                Dim rootNode = GetRootNode()
                ' GetDocument returns Nothing for a file that cannot be parsed or has the wrong
                ' root, and that case also returns True with nothing read.
                If rootNode IsNot Nothing Then
                    Dim returnValue As Boolean = ReadXml(rootNode)
                    If returnValue Then
                        ' Changes are accepted only after a successful read, so a partial failed
                        ' read stays marked as modified.
                        AcceptChanges()
                    End If
                    Return returnValue
                End If
                Return True
            Catch ex As Exception
                If IsWarnEnabled Then
                    Log.WarnFormat("Unknown exception while reading {0} from {1}. Exception: {2}", ClassName, _fileName, ex.Message)
                End If
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Creates a copy of this RuntimeConfiguration.
        ''' </summary>
        Public Function Clone() As RuntimeConfiguration
            ' The copy goes through the parameterless constructor and then gets the same file
            ' name. Auto-save is switched off, so disposing a clone never overwrites the file.
            Dim retVal As New RuntimeConfiguration()
            CloneValues(retVal)
            retVal._fileName = _fileName
            retVal.InitialConnectionString = InitialConnectionString
            retVal._disposeAutoSave = False
            Return retVal
        End Function

        ''' <summary>
        ''' Schreibt die Daten ins Config-File
        ''' </summary>
        ''' <returns>True, falls Operation erfolgreich war</returns>
        <Obsolete("Achtung: Kann unter Umständen nicht vom aktuellen User aktualisiert werden", False)>
        Public Function Save() As Boolean
            Return Save(_fileName)
        End Function

        ''' <summary>
        ''' Schreibt die Daten ins Config-File
        ''' </summary>
        ''' <returns>True, falls Operation erfolgreich war</returns>
        Private Function Save(ByVal fileName As String) As Boolean
            ' With no modifications, nothing is written and the call reports success.
            If Not HasModifications Then
                Return True
            End If

            Dim doc As XmlDocument = GetDocument()
            Dim rootNode As XmlNode

            ' If the file is missing, unparseable or has the wrong root, a fresh document with a
            ' UTF-8 declaration and a new root element is built instead.
            If doc Is Nothing Then
                doc = New XmlDocument()
                Dim declaration As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "utf-8", Nothing)
                doc.AppendChild(declaration)
                rootNode = doc.CreateElement("RuntimeConfiguration")
                doc.AppendChild(rootNode)
            Else
                ' GetDocument only returns documents whose last child is the RuntimeConfiguration
                ' element, so LastChild is that root.
                rootNode = doc.LastChild
            End If
            ' RemoveAll drops the old attributes and children, so WriteXml rebuilds the root from
            ' the current state only.
            rootNode.RemoveAll()

            If WriteXml(rootNode) Then
                doc.Save(fileName)
                ' The file is written before changes are accepted; if doc.Save throws, the
                ' modifications stay pending.
                AcceptChanges()
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' setzt den Initial Connection String, dieser wird dann verwendet, ohne den entsprechenden Tag zu loeschen
        ''' </summary>
        ''' <param name="initConnectionString">Connection String</param>
        Public Sub SetInitialConnectionString(ByVal initConnectionString As String)
            Me.InitialConnectionString = initConnectionString
        End Sub

        Public Function ActivateConnectionString(ByVal newConnectionString As ConnectionString) As Boolean
            Dim commited As Boolean = False
            ' Change handlers run in three stages (Prepare, Execute, Commit), with the current and
            ' new connection passed in. Any stage that leaves CanContinue false returns False. The
            ' Using block disposes the arguments on every path.
            Using args As New DatabaseChangingArgs(Me, _changeDataBaseDelegates, ConnectionStringSection.CurrentConnection, newConnectionString)
                args.Prepare()
                If Not args.CanContinue Then
                    Return False
                End If
                args.Execute()
                If Not args.CanContinue Then
                    Return False
                End If
                args.Commit()
                ' The switch counts as done only when the arguments end in the Commited state
                ' after Commit.
                commited = args.State = DatabaseChangingState.Commited
            End Using
            Return commited
        End Function

#End Region

#Region "Handle attributes and children"

        Protected Overrides Function ReadAttributeByName(ByVal attributeName As String, ByVal attributeValue As String) As Boolean
            ' No attribute name is recognised by this class, so every attribute read reports
            ' False.
            Return False
        End Function

        Protected Overrides Function CloneAttribute(ByVal attributeName As String, ByVal attribute As Object) As Object
            ' The attribute object is handed back as is, so clone and original share the same
            ' instance.
            Return attribute
        End Function

        Protected Overrides ReadOnly Property AttributesAreValid As Boolean
            Get
                ' The configuration counts as valid only when an "ID" attribute exists.
                If Not AttributeExists("ID") Then Return False
                Return True
            End Get
        End Property

#End Region

#Region "Handle DataBaseChanging-Handler"

        Public Sub AddDatabaseChangingHandler(ByVal handler As DatabaseChangingDelegate)
            If Not _changeDataBaseDelegates.ContainsKey(handler.Target) Then
                _changeDataBaseDelegates(handler.Target) = handler
            End If
        End Sub

        Public Sub RemoveDatabaseChangingHandler(ByVal handler As DatabaseChangingDelegate)
            If _changeDataBaseDelegates.ContainsKey(handler.Target) Then
                _changeDataBaseDelegates.Remove(handler.Target)
            End If
        End Sub

#End Region

#Region "Get/Create XmlNode"

        Private Function GetDocument() As XmlDocument
            Dim doc As New XmlDocument()
            Try
                doc.Load(_fileName)
            Catch ex As Exception
                Return Nothing
            End Try
            ' The document is rejected when it is empty or its last top-level node is not named
            ' "RuntimeConfiguration".
            If Not doc.HasChildNodes OrElse doc.LastChild.Name <> "RuntimeConfiguration" Then
                If IsWarnEnabled Then
                    Log.WarnFormat("{0}: Wrong format of file '{1}': Either no child nodes or root node is not 'RuntimeConfiguration'.", ClassName, _fileName)
                End If
                Return Nothing
            End If
            Return doc
        End Function

        Private Function GetRootNode() As XmlNode
            Return GetRootNode(GetDocument())
        End Function

        Private Shared Function GetRootNode(ByVal doc As XmlDocument) As XmlNode
            Return BaseConfiguration.GetRootNode(doc, "RuntimeConfiguration")
        End Function

#End Region

#Region "IDisposable"

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

        Private Sub Dispose(ByVal disposing As Boolean)
            If Not _disposed Then
                ' The flag is set before saving, so repeated Dispose calls never save twice, even
                ' after a failed save.
                _disposed = True
                Try
                    If _disposeAutoSave Then
                        ' Exceptions from the automatic save are discarded, so Dispose does not
                        ' throw from saving.
                        Save(_fileName)
                    End If
                Catch ex As Exception

                End Try
                If disposing Then GC.SuppressFinalize(Me)
            End If
        End Sub

#End Region

    End Class

End Namespace
