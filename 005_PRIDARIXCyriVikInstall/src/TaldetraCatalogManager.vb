Imports System.Net
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.Taldetra.Catalog

''' <summary>
''' The Taldetra catalogue update: the order service lists the catalogue files (Catalog*.zip /
''' Catalog*.xml) among the update files with their hashes; a file whose hash differs from the one in
''' the user's catalogue folder is fetched from the catalogue download path (UserConfig
''' TaldetraCatalogDownloadBasePath), checked and stored there, and the item catalogue reads it again.
''' </summary>
Public Class TaldetraCatalogManager
    Inherits Logging.LogBase

    Public Event Notification As NotificationEventHandler

    Private ReadOnly _user As DsBenutzer.BenutzerRow
    Private ReadOnly _catalogDirectory As IO.DirectoryInfo
    Private ReadOnly _newFiles As New List(Of dsFileInfo.dtFileInfoRow)

    Public Sub New(user As DsBenutzer.BenutzerRow, catalogDirectory As IO.DirectoryInfo)
        _user = user
        _catalogDirectory = catalogDirectory
    End Sub

    ''' <summary>True when the service lists a catalogue file that the catalogue folder lacks or holds in another version.</summary>
    Public Function CheckCatalogUpdate() As Boolean
        OnNotification(Localisation.Properties.Resources.Update_SearchForUpdates, 0)
        Dim authInfo As AuthInfo = OrderManager.GetAuthorizationInfoForUser(_user)
        Dim files As dsFileInfo = New WS.ClientWSProxy(CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl).HoleUpdateInfos2(authInfo)
        _newFiles.Clear()
        If files Is Nothing Then Return False
        For Each file As dsFileInfo.dtFileInfoRow In files.dtFileInfo
            If file.ToDelete OrElse Not IsCatalogFile(file.FileName) Then Continue For
            Dim local As New IO.FileInfo(IO.Path.Combine(_catalogDirectory.FullName, file.FileName))
            If Not local.Exists OrElse SecurityHelper.ComputeHash(IO.File.ReadAllBytes(local.FullName)) <> file.FileHashCode Then
                _newFiles.Add(file)
            End If
        Next
        Return _newFiles.Count > 0
    End Function

    ''' <summary>Fetches the files CheckCatalogUpdate found from the catalogue download path into the catalogue folder.</summary>
    Public Sub DownloadCatalogFiles()
        Dim basePath As String = CyriVikConfig.Current.UserConfiguration.TaldetraCatalogDownloadBasePath
        If Not basePath.EndsWith("/") Then basePath &= "/"
        Using client As New WebClient()
            For i As Integer = 0 To _newFiles.Count - 1
                Dim file As dsFileInfo.dtFileInfoRow = _newFiles(i)
                OnNotification(file.FileName, CInt(100 * i / _newFiles.Count))
                Dim content As Byte() = client.DownloadData(New Uri(New Uri(basePath), Uri.EscapeDataString(file.FileName)))
                If SecurityHelper.ComputeHash(content) <> file.FileHashCode Then
                    Throw New CyriVikInstallationException(String.Format("{0}: {1}", Localisation.Properties.Resources.WebService_UnknownError, file.FileName))
                End If
                IO.File.WriteAllBytes(IO.Path.Combine(_catalogDirectory.FullName, file.FileName), content)
            Next
        End Using
        OnNotification(Localisation.Properties.Resources.Update_CatalogDataSuccessfullyUpdated, 100)
    End Sub

    ''' <summary>Lets the item catalogue read the catalogue folder's files again and waits until it has.</summary>
    Public Sub RefreshCatalogFiles(catalog As ItemCatalog, language As Language)
        For Each file As IO.FileInfo In _catalogDirectory.GetFiles().Where(Function(f) IsCatalogFile(f.Name))
            catalog.ReadFile(file, language)
        Next
        For Each ex As Exception In catalog.WaitForRead()
            If IsErrorEnabled Then Log.Error(ex.Message, ex)
        Next
    End Sub

    Private Shared Function IsCatalogFile(name As String) As Boolean
        Dim ext As String = IO.Path.GetExtension(name).ToLowerInvariant()
        Return name.StartsWith("Catalog", StringComparison.OrdinalIgnoreCase) AndAlso (ext = ".zip" OrElse ext = ".xml")
    End Function

    Private Sub OnNotification(text As String, percent As Integer)
        RaiseEvent Notification(Me, New NotificationEventArgs(text, Math.Max(0, Math.Min(100, percent))))
    End Sub

End Class
