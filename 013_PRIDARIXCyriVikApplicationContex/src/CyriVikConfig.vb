' Holds the application-wide configuration, the per-user configuration and a connection-string
' manager, each created on first access and shared through one lazily created instance. The
' application configuration's ConStringUpdated event is wired to the manager's RefreshMenuItemList
' when that configuration is created, and Discard unhooks it before dropping all three references
' so the next access builds fresh objects from disk. Dispose saves, then discards. MoveConfigs
' migrates the older user, application and runtime configuration files into the newer files,
' archiving the originals first and deleting them only after the new files have been saved.
Imports System.IO
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Configuration.AppConfig
Imports PRIDARIX.CyriVik.Common.Configuration.UserConfigNeu


Public Class CyriVikConfig
  Implements IDisposable

  Private _appConfig As AppConfig = Nothing

  Private _userConfiguration As UserConfig = Nothing

  Private _conStringManager As ConnectionStringManager = Nothing

  Public Sub New()

  End Sub

#Region "Singleton"
  Private Shared _current As CyriVikConfig = Nothing

  Public Shared ReadOnly Property Current As CyriVikConfig
    Get
      ' Double-checked locking: the outer test skips the lock once the instance exists, and the
      ' inner test stops two threads that both passed the outer test from each creating one.
      If _current Is Nothing Then
        SyncLock GetType(CyriVikConfig)
          If _current Is Nothing Then
            _current = New CyriVikConfig()
          End If
        End SyncLock
      End If

      Return _current
    End Get
  End Property
