Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports System.IO
Imports System.Threading

Namespace Taldetra.Catalog
Public Class ItemCatalog
    ''' <summary>
    ''' List of locked item catalogs which should be used to return articles
    ''' </summary>
    Private ReadOnly _readers As List(Of ItemCatalogReader)

    ''' <summary>
    ''' List of async operaton results
    ''' </summary>
    Private ReadOnly _readResults As List(Of ReadCompletedEventArgs)

    ''' <summary>
    ''' List of actions which will be executed after all readers are cleared
    ''' </summary>
    Private ReadOnly _postLoadingActions As List(Of System.Action)

    ''' <summary>
    ''' List of operating manufactorers
    ''' </summary>
    Private ReadOnly _manufactorers As List(Of Manufactorer)

    ''' <summary>
    ''' DataSource for MKS Systems
    ''' </summary>
    Private _systemsDataSource As Dictionary(Of String, KeyValueData)

    ''' <summary>
    ''' DataSource for MKS SubSystems
    ''' </summary>
    Private _subSystemsDataSource As Dictionary(Of String, KeyValueData)

    ''' <summary>
    ''' Flag to identify wether datasoruce for mks system available
    ''' </summary>
    Private _hasMKSSystemDataSource As Boolean

    ''' <summary>
    ''' Lock obj for synchronize methods
    ''' </summary>
    Private Shared ReadOnly LockObj As Object = New Object()

    ''' <summary>
    ''' Singleton instance of the item catalog
    ''' </summary>
    Private Shared ReadOnly Instance As Lazy(Of ItemCatalog) = New Lazy(Of ItemCatalog)(Function() New ItemCatalog)

    ''' <summary>
    ''' Create a new instance of this item catalog object
    ''' </summary>
    Public Sub New()
        Me._readers = New List(Of ItemCatalogReader)
        Me._readResults = New List(Of ReadCompletedEventArgs)
        Me._postLoadingActions = New List(Of System.Action)
        ' Built-in entries, looked up by MatrixId, so list order does not matter but MatrixIds
        ' must be unique. MatrixId 0 is the target for all business units below 4.
        _manufactorers = New List(Of Manufactorer) From _
          {
          New PRIDARIXManufactorer With
            {
               .MatrixId = 0,
               .Name = "PRIDARIX",
               .TaldetraCodingSystemId = New Guid("0084A222-3909-4E03-AC02-614E677C4A24")
             },
            New Manufactorer With
            {
               .MatrixId = 4,
               .Name = "NEMEF",
               .TaldetraCodingSystemId = New Guid("AF90A029-7D83-4B0A-A438-F1CC1DA59105")
            },
            New Manufactorer With
            {
               .MatrixId = 5,
               .Name = "LITTO",
               .TaldetraCodingSystemId = New Guid("525A6A77-86B7-485D-8866-BB0AADEDE0C9")
            },
            New Manufactorer With
            {
               .MatrixId = 6,
               .Name = "AANL",
               .TaldetraCodingSystemId = New Guid("8294640B-B446-42AF-BF51-5DC08D0DCC78")
            },
            New Manufactorer With
             {
                .MatrixId = 10,
                .Name = "AAAT",
                .TaldetraCodingSystemId = New Guid("3E3329B1-3200-4230-BDD6-806BA2166772")
             },
           New Manufactorer With
            {
                .MatrixId = 7,
                .Name = "KESO",
                .TaldetraCodingSystemId = New Guid("7AFA4478-7EB8-43D7-BEA9-29446E56D835")
             }
          }
    End Sub

    ''' <summary>
    ''' Get singleton instance
    ''' </summary>
    Public Shared ReadOnly Property Current As ItemCatalog
        Get
            ' Lazy's default mode creates a single instance even on concurrent first access.
            Return Instance.Value
        End Get
    End Property


    ''' <summary>
    ''' Start an asynchronous operation which reads a specific item catalog file
    ''' </summary>
    ''' <param name="catalogFile">Path to the catalog file (xml file)</param>
    ''' <param name="lng">Language which should be used for reading file</param>
    ''' <returns>true, when operation started succesfully, false otherwise</returns>
    Public Function ReadFile(catalogFile As FileInfo, lng As Common.Language, Optional systemDataSource As DsArtikel = Nothing) As Boolean
        ' Refresh so that Exists reflects the file on disk now, not the state cached when the
        ' FileInfo was created.
        catalogFile.Refresh()

        ' A missing file starts no reader, so WaitForRead has nothing to wait for on its account.
        If Not catalogFile.Exists Then Return False

        SyncLock LockObj
            Dim reader = New ItemCatalogReader(Me)
            With reader
                .FileInfo = catalogFile
                .Language = lng
                .SystemData = systemDataSource

                ' The handler is attached before the thread starts, so a reader that finishes at
                ' once still reports back.
                AddHandler .ReadCompleted, AddressOf ReaderCompleted
            End With
            Call (New Thread(AddressOf reader.ReadFile) With {.IsBackground = True}).Start()

            ' ReaderCompleted takes LockObj too, so a reader that finishes before this line runs
            ' cannot be removed before it has been added here.
            Me._readers.Add(reader)

        End SyncLock

        Return True
    End Function

    ''' <summary>
    ''' Wait for all pending read operation and return its errors (empty if no error occurred)
    ''' </summary>
    Public Function WaitForRead(Optional clearResults As Boolean = True) As IEnumerable(Of Exception)
        ' Returns only after every started reader has raised ReadCompleted and removed itself;
        ' polls every 100 ms.
        While Me._readers.Count > 0
            Thread.Sleep(100)
        End While

        SyncLock LockObj
            Dim results = (From r In Me._readResults Where r.Exception IsNot Nothing Select r.Exception).ToList()

            If clearResults Then Me._readResults.Clear()
            Return results
        End SyncLock
    End Function

    ''' <summary>
    ''' Handle the completion of a reader and take over its manufactorers
    ''' </summary>
    Private Sub ReaderCompleted(sender As ItemCatalogReader, args As ReadCompletedEventArgs)
        ' Post-loading actions are collected under the lock but run after it is released, so other
        ' readers and callers are not blocked while they execute.
        Dim actions As New List(Of Action)

        SyncLock LockObj
            Dim pform As Platform = Nothing
            For Each m In sender.GetManufactorers
                Dim index = Me._manufactorers.FindIndex(Function(m1) m1.MatrixId = m.MatrixId)
                ' A loaded manufacturer replaces the built-in entry with the same MatrixId. One
                ' with an unknown MatrixId is not added to the list, but it still gets system data
                ' and can supply the fallback platform.
                If index > -1 Then Me._manufactorers(index) = m

                ' System data set before this reader finished is applied here directly. Otherwise
                ' a replacing manufacturer would lack the data its built-in entry received.
                If _hasMKSSystemDataSource Then
                    m.SetSystemData(Me._systemsDataSource, Me._subSystemsDataSource)
                End If
                ' If several manufacturers of this reader have UseFallbackForAll, the last one
                ' wins.
                If m.UseFallbackForAll Then pform = m.FallbackPlatform
            Next
            If pform IsNot Nothing Then
                ' This reaches every listed manufacturer, including those loaded by other readers
                ' and the built-in entries, except those with their own local fallback.
                For Each m In _manufactorers.Where(Function(m1) Not m1.HasLocalFallbackPlatform)
                    m.SetFallbackPlatform(pform)
                Next
            End If

            sender.Reset()

            Me._readResults.Add(args)
            Me._readers.Remove(sender)

            ' Only the completion that empties _readers takes the post-loading actions. Clearing
            ' them makes each action run once.
            If Me._readers.Count = 0 Then
                'Execute actions after reading completes
                actions.AddRange(Me._postLoadingActions)
                Me._postLoadingActions.Clear()
            End If
        End SyncLock

        For Each action In actions
            action.Invoke()
        Next

    End Sub

    ''' <summary>
    ''' Set datasource for system initialization of mks systems and subsystems
    ''' </summary>
    ''' <remarks>The data source must be reading before article reading is started. It sets the data sources for all readers, for all new readers it doesn't change it</remarks>
    Public Sub SetSystemDataSource(systemDataSource As DsArtikel)

        ' ToDictionary throws on a duplicate ID. A null Bezeichnung becomes an empty string.
        Me._systemsDataSource = systemDataSource.AnlagenSystem.Rows.Cast(Of DsArtikel.AnlagenSystemRow)() _
                                .ToDictionary(Function(r) r.ID,
                                              Function(r) New KeyValueData(r.ID, If(r.IsBezeichnungNull(), String.Empty, r.Bezeichnung).ToString()))

        Me._subSystemsDataSource = systemDataSource.ProfilAusfuehrungen.Rows.Cast(Of DsArtikel.ProfilAusfuehrungenRow)() _
                                .ToDictionary(Function(r) r.ID,
                                              Function(r) New KeyValueData(r.ID, If(r.IsBezeichnungNull(), String.Empty, r.Bezeichnung).ToString()))

        ' From here on, each completing reader applies the data to its own manufacturers.
        Me._hasMKSSystemDataSource = True

        ' While readers are pending, applying to the whole list is deferred until the last reader
        ' completes. Manufacturers loaded in the meantime get the data on completion anyway.
        SyncLock LockObj
            If Me._readers.Count > 0 Then 'Wait with mks system initialization until article reading is finished
                Me._postLoadingActions.Add(AddressOf Me.ApplyMKSSystemDataSources)
                Return
            End If
        End SyncLock
        ApplyMKSSystemDataSources()
    End Sub


    ''' <summary>
    ''' Applies to every listed manufacturer, built-in entries included.
    ''' </summary>
    Private Sub ApplyMKSSystemDataSources()
        For Each m In Me._manufactorers
            m.SetSystemData(Me._systemsDataSource, Me._subSystemsDataSource)
        Next
    End Sub

    ''' <summary>
    ''' Get the platform object which is associated with the manufactorer es defined in the given article
    ''' </summary>
    ''' <param name="articleBu">Business Unit of the article</param>
    ''' <returns>The platform which manufactores this product or unknown platform if no platform could be found, or Nothing if the given article business unit does not manufactory any product</returns>
    Public Function Platform(articleBu As PRIDARIX.CyriVik.DataAccessLayer.ArtikelBu, _
                             anlagenSystem As String, _
                             profilAusfuehrung As String, _
                             anlagenArt As String, _
                             anlArtIsMandatory As Boolean) As Platform

        ' Manufactorer(ArtikelBu) never returns Nothing, so GetPlatform always has a target.
        ' Business unit 3 still throws.
        Return Me.Manufactorer(articleBu).GetPlatform(anlagenSystem, profilAusfuehrung, anlagenArt, anlArtIsMandatory)
    End Function

    ''' <summary>
    ''' Get the platform object by given MatrixManufactorerId and system 
    ''' </summary>
    ''' <param name="manufactorerMatrixId">Matrix id of the manufactorer</param>
    Public Function Platform(manufactorerMatrixId As Integer, _
                             anlagenSystem As String, _
                             profilAusfuehrung As String, _
                             anlagenArt As String, _
                             anlArtIsMandatory As Boolean) As Platform

        Return Me.Manufactorer(manufactorerMatrixId).GetPlatform(anlagenSystem, profilAusfuehrung, anlagenArt, anlArtIsMandatory)
    End Function

    ''' <summary>
    ''' Get the manufactorer for a given business unit
    ''' </summary>
    ''' <param name="articleBu">Business Unit</param>
    Public Function Manufactorer(articleBu As PRIDARIX.CyriVik.DataAccessLayer.ArtikelBu) As Manufactorer
        ' Business unit 3 is rejected with NotSupportedException instead of being mapped.
        If articleBu = 3 Then Throw New NotSupportedException("Lagerware wird derzeit im Taldetra-Katalog nicht unterstützt.")
        Dim manufactorerMatrixId As Integer = CInt(articleBu)
        ' For example, business unit 2 gives MatrixId 0 (PRIDARIX) and 5 gives LITTO. Business
        ' unit 8 has no entry and gets a dummy with MatrixId 8.
        If manufactorerMatrixId < 4 Then manufactorerMatrixId = 0 'All other business units => PRIDARIX
        Return Me.Manufactorer(manufactorerMatrixId)
    End Function

    ''' <summary>
    ''' Get the manufactorer for a given Matrix Id
    ''' </summary>
    ''' <param name="matrixManufactorerId">Matrix birthplace code as matrix id</param>
    Public Function Manufactorer(matrixManufactorerId As Integer) As Manufactorer
        Dim result = Me._manufactorers.FirstOrDefault(Function(m) m.MatrixId = matrixManufactorerId)
        ' An unknown id yields a dummy instead of Nothing. The dummy is not added to the list, so
        ' each call creates a new one.
        If result Is Nothing Then result = Catalog.Manufactorer.CreateDummy(matrixManufactorerId)
        Return result
    End Function

    ''' <summary>
    ''' Get the manufactorer for a given coding system of selected catalog
    ''' </summary>
    ''' <param name="codingSystemId">Codingsystem id of selected manufactorer catalog</param>
    Public Function Manufactorer(codingSystemId As Guid) As Manufactorer
        ' Unlike the MatrixId lookups, this returns Nothing when no coding system matches.
        Return Me._manufactorers.FirstOrDefault(Function(m) m.TaldetraCodingSystemId = codingSystemId)
    End Function

    ''' <summary>
    ''' Start an asynchronous operation which reads a specific item catalog file
    ''' </summary>
    ''' <param name="catalogFile">Path to the catalog file (xml file)</param>
    ''' <param name="lng">Language which should be used for reading file</param>
    ''' <returns>true, when operation started succesfully, false otherwise</returns>
    Public Shared Function ReadFileAsync(catalogFile As FileInfo, lng As Common.Language, Optional systemDataSource As DsArtikel = Nothing) As Boolean
        ' The shared helpers all work on the singleton, not on separately constructed instances.
        Return Instance.Value.ReadFile(catalogFile, lng, systemDataSource)
    End Function

    ''' <summary>
    ''' Wait for all pending read operation and return its errors (empty if no error occurred)
    ''' </summary>
    ''' <param name="clearResults">true to reset results after WaitForReadCompletition was called, false to keep results</param>
    Public Shared Function WaitForReadCompletition(Optional clearResults As Boolean = True) As IEnumerable(Of Exception)
        Return Instance.Value.WaitForRead(clearResults)
    End Function

    ''' <summary>
    ''' Set datasource for system initialization of mks systems and subsystems
    ''' </summary>
    Public Shared Sub SetSystemData(systemDataSource As DsArtikel)
        Instance.Value.SetSystemDataSource(systemDataSource)
    End Sub

    ''' <summary>
    ''' Get the platform object which is associated with the manufactorer es defined in the given article
    ''' </summary>
    ''' <param name="articleBu">Business Unit of the article</param>
    Public Shared Function GetPlatform(articleBu As PRIDARIX.CyriVik.DataAccessLayer.ArtikelBu, _
                                  anlagenSystem As String, _
                                  profilAusfuehrung As String, _
                                  anlagenArt As String, _
                                  anlArtIsMandatory As Boolean) As Platform

        Return ItemCatalog.Instance.Value.Platform(articleBu, anlagenSystem, profilAusfuehrung, anlagenArt, anlArtIsMandatory)
    End Function

    ''' <summary>
    ''' Get the platform object by given MatrixManufactorerId and system 
    ''' </summary>
    ''' <param name="manufactorerMatrixId">Matrix id of the manufactorer</param>
    Public Shared Function GetPlatform(manufactorerMatrixId As Integer, _
                                       anlagenSystem As String, _
                                       profilAusfuehrung As String, _
                                       anlagenArt As String, _
                                       anlArtIsMandatory As Boolean) As Platform

        Return ItemCatalog.Instance.Value.Platform(manufactorerMatrixId, anlagenSystem, profilAusfuehrung, anlagenArt, anlArtIsMandatory)
    End Function


    ''' <summary>
    ''' Get the manufactorer for a given business unit
    ''' </summary>
    ''' <param name="articleBu">Business Unit</param>
    Public Shared Function GetManufactorer(articleBu As PRIDARIX.CyriVik.DataAccessLayer.ArtikelBu) As Manufactorer
        Return ItemCatalog.Instance.Value.Manufactorer(articleBu)
    End Function


End Class
End Namespace
