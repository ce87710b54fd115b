Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.InformationManager

''' <summary>
''' The program update from the order service: CheckUpdates asks the service (HoleUpdateInfos) which
''' update files there are for this program and database version, StartUpdate fetches each of them
''' (HoleDatei), checks it against its hash and keeps it in the update folder, where the update
''' manager beside the program takes it over once the program has ended.
''' </summary>
Public Class DownloadManager
    Inherits Logging.LogBase

    Public Event Notification As NotificationEventHandler

    Private _updateFiles As dsFileInfo

    ''' <summary>When False, only the catalogue is looked at (frmUpdate).</summary>
    Public Property RunApplicationUpdate As Boolean

    ''' <summary>Set when the service's answer changed the user's licence or rights.</summary>
    Public Property RestartApplicationReason As LogoutReason = LogoutReason.NotSet

    ''' <summary>The folder the update files are fetched into, below the program's temp folder.</summary>
    Public Shared ReadOnly Property UpdateDirectory As String
        Get
            Return IO.Path.Combine(CyriVikPath.CyriVikTempPath, "Update")
        End Get
    End Property

    ''' <summary>True when the service offers update files for this program and database version.</summary>
    Public Function CheckUpdates() As Boolean
        OnNotification(Localisation.Properties.Resources.Update_SearchForUpdates, 0)
        Dim user As DsBenutzer.BenutzerRow = CyriVikContext.Current.CurrentUser
        Dim authInfo As AuthInfo = OrderManager.GetAuthorizationInfoForUser(user)
        _updateFiles = NewServiceProxy().HoleUpdateInfos(authInfo, CyriVikVersion.ProductVersion.ToString, CyriVikVersion.DatabaseVersion.ToString)
        TakeOverAuthInfo(user, authInfo)
        Return _updateFiles IsNot Nothing AndAlso _updateFiles.dtFileInfo.Any(Function(f) Not f.ToDelete)
    End Function

    ''' <summary>Fetches the files CheckUpdates found into the update folder and hands them to the update manager.</summary>
    Public Sub StartUpdate()
        If _updateFiles Is Nothing AndAlso Not CheckUpdates() Then Exit Sub
        Dim user As DsBenutzer.BenutzerRow = CyriVikContext.Current.CurrentUser
        Dim authInfo As AuthInfo = OrderManager.GetAuthorizationInfoForUser(user)
        Dim proxy As WS.ClientWSProxy = NewServiceProxy()
        Dim files As dsFileInfo.dtFileInfoRow() = _updateFiles.dtFileInfo.Where(Function(f) Not f.ToDelete).ToArray()

        If IO.Directory.Exists(UpdateDirectory) Then IO.Directory.Delete(UpdateDirectory, True)
        For i As Integer = 0 To files.Length - 1
            Dim file As dsFileInfo.dtFileInfoRow = files(i)
            OnNotification(file.FileName, CInt(100 * i / files.Length))
            Dim content As Byte() = proxy.HoleDatei(file.ID, file.FileName, authInfo)
            If content Is Nothing OrElse SecurityHelper.ComputeHash(content) <> file.FileHashCode Then
                Throw New CyriVikInstallationException(String.Format("{0}: {1}", Localisation.Properties.Resources.WebService_UnknownError, file.FileName))
            End If
            Dim target As String = IO.Path.Combine(UpdateDirectory, If(file.SubDir, ""), file.FileName)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
            IO.File.WriteAllBytes(target, content)
        Next
        TakeOverAuthInfo(user, authInfo)
        OnNotification(Localisation.Properties.Resources.Update_RestartApplication, 100)

        If IO.File.Exists(CyriVikPath.DefaultUpdateManagerFile) Then
            Process.Start(New ProcessStartInfo(CyriVikPath.DefaultUpdateManagerFile,
                String.Format("""{0}"" ""{1}""", UpdateDirectory, CyriVikPath.ApplicationPath)) With {.UseShellExecute = False})
        End If
    End Sub

    Private Shared Function NewServiceProxy() As WS.ClientWSProxy
        Return New WS.ClientWSProxy(CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl)
    End Function

    Private Sub TakeOverAuthInfo(user As DsBenutzer.BenutzerRow, authInfo As AuthInfo)
        If InfoManager.Current.OrderManager.InterpretAuthInfo(user.MyDataSet, authInfo) Then
            RestartApplicationReason = LogoutReason.RightsChanged
        End If
    End Sub

    Private Sub OnNotification(text As String, percent As Integer)
        RaiseEvent Notification(Me, New NotificationEventArgs(text, Math.Max(0, Math.Min(100, percent))))
    End Sub

End Class
