' Holds application settings in an XML document, loaded from the given file or created empty with
' an ApplicationConfiguration root. Section wrappers for value pairs and connection strings are
' built on first use around child elements of that root and cached, so every property edits the
' same in-memory document. Nothing reaches disk until Save, or Dispose, which calls Save and
' swallows any error it raises. The typed properties near the end read and write single named
' values through the value-pair section and supply a default when a value is missing.
Imports System.Xml.Linq
Imports System.IO

Namespace Configuration.AppConfig
    Public Class AppConfig
        Implements IDisposable

        Private Const ApplicationConfiguration As String = "ApplicationConfiguration"

        ''' <summary>
        ''' Every section and property reads and writes through this document; edits stay in memory
        ''' until Save runs.
        ''' </summary>
        Private _xmlDoc As XDocument
        Private ReadOnly _fileName As String
        ''' <summary>
        ''' Stays Nothing until IsReadOnly is first read; after that the cached result is returned,
        ''' so later permission changes on the file are not seen.
        ''' </summary>
        Private _isReadOnly As Boolean?

        ''' <summary>
        ''' Builds a new FileInfo on every call from the path given to the constructor.
        ''' </summary>
        Private ReadOnly Property FileInfo() As FileInfo
            Get
                Return New FileInfo(_fileName)
            End Get
        End Property


        ''' <summary>
        ''' An existing file is parsed, so malformed XML throws here; a missing file gives a
        ''' document holding only an empty root, and no file is written until Save.
        ''' </summary>
        Public Sub New(fileName As String)
            _fileName = fileName
            If System.IO.File.Exists(fileName) Then
                _xmlDoc = XDocument.Load(fileName)
            Else
                _xmlDoc = New XDocument()
                _xmlDoc.Add(New XElement(ApplicationConfiguration))
            End If
        End Sub

        ''' <summary>
        ''' Accepts only an element named ApplicationConfiguration; any other name throws
        ''' ArgumentException.
        ''' </summary>
        Friend Sub New(element As XElement)
            If element.Name <> ApplicationConfiguration Then
                Throw New ArgumentException
            End If
        End Sub

        Public ReadOnly Property IsReadOnly() As Boolean
            Get
                If Not _isReadOnly.HasValue Then
                    _isReadOnly = Not IoHelper.HasWritePermission(FileInfo)
                End If
                Return _isReadOnly.Value
            End Get
        End Property

        Private _valuePairCollectionField As ValuePairCollection

        Public ReadOnly Property ValuePairSection() As ValuePairCollection
            Get
                ' Created once and cached, wrapping the ValuePairs element under the root, so
                ' repeated reads return the same wrapper over the same XML.
                If _valuePairCollectionField Is Nothing Then _valuePairCollectionField =
                                                             New ValuePairCollection(
                                                                 BaseCollection.GetOrAddElement(_xmlDoc.Root, "ValuePairs"))
                Return _valuePairCollectionField
            End Get
        End Property


        Private _connectionStringSectionField As ConnectionStringCollection

        Public ReadOnly Property ConnectionStringSection() As ConnectionStringCollection
            Get
                ' Cached like ValuePairSection; this configuration is passed along so the
                ' collection can refer back to its owner.
                If _connectionStringSectionField Is Nothing Then _connectionStringSectionField =
                                                                 New ConnectionStringCollection(
                                                                     BaseCollection.GetOrAddElement(_xmlDoc.Root, "ConnectionStrings"),
                                                                     Me)
                Return _connectionStringSectionField
            End Get
        End Property

        Public Sub Save()
            Dim fi = New FileInfo(_fileName)
            ' The directory is created first so saving to a new path does not fail for a missing
            ' folder.
            If Not fi.Directory.Exists Then
                IoHelper.CreateDirRecursive(fi.Directory)
            End If

            _xmlDoc.Save(_fileName)
        End Sub

        Public Function Clone() As AppConfig
            ' The new instance reloads the file, then its document is replaced by a parsed copy of
            ' the in-memory XML, so unsaved edits carry over without sharing elements; both
            ' instances keep the same path, so the last one saved wins.
            Dim anotherInstance = New AppConfig(_fileName)
            anotherInstance._xmlDoc = XDocument.Parse(Me._xmlDoc.ToString())
            Return anotherInstance
        End Function

        Private disposedValue As Boolean

        ''' <summary>
        ''' Only the first explicit Dispose saves; a failing Save is ignored so disposing never
        ''' throws from it, and disposedValue is set even when disposing is False.
        ''' </summary>
        Private Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    Try
                        Save()
                    Catch
                    End Try
                    If disposing Then
                        GC.SuppressFinalize(Me)
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#Region "ConnectionStringPair Section"

        Public ReadOnly Property InitialConnectionString() As String
            Get
                Return OnlineConnectionString
            End Get
        End Property

        Public Property OnlineConnectionStringIsUserDefined() As Boolean
            Get
                ' Stored under its own key in the value-pair section; False when the entry is
                ' missing.
                Return ValuePairSection("OnlineConnectionStringIsUserDefined").GetValue(Of Boolean)(False)
            End Get
            Set(value As Boolean)
                ValuePairSection("OnlineConnectionStringIsUserDefined").SetValue(value)
            End Set
        End Property

        Public Property OnlineConnectionString() As String
            Get
                Return ValuePairSection("OnlineConnectionString").GetValue(Of String)(String.Empty)
            End Get
            Set(value As String)
                ValuePairSection("OnlineConnectionString").SetValue(value)
            End Set
        End Property

        Public ReadOnly Property OnlineConnectionStringBuilder() As CyriVikConnectionString
            Get
                Dim initConString As String = OnlineConnectionString
                ' An empty stored string selects the default connection; otherwise the text is
                ' parsed, with the second argument set to the inverse of the user-defined flag.
                If initConString.Length = 0 Then
                    Return CyriVikConnectionString.DefaultConnection
                Else
                    Return CyriVikConnectionString.GetCustomConnection(initConString, Not OnlineConnectionStringIsUserDefined)
                End If
            End Get
        End Property

#End Region

#Region "ApplicationPair Section"

        Public Property LogLevel() As LogLevel
            Get
                ' Stored as the enum name, so WARN is written as the text "WARN"; a missing entry
                ' reads as WARN.
                Return ValuePairSection("LogLevel").GetValue(Of LogLevel)(LogLevel.WARN)
            End Get
            Set(value As LogLevel)
                ' Format "g" writes the member name rather than its number; WARN is also passed to
                ' SetValue.
                ValuePairSection("LogLevel").SetValue(CType(value, [Enum]).ToString("g"), LogLevel.WARN)
            End Set
        End Property

        Public Property AuthenticationOrderSend() As Boolean
            Get
                ' False when the entry is missing.
                Return ValuePairSection("AuthenticationOrderSend").GetValue(Of Boolean)(False)
            End Get
            Set(value As Boolean)
                ValuePairSection("AuthenticationOrderSend").SetValue(value)
            End Set
        End Property

#End Region
    End Class
End Namespace
