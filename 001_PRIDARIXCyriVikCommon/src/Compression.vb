Imports System.IO.Compression
Imports System.Runtime.CompilerServices

''' <summary>
''' Zips and unzips data sets and files with System.IO.Compression.
''' </summary>
Public Module Compression
    ''' <summary>
    '''     Alle Dateiendungen, die unkomprimiert importiert werden können
    ''' </summary>
    Private ReadOnly SupportedFileTypes As String() = {".zip", ".imbu"}

    ''' <summary>
    '''     Exportiert eine Tabelle (Dataset) in eine ZIP-Datei mit derselben Benennung wie die Zieldatei.
    ''' </summary>
    ''' <param name="dataSet">Tabelle, die exportiert werden soll</param>
    ''' <param name="destFile">Ziel, in das das Dataset exportiert werden soll</param>
    ''' <returns>Wahr im Erfolgsfalle, ansonsten falsch</returns>
    Public Function ExportDatasetZipfile(dataSet As DataSet, destFile As IO.FileInfo) As Boolean
        If dataSet Is Nothing OrElse destFile Is Nothing Then Return False

        ' ZipArchiveMode.Create opens the file with FileMode.CreateNew, so an existing
        ' destFile throws an IOException. The entry is named after the target plus ".xml", so
        ' "data.zip" holds "data.zip.xml".
        Using zip As ZipArchive = ZipFile.Open(destFile.FullName, ZipArchiveMode.Create),
              zipStream As IO.Stream = zip.CreateEntry(destFile.Name & ".xml").Open()

            ' Using disposes its resources in reverse order, so the entry stream is closed
            ' before the archive is finalised.
            dataSet.WriteXml(zipStream)
        End Using

        Return True
    End Function

    ''' <summary>
    '''     Exportiert eine Tabelle in eine ZIP-Datei mit derselben Benennung wie die Zieldatei
    ''' </summary>
    ''' <param name="table">Tabelle, die exportiert werden soll</param>
    ''' <param name="destFile">Ziel, in das die Tabelle exportiert werden soll</param>
    ''' <returns>Wahr im Erfolgsfalle, ansonsten falsch</returns>
    Public Function ExportDatasetZipfile(table As DataTable, destFile As IO.FileInfo) As Boolean
        If table Is Nothing OrElse destFile Is Nothing Then Return False

        Using zip As ZipArchive = ZipFile.Open(destFile.FullName, ZipArchiveMode.Create),
              zipStream As IO.Stream = zip.CreateEntry(destFile.Name & ".xml").Open()

            table.WriteXml(zipStream)
        End Using

        Return True
    End Function

    ''' <summary>
    '''     Exportiert eine Datei in eine ZIP-Datei
    ''' </summary>
    ''' <param name="inFile">Datei, die exportiert werden soll</param>
    ''' <param name="destFile">Ziel, in das die Datei exportiert werden soll</param>
    ''' <returns>Wahr im Erfolgsfalle, ansonsten falsch</returns>
    Public Function CompressFile(inFile As IO.FileInfo, destFile As IO.FileInfo) As Boolean
        If inFile Is Nothing Then Return False

        Return ExportFilesZipFile(destFile, inFile)
    End Function

    ''' <summary>
    '''     Exportiert Dateien in eine ZIP-Datei
    ''' </summary>
    ''' <param name="files">Dateien, die exportiert werden sollen</param>
    ''' <returns>Wahr im Erfolgsfalle, ansonsten falsch</returns>
    Public Function ExportFilesZipFile(destFile As IO.FileInfo, ParamArray files As IO.FileInfo()) As Boolean
        ' Entry names are bare file names without folders.
        Using zip As ZipArchive = ZipFile.Open(destFile.FullName, ZipArchiveMode.Create)
            For Each f As IO.FileInfo In files
                zip.CreateEntryFromFile(f.FullName, f.Name)
            Next
        End Using

        Return True
    End Function

    ''' <summary>
    '''     Gibt eine Liste mit allen Dateien zurück, die entpackt wurden.
    '''     Bei Fehlern oder fehlenden Berechtigungen wird eine Ausnahme geworfen.
    '''     Es können nur Dateien innerhalb des angegebenen Zielverzeichnisses zurückgewonnen werden.
    ''' </summary>
    ''' <param name="zipFile">ZIP-Datei</param>
    ''' <param name="destDir">Zielverzeichnis</param>
    ''' <returns>Null, wenn die Datei unkomprimiert geöffnet werden kann, ansonsten eine Liste mit den entpackten Dateien</returns>
    Public Function ExtractZipFile(zipFile As IO.FileInfo, destDir As IO.DirectoryInfo) _
        As List(Of IO.FileInfo)
        ' Returns Nothing for anything other than .zip or .imbu, compared case-insensitively,
        ' so the caller can open the file unpacked.
        If zipFile Is Nothing OrElse SupportedFileTypes.All(Function(s) zipFile.Extension.ToLower() <> s) Then
            Return Nothing
        End If

        If destDir Is Nothing Then Return Nothing

        Dim list As New List(Of IO.FileInfo)
        ' The trailing separator stops a sibling folder such as "out2" from passing the prefix
        ' test for "out".
        Dim destRoot As String = destDir.FullName.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar
        Using zip As ZipArchive = Global.System.IO.Compression.ZipFile.OpenRead(zipFile.FullName)
            For Each entry As ZipArchiveEntry In zip.Entries
                Dim destFile As New IO.FileInfo(IO.Path.Combine(destDir.FullName, entry.FullName))
                ' Entries whose combined path resolves outside destDir, such as "..\x", are
                ' skipped and left out of the returned list.
                If Not destFile.FullName.StartsWith(destRoot, StringComparison.OrdinalIgnoreCase) Then Continue For
                If String.IsNullOrEmpty(entry.Name) Then
                    IO.Directory.CreateDirectory(destFile.FullName)
                    Continue For
                End If
                list.Add(destFile)

                ' ExtractToFile without an overwrite argument throws an IOException if the
                ' file already exists.
                destFile.Directory.Create()
                entry.ExtractToFile(destFile.FullName)
            Next
        End Using

        Return list
    End Function

    ''' <summary>
    '''     Importiert ein internes DataSet in ein anderes internes DataSet. Überschreibt alle bereits vorhandenen Tabelleninhalte,
    '''     ändert jedoch die Spalteninformationen unverändert.
    ''' </summary>
    ''' <param name="location">Speicherort</param>
    ''' <param name="target">Ziel-DataSet, in das importiert werden soll</param>
    Public Sub ImportDataSetZipfile(location As String, target As DataSet)
        If Not IO.File.Exists(location) Then Return

        Using zip As ZipArchive = ZipFile.OpenRead(location)
            For Each entry As ZipArchiveEntry In zip.Entries
                ' Every entry is read into the same target DataSet in turn.
                Using entryStream As IO.Stream = entry.Open()
                    target.ReadXml(entryStream)
                End Using
            Next
        End Using
    End Sub
End Module
