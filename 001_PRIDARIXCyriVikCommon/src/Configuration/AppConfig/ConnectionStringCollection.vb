Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Localisation.Properties

Namespace Configuration.AppConfig
''' <summary>
''' Represents a Collection of ConnectionStrings
''' </summary>
Public Class ConnectionStringCollection
    Inherits BaseCollection
    ''' <summary>
    ''' XML element name that the constructor requires; an element with any other name is rejected
    ''' with ArgumentException.
    ''' </summary>
    Friend Const ElementId As String = "ConnectionStrings"

#Region "Events"

    ''' <summary>
    ''' Triggered when a ConnectionString was updated 
    ''' </summary>
    Public Event ConStringUpdated(sender As Object, args As EventArgs)

    Private Sub OnConStringUpdated()
        RaiseEvent ConStringUpdated(Me, New EventArgs)
    End Sub

#End Region

#Region "Constructor & Properties"

    ''' <summary>
    ''' Initializes a new instance of the ConnectionStringCollection class. 
    ''' </summary>
    Friend Sub New(element As XElement, appConfig As AppConfig)
        MyBase.New(element)

        If Not (ElementId = element.Name) Then Throw New ArgumentException()
        _ParentCollection = appConfig
    End Sub

    Private ReadOnly Property ParentCollection As AppConfig
        Get
            Return _ParentCollection
        End Get
    End Property
    Private _ParentCollection As AppConfig

    Friend ReadOnly Property ConnectionStrings As IEnumerable(Of ConnectionString)
        Get
            ' Evaluated lazily and not buffered: every enumeration wraps each child element in a
            ' new ConnectionString, so two enumerations never yield the same instances.
            Return Element.Elements().[Select](Function(e) New ConnectionString(e, Me))
        End Get
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns ConnectionString By Name (without CyriVik Prefix)
    ''' </summary>
    Default Public ReadOnly Property Item(name As String) As ConnectionString
        Get
            Dim element As XElement = GetChildElement(name)
            ' Returns Nothing instead of throwing when no child element has this name.
            Return If(element Is Nothing, Nothing, New ConnectionString(element, Me))
        End Get
    End Property

    ''' <summary>
    ''' Gets the number of ConnectionStrings contained in this collection
    ''' </summary>
    Public ReadOnly Property Count As Integer
        Get
            Return Element.Elements().Count()
        End Get
    End Property

    ''' <summary>
    ''' Removes the ConnectionString from the Collection
    ''' </summary>
    Public Sub Remove(connectionString As ConnectionString)
        ' Because the wrappers are always new instances, the match uses the = operator of
        ' ConnectionString instead of reference identity. If no entry matches, nothing is removed
        ' and no event is raised.
        Dim con = ConnectionStrings.FirstOrDefault(Function(c) c = connectionString)

        If con IsNot Nothing Then
            con.Remove()
            OnConStringUpdated()
        End If
    End Sub

    ''' <summary>
    ''' Checks if a ConnectionString With the same Name (WITHOUT CyriVikPrefix) would be Contained in the collection.
    ''' </summary>
    Public Function ContainsName(name As String) As Boolean
        Return Item(name) IsNot Nothing
    End Function

    ''' <summary>
    ''' Checks it the given CyriVik ConnectionString would be Contained in the collection.
    ''' </summary>
    Public Function ContainsConnectionString(connectionString As CyriVikConnectionString) As Boolean
        ' Targets are compared by content (server, instance, catalog and login).
        Return ConnectionStrings.Any(Function(c) c.CyriVikConnectionString = connectionString)
    End Function

    Friend Function CreateDefaultConnectionString() As ConnectionString
        ' This goes through Add, so it throws UserErrorException if the name or the target is
        ' already taken.
        Dim defaultCon As ConnectionString = ConnectionString.CreateDefaulConnection(ParentCollection.InitialConnectionString, ParentCollection.ConnectionStringSection)
        Me.Add(defaultCon)
        Return defaultCon
    End Function

    Friend ReadOnly Property HasDefaultElement As Boolean
        Get
            Return ConnectionStrings.Any(Function(c) c.IsDefault)
        End Get
    End Property

    Friend ReadOnly Property DefaultElement As ConnectionString
        Get
            ' Single throws when there is no default entry or more than one; check
            ' HasDefaultElement first.
            Return ConnectionStrings.Single(Function(c) c.IsDefault)
        End Get
    End Property

    ''' <summary>
    ''' Adds a CyriVik ConnectionString To the Collection
    ''' </summary>
    ''' <param name="name">The Id of the ConnectionString (WITHOUT CyriVik Prefix).</param>
    ''' <param name="conString">The CyriVik ConnectionString.</param>
    Public Function Add(name As String, conString As CyriVikConnectionString) As ConnectionString

        Dim con As New ConnectionString(name, Me)
        con.CyriVikConnectionString = conString
        ' An entry is user defined exactly when its target does not add missing values.
        con.IsUserDefined = Not conString.AddMissingValues
        Add(con)
        Return con
    End Function

    Public Sub Add(con As ConnectionString)
        ' The name is checked first, then the target. Nothing is added to the XML and no event is
        ' raised unless both checks pass.
        If ContainsName(con.Id) Then
            Throw New UserErrorException(String.Format(Resources.LZK_ConnectionStringName_Exists, con.Id))
        End If

        ' Entries whose Name equals con.Name are skipped. Any other entry that holds an equal
        ' target is a duplicate.
        Dim db As ConnectionString = ConnectionStrings.FirstOrDefault(Function(c) c.Name <> con.Name AndAlso c.CyriVikConnectionString = con.CyriVikConnectionString)


        If db IsNot Nothing Then
            Throw New UserErrorException(String.Format(Resources.LZK_ConnectionStringEntry_Exists, db.Id))
        End If

        Element.Add(con.Element)
        OnConStringUpdated()
    End Sub

    ''' <summary>
    ''' Sets a CyriVik ConnectionString to an existing ConnectionStringEntry
    ''' </summary>
    ''' <param name="con">The ConnectionString.</param>
    ''' <param name="conString">The CyriVik ConnectionString.</param>
    Public Sub SetCyriVikConnectionString(con As ConnectionString, conString As CyriVikConnectionString)
        ' Skipping con by Name lets an entry be given the target it already holds without raising
        ' the duplicate error.
        Dim db As ConnectionString = ConnectionStrings.FirstOrDefault(Function(c) c.Name <> con.Name AndAlso c.CyriVikConnectionString = conString)

        If db IsNot Nothing Then
            Throw New UserErrorException(String.Format(Resources.LZK_ConnectionStringEntry_Exists, db.Id))
        End If

        con.CyriVikConnectionString = conString
        con.IsUserDefined = Not conString.AddMissingValues
        OnConStringUpdated()
    End Sub

    ''' <summary>
    ''' Sets the ConnectionStringEntry 's new name.
    ''' </summary>
    ''' <param name="con">The ConnectionString.</param>
    ''' <param name="conName">The new name of the ConnectionStringEntry (WITHOUT CyriVik Prefix).</param>
    Public Sub SetName(con As ConnectionString, conName As String)
        ' The default entry is never renamed, and renaming to the current Id does nothing. Both
        ' cases return silently without raising ConStringUpdated.
        If con.IsDefault OrElse con.Id = conName Then Exit Sub
        If ContainsName(conName) Then
            Throw New UserErrorException(String.Format(Resources.LZK_ConnectionStringName_Exists, conName))
        End If
        con.Name = conName
        OnConStringUpdated()
    End Sub

#End Region
End Class
End Namespace
