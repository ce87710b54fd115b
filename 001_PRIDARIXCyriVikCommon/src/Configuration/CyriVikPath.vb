' Builds the fixed folder and file paths the application uses: a per-user and an all-users data
' root, each with a version subfolder, plus the install folder and a temp folder. Every member is
' shared and the constructor is private, so the class is only a namespace for these values. Most
' getters just combine strings, but the catalog and temp folder getters create directories when
' they are read. Two cleanup routines delete these folders and ignore any errors, and AnalysePath
' returns a Base64 MD5 hash.
Imports System.IO

Namespace Configuration

    Public Class CyriVikPath
        ''' <summary>
        ''' The relative matrix path.
        ''' </summary>
        Private Const SUBPATH_MATRIX As String = "CyriVik\"
        ''' <summary>
        ''' The version directory name.
        ''' </summary>
        Private Const SUBPATH_MATRIX_VERSION As String = "2.0\"
        ''' <summary>
        ''' The log directory name.
        ''' </summary>
        Private Const SUBPATH_LOG As String = "Logs\"
        ''' <summary>
        ''' The templates directory name.
        ''' </summary>
        Private Const SUBPATH_TEMPLATES As String = "Templates\"
        ''' <summary>
        ''' The resources directory name.
        ''' </summary>
        Private Const SUBPATH_RESOURCES As String = "Resources\"
        ''' <summary>
        ''' The help files directory name.
        ''' </summary>
        Private Const SUBPATH_HELP As String = "Help\"
        ''' <summary>
        ''' The default log file.
        ''' </summary>
        Private Const DEFAULT_LOG_FILE As String = "CyriVik.log"
        ''' <summary>
        ''' The version file.
        ''' </summary>
        Private Const VERSION_FILE As String = "version.config"
        ''' <summary>
        ''' The database name.
        ''' </summary>
        Public Const DEFAULT_DATABASE_NAME As String = "CyriVik2"
        ''' <summary>
        ''' The default SQL server data source.
        ''' </summary>
        Friend Const DEFAULT_DATA_SOURCE As String = ".\CyriVik2"
        ''' <summary>
        ''' The default database user.
        ''' </summary>
        Public Const DEFAULT_DATABASE_USER As String = "CyriVikAdmin"
        ''' <summary>
        ''' The master database name.
        ''' </summary>
        Public Const MASTER_DATABASE As String = "master"
        ''' <summary>
        ''' The user configuration file name.
        ''' </summary>
        Public Const USER_CONFIGURATION_FILE_NAME As String = "UserConfiguration.config"
        ''' <summary>
        ''' Second per-user configuration file, kept in the same versioned folder as
        ''' USER_CONFIGURATION_FILE_NAME and exposed by UserConfigurationFile2.
        ''' </summary>
        Private Const USER_CONFIGURATION2_FILE_NAME As String = "UserConfig.config"
        ''' <summary>
        ''' The application configuration file name.
        ''' </summary>
        Public Const APPLICATION_CONFIGURATION_FILE_NAME As String = "ApplicationConfiguration.config"
        ''' <summary>
        ''' Runtime and app configuration files live in the all-users folder and are shared by every
        ''' user on the machine.
        ''' </summary>
        Public Const RUNTIME_CONFIGURATION_FILE_NAME As String = "RuntimeConfiguration.config"
        Public Const APP_CONFIG_FILE_NAME As String = "AppConfig.config"
        ''' <summary>
        ''' The catalog folder is created under the per-user versioned path by
        ''' TaldetraCatalogDirectory.
        ''' </summary>
        Private Const TALDETRA_CATALOG_FOLDER_NAME As String = "Cataloge"
        Private Const TALDETRA_CATALOG_FILE_NAME As String = "Catalog.xml"

        <Obsolete("Datei wird nciht mehr mitgeführt. Wird nur noch beibehalten, da der SQL Server nicht mit dem Update aktualisiert wird")>
        Private Const SqlFilename2014 As String = SUBPATH_RESOURCES & "SQLEXPR.EXE"
        ''' <summary>
        ''' Includes the Resources folder prefix, so it is combined directly with ApplicationPath.
        ''' </summary>
        Private Const SqlFilename2019 As String = SUBPATH_RESOURCES & "SQLEXPR15_x64_ENU.exe"
        ''' <summary>
        ''' The CyriVik2 executable file name.
        ''' </summary>
        Public Const CyriVik2_EXE As String = "CyriVik2.exe"

        Public Const UPDATEMANAGER_EXE As String = "UpdateManager.exe"

        Public Const MSIEXEC_EXE As String = "msiexec"

        Private Const PRIDARIXIntern_EXE As String = "PRIDARIX.CyriVik.IKONintern.exe"

        ''' <summary>
        ''' Cached after the first read of TaldetraCatalogDirectory; from then on the same instance
        ''' is returned without checking or recreating the folder.
        ''' </summary>
        Private Shared _taldetraCatalogDirectory As DirectoryInfo = Nothing

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Folder of the running application, used as the base for the executable, version file,
        ''' templates, resources and help.
        ''' </summary>
        Public Shared ReadOnly Property ApplicationPath As String
            Get
                Return My.Application.Info.DirectoryPath
            End Get
        End Property

        Public Shared ReadOnly Property VersionIndependentMatrixUserPath As String
            Get
                ' Per-user roaming application data, for example %APPDATA%\CyriVik\.
                Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), SUBPATH_MATRIX)
            End Get
        End Property

        ''' <summary>
        ''' Machine-wide application data folder, shared across user accounts.
        ''' </summary>
        Public Shared ReadOnly Property VersionIndependentMatrixAllUserPath As String
            Get
                Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), SUBPATH_MATRIX)
            End Get
        End Property

        Public Shared ReadOnly Property MatrixUserPath As String
            Get
                ' Versioned subfolder, for example %APPDATA%\CyriVik\2.0\. Path.Combine keeps the
                ' trailing backslash.
                Return IO.Path.Combine(VersionIndependentMatrixUserPath, SUBPATH_MATRIX_VERSION)
            End Get
        End Property

        Public Shared ReadOnly Property MatrixAllUserPath As String
            Get
                Return IO.Path.Combine(VersionIndependentMatrixAllUserPath, SUBPATH_MATRIX_VERSION)
            End Get
        End Property

        ''' <summary>
        ''' Logs go under the per-user versioned folder, so each user and version has its own log.
        ''' </summary>
        Public Shared ReadOnly Property MatrixLogPath As String
            Get
                Return IO.Path.Combine(MatrixUserPath, SUBPATH_LOG)
            End Get
        End Property

        Public Shared ReadOnly Property MatrixLogFile As String
            Get
                Return IO.Path.Combine(MatrixLogPath, DEFAULT_LOG_FILE)
            End Get
        End Property

        ''' <summary>
        ''' Lives in the all-users versioned folder, unlike UserConfigurationFile, which is per
        ''' user.
        ''' </summary>
        Public Shared ReadOnly Property ApplicationConfigurationFile As String
            Get
                Return IO.Path.Combine(MatrixAllUserPath, APPLICATION_CONFIGURATION_FILE_NAME)
            End Get
        End Property

        Public Shared ReadOnly Property RuntimeConfigurationFile As String
            Get
                Return IO.Path.Combine(MatrixAllUserPath, RUNTIME_CONFIGURATION_FILE_NAME)
            End Get
        End Property

        Public Shared ReadOnly Property AppConfigFile As String
            Get
                Return IO.Path.Combine(MatrixAllUserPath, APP_CONFIG_FILE_NAME)
            End Get
        End Property

        Public Shared ReadOnly Property UserConfigurationFile As String
            Get
                Return IO.Path.Combine(MatrixUserPath, USER_CONFIGURATION_FILE_NAME)
            End Get
        End Property

        Public Shared ReadOnly Property UserConfigurationFile2 As String
            Get
                Return IO.Path.Combine(MatrixUserPath, USER_CONFIGURATION2_FILE_NAME)
            End Get
        End Property

        ''' <summary>
        ''' Read from beside the executable, not from a data folder.
        ''' </summary>
        Public Shared ReadOnly Property VersionFile As String
            Get
                Return IO.Path.Combine(ApplicationPath, VERSION_FILE)
            End Get
        End Property

        <Obsolete("Datei wird nciht mehr mitgeführt. Wird nur noch beibehalten, da der SQL Server nicht mit dem Update aktualisiert wird")>
        Public Shared ReadOnly Property ServerInstallFile2014 As String
            Get
                Return IO.Path.Combine(ApplicationPath, SqlFilename2014)
            End Get
        End Property

        Public Shared ReadOnly Property ServerInstallFile2019 As String
            Get
                Return IO.Path.Combine(ApplicationPath, SqlFilename2019)
            End Get
        End Property

        Public Shared ReadOnly Property CyriVik2File As String
            Get
                Return Path.Combine(ApplicationPath, CyriVik2_EXE)
            End Get
        End Property

        Public Shared ReadOnly Property CyriVikTemplatesPath As String
            Get
                Return Path.Combine(ApplicationPath, SUBPATH_TEMPLATES)
            End Get
        End Property

        ''' <summary>
        ''' A new DirectoryInfo on every call, with no check that the folder exists.
        ''' </summary>
        Public Shared ReadOnly Property CyriVikResourcePath As DirectoryInfo
            Get
                Return New DirectoryInfo(Path.Combine(ApplicationPath, SUBPATH_RESOURCES))
            End Get
        End Property

        Public Shared ReadOnly Property CyriVikCatalogsPath As DirectoryInfo
            Get
                Return New DirectoryInfo(Path.Combine(ApplicationPath, SUBPATH_RESOURCES, "Catalogs"))
            End Get
        End Property

        Public Shared ReadOnly Property CyriVikHelpPath As String
            Get
                Return Path.Combine(ApplicationPath, SUBPATH_HELP)
            End Get
        End Property

        ''' <summary>
        ''' The file name comes from the localisation resources, so it can differ between resource
        ''' sets.
        ''' </summary>
        Public Shared ReadOnly Property CyriVikExcelExportTemplate As String
            Get
                Return Path.Combine(CyriVikTemplatesPath, Localisation.Properties.Resources.Path_ExportOrderTemplateName)
            End Get
        End Property

        Public Shared ReadOnly Property CyriVikHelpFile As String
            Get
                Return Path.Combine(CyriVikHelpPath, Localisation.Properties.Resources.Help_Filename)
            End Get
        End Property

        ''' <summary>
        ''' First access builds the path and creates the folder if needed; Refresh updates the
        ''' cached Exists state after Create.
        ''' </summary>
        Public Shared ReadOnly Property TaldetraCatalogDirectory As DirectoryInfo
            Get
                If _taldetraCatalogDirectory Is Nothing Then
                    _taldetraCatalogDirectory = New DirectoryInfo(Path.Combine(MatrixUserPath, TALDETRA_CATALOG_FOLDER_NAME))
                    If Not _taldetraCatalogDirectory.Exists Then
                        _taldetraCatalogDirectory.Create()
                        _taldetraCatalogDirectory.Refresh()
                    End If
                End If
                Return _taldetraCatalogDirectory
            End Get
        End Property

        ''' <summary>
        ''' The catalog file sits directly in the per-user versioned folder, not inside the catalog
        ''' directory.
        ''' </summary>
        Public Shared ReadOnly Property TaldetraCatalogFile As FileInfo
            Get
                Return New FileInfo(Path.Combine(MatrixUserPath, TALDETRA_CATALOG_FILE_NAME))
            End Get
        End Property

        Public Shared ReadOnly Property DefaultUpdateManagerFile As String
            Get
                Return Path.Combine(ApplicationPath, UPDATEMANAGER_EXE)
            End Get
        End Property

        Public Shared ReadOnly Property PridarixInternFile As String
            Get
                Return Path.Combine(ApplicationPath, PRIDARIXIntern_EXE)
            End Get
        End Property

        ''' <summary>
        ''' Each delete has its own Try, so a failure in one step does not stop the others, and
        ''' every error is swallowed. Deleting the version-independent roots removes the data of all
        ''' versions, for both the current user and all users.
        ''' </summary>
        Public Shared Sub ClearConfigurationFiles()
            Try
                If Directory.Exists(VersionIndependentMatrixUserPath) Then Directory.Delete(VersionIndependentMatrixUserPath, True)
            Catch
            End Try
            Try
                If Directory.Exists(VersionIndependentMatrixAllUserPath) Then Directory.Delete(VersionIndependentMatrixAllUserPath, True)
            Catch
            End Try
            Try
                ' The CyriVikTempPath getter creates the folder, so Exists is always True here.
                If Directory.Exists(CyriVikTempPath) Then Directory.Delete(CyriVikTempPath, True)
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Reading this creates the folder under the system temp path when it is missing.
        ''' </summary>
        Public Shared ReadOnly Property CyriVikTempPath As String
            Get
                Return GetOrCreateDir(Path.Combine(Path.GetTempPath, SUBPATH_MATRIX))
            End Get
        End Property

        ''' <summary>
        ''' Reading this creates both the CyriVik temp folder and its tmppdf subfolder.
        ''' </summary>
        Public Shared ReadOnly Property CyriVikTempPrintPath As String
            Get
                Return GetOrCreateDir(Path.Combine(CyriVikTempPath, "tmppdf"))
            End Get
        End Property

        Private Shared Function GetOrCreateDir(fullPath As String) As String
            ' CreateDirectory also creates any missing parent folders.
            If Not Directory.Exists(fullPath) Then Directory.CreateDirectory(fullPath)
            Return fullPath
        End Function

        ''' <summary>
        ''' Removes the whole log folder of the current user and version; any error is ignored.
        ''' </summary>
        Public Shared Sub ClearLogFiles()
            Try
                If Directory.Exists(MatrixLogPath) Then Directory.Delete(MatrixLogPath, True)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Builds a 22-byte buffer, copies 22 ASCII characters from the literal into it starting at
        ''' index 0, and hashes the buffer with MD5. The 16-byte digest is returned as Base64, which
        ''' is always 24 characters.
        ''' </summary>
        Public Shared Function AnalysePath(path As String) As String
            Dim bytes As Byte() = New Byte(21) {}

            For index As Integer = 0 To 21
                bytes(index) = CByte(255 \ (index + 1))
            Next index
            ' The count is bytes.Length, so the literal must have at least 22 characters or
            ' GetBytes throws.
            Text.Encoding.ASCII.GetBytes("<PATH_KEY_PLACEHOLDER>", 0, bytes.Length, bytes, 0)


            Dim deckey As Byte() = bytes
            Dim encstr As Byte()
            Dim hash_provider As New Security.Cryptography.MD5CryptoServiceProvider()
            encstr = hash_provider.ComputeHash(deckey)

            Dim namehash = Convert.ToBase64String(encstr)
            Return namehash
        End Function
    End Class

End Namespace