#End Region

  Public Sub Discard()
    If Me._appConfig IsNot Nothing Then
      ' Detaches the handler that the ApplicationConfiguration getter attached, so a dropped
      ' configuration no longer calls into the manager.
      RemoveHandler Me._appConfig.ConnectionStringSection.ConStringUpdated, AddressOf ConnectionStringManager.RefreshMenuItemList
    End If

    Me._appConfig = Nothing
    Me._userConfiguration = Nothing
    Me._conStringManager = Nothing
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Me.Save()       ' die VMs setzen ihre Werte letztendlich auf CyriVikConfig.Current mit der der View vorher gebunden wurde
    Me.Discard()    ' Referenzen trennen, evtl. auch neue Instanzen anlegen..
  End Sub

  Public Sub Save()

    Try
      ' The null-conditional call means nothing is written when the application configuration was
      ' never loaded.
      Me._appConfig?.Save()
    Catch ex As UnauthorizedAccessException
      ' Benutzer hat keine Schreibrechte für das All-User-Verzeichnis und darf daher
      ' in dieser Datei keine Änderungen speichern. 07.04.2021
    End Try

    ' The user configuration is saved even when the application configuration could not be
    ' written.
    Me._userConfiguration?.Save()
  End Sub

  Public Function Clone() As CyriVikConfig
    ' These go through the properties, so an unloaded configuration of this instance is loaded
    ' from disk before it is cloned.
    Dim mConfig As New CyriVikConfig With {
      ._appConfig = ApplicationConfiguration.Clone(),
      ._userConfiguration = UserConfiguration.Clone()
      }

    ' The clone's manager is built on the clone's own configurations, and the handler below is
    ' attached to the clone's event, so changes made on the clone refresh the clone's manager and
    ' not the shared instance's.
    mConfig._conStringManager = Me._conStringManager.Clone(mConfig.ApplicationConfiguration, mConfig.UserConfiguration)

    AddHandler mConfig.ApplicationConfiguration.ConnectionStringSection.ConStringUpdated, AddressOf mConfig._conStringManager.RefreshMenuItemList

    Return mConfig
  End Function

  Public ReadOnly Property ApplicationConfiguration As AppConfig
    Get
      If Me._appConfig Is Nothing Then

        Me._appConfig = New AppConfig(CyriVikPath.AppConfigFile)

        ' _appConfig is assigned first because the ConnectionStringManager getter reads
        ' ApplicationConfiguration again. With the field still Nothing, that read would re-enter
        ' this block.
        AddHandler Me._appConfig.ConnectionStringSection.ConStringUpdated, AddressOf ConnectionStringManager.RefreshMenuItemList

      End If

      Return Me._appConfig
    End Get
  End Property

  Public ReadOnly Property UserConfiguration As UserConfig
    Get
      If Me._userConfiguration Is Nothing Then

        Me._userConfiguration = New UserConfig(CyriVikPath.UserConfigurationFile2)
      End If

      Return Me._userConfiguration
    End Get
  End Property

  Public ReadOnly Property ConnectionStringManager As ConnectionStringManager
    Get
      If Me._conStringManager Is Nothing Then

        Me._conStringManager = New ConnectionStringManager(ApplicationConfiguration, UserConfiguration)
      End If

      Return Me._conStringManager
    End Get
  End Property

  Public Sub SetNewOnlineConnectionString(con As ConnectionString)

    Me.ApplicationConfiguration.OnlineConnectionString = con.CyriVikConnectionString.ConnectionStringForPresentation
    Me.ApplicationConfiguration.OnlineConnectionStringIsUserDefined = con.IsUserDefined
  End Sub

  Public Sub SetNewOnlineConnectionString(con As CyriVikConnectionString)

    Me.ApplicationConfiguration.OnlineConnectionString = con.ConnectionStringForPresentation
    ' The flag is the inverse of AddMissingValues: a string created with AddMissingValues = True
    ' is stored as not user-defined.
    Me.ApplicationConfiguration.OnlineConnectionStringIsUserDefined = Not con.AddMissingValues
  End Sub

  Public Shared Sub MoveConfigs()
    Dim configMover As New ConfigMover(Current.UserConfiguration, Current.ApplicationConfiguration)
    ' Stays Nothing unless the user configuration is migrated during this call, which is the only
    ' place it is set.
    Dim oldLogoFile As FileInfo = Nothing

    ' Migrates only while the new user file is missing and the old one exists, so after a
    ' successful run this branch is skipped.
    If Not File.Exists(CyriVikPath.UserConfigurationFile2) AndAlso File.Exists(CyriVikPath.UserConfigurationFile) Then

      'original usercofigurations archivieren !
      Dim archiveFile As New FileInfo(Path.Combine(CyriVikPath.MatrixUserPath, "_archive", "UserConfiguration.config"))
      If Not archiveFile.Directory.Exists Then
        archiveFile.Directory.Create()
      End If
      File.Copy(CyriVikPath.UserConfigurationFile, archiveFile.FullName, True)

      'UserConfiguration
      configMover.MoveUserConfig()

      'Company Logo (hier aufgrund Sicherheit eingebaut, sollte es kein Bild geben, ist eh kein Problem gegeben)
      If Current.UserConfiguration.CompanyLogo <> String.Empty Then

        ' The logo name is read after MoveUserConfig, so it comes from the migrated settings. The
        ' file is copied from the all-user folder into the user folder, overwriting any existing
        ' copy.
        oldLogoFile = New FileInfo(Path.Combine(CyriVikPath.VersionIndependentMatrixAllUserPath, Current.UserConfiguration.CompanyLogo))
        If oldLogoFile.Exists Then
          oldLogoFile.CopyTo(Path.Combine(CyriVikPath.VersionIndependentMatrixUserPath, Current.UserConfiguration.CompanyLogo), True)
        End If
      End If

    End If

    ' Both old application files are archived before MoveApplicationConfiguration runs, but only
    ' while the new application file does not yet exist.
    If Not File.Exists(CyriVikPath.AppConfigFile) Then
      'RuntimeConfiguration und AppConfiguration
      If File.Exists(CyriVikPath.ApplicationConfigurationFile) Then

        'original AppConfiguration archivieren !
        Dim archiveFile As New FileInfo(Path.Combine(CyriVikPath.MatrixUserPath, "_archive", "ApplicationConfiguration.config"))
        If Not archiveFile.Directory.Exists Then
          archiveFile.Directory.Create()
        End If
        File.Copy(CyriVikPath.ApplicationConfigurationFile, archiveFile.FullName, True)
      End If

      If File.Exists(CyriVikPath.RuntimeConfigurationFile) Then
        'original RuntimeConfiguration archivieren !
        Dim archiveFile As New FileInfo(Path.Combine(CyriVikPath.MatrixUserPath, "_archive", "RuntimeConfiguration.config"))
        If Not archiveFile.Directory.Exists Then
          archiveFile.Directory.Create()
        End If
        File.Copy(CyriVikPath.RuntimeConfigurationFile, archiveFile.FullName, True)
      End If

      configMover.MoveApplicationConfiguration()
    End If

    ' Runs on every call, whether or not either migration branch above ran.
    configMover.MoveRuntimeConfig(Current.UserConfiguration.UserLoginName)

    'Speichern der MatrixConfig um nur den geänderten Tag hinzuzufügen
    Try
      Current.UserConfiguration.Save()
      ' The old user file is deleted only when the save actually produced the new file.
      If File.Exists(CyriVikPath.UserConfigurationFile2) Then
        File.Delete(CyriVikPath.UserConfigurationFile)
      End If

      'Speichern der ApplicationConfig um die restlichen veralteten zu löschen
      Current.ApplicationConfiguration.Save()
      If File.Exists(CyriVikPath.AppConfigFile) Then
        File.Delete(CyriVikPath.ApplicationConfigurationFile)

        ' The runtime file and the old logo are removed only when the mover reports no
        ' user-defined runtime elements. The ?. check covers calls where no logo was migrated.
        If Not configMover.RuntimeHasUserElements Then
          'RuntimeConfig löschen (kann an allen Rechnern, wenn keine userdefined Elemente enthalten sind)
          File.Delete(CyriVikPath.RuntimeConfigurationFile)

          'altes Logo löschen
          If oldLogoFile?.Exists Then
            oldLogoFile.Delete()
          End If

        End If

      End If
    Catch
    End Try

  End Sub

End Class
