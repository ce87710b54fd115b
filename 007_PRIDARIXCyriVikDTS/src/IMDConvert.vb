Imports System.IO
Imports PRIDARIX.CyriVik.DataAccessLayer

Public Class IMDConvert
    ''' <summary>
    ''' Importiert .imd Dateien
    ''' </summary>
    ''' <param name="dateinamen">Liste der Dateinamen</param>
    ''' <param name="quiet">Falls quiet = true, wird für eine fehlende Datei Nothing geliefert</param>
    ''' <returns>Ein IEnumerable(Of DsAuftrag) mit den im Dataset enthaltenen Aufträgen in genau der Reihenfolge des Eingabeparameters. Bei Fehlern ein leeres Dataset; bei fehlender Datei und quiet = true Nothing</returns>
    Public Shared Function ImportImd(ByVal dateinamen As String(), ByVal quiet As Boolean) As IEnumerable(Of DsAuftrag)
        ' An empty or Nothing list gives Nothing, not an empty sequence.
        If dateinamen Is Nothing OrElse dateinamen.Any() = False Then
            Return Nothing
        End If
        Dim result As New List(Of DsAuftrag)
        For Each datei As String In dateinamen
            Dim auftrag As DsAuftrag
            ' Any failure for one file puts an empty DsAuftrag in its slot. The result
            ' therefore always has one entry per input name, in input order. With quiet, a
            ' missing file gives a Nothing entry.
            Try
                auftrag = PRIDARIX.CyriVik.DTS.IMDConvert.ImportImd(datei, quiet)
            Catch ex As Exception
                auftrag = New DsAuftrag
            End Try
            result.Add(auftrag)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Importiert eine .imd Datei
    ''' </summary>
    ''' <param name="filename">Dateiname inkl. extension</param>
    ''' <param name="quiet">Falls quiet = false, wird eine Ausnahme ausgelöst, falls die Datei nicht existiert</param>
    ''' <returns>Ein Dataset mit einer Zeile DsAuftrag, welche den importierten Auftrag abbildet.</returns>
    Public Shared Function ImportImd(ByVal filename As String, ByVal quiet As Boolean) As DsAuftrag

        ' quiet only covers a missing file. Errors raised while importing the archive are not
        ' caught here.
        If System.IO.File.Exists(filename) = False Then
            If quiet Then
                Return Nothing
            Else
                Throw New FileNotFoundException("file not found.", filename)
            End If
        End If

        '--- Auftrag übernehmen
        Dim auftrag As New DsAuftrag
        PRIDARIX.CyriVik.Common.Compression.ImportDataSetZipfile(filename, auftrag)

        '--- Id und intIdMd5 sind für den jetzt erzeugten lokalen Auftrag falsch.
        auftrag.Kopf.SetImdImport()

        Return auftrag

    End Function

    ''' <summary>
    ''' Exportiert ein Auftrags-DS als .imd Datei. Überschreibt evtl. vorhandene Dateien.
    ''' </summary>
    ''' <param name="destFilename">Zieldateiname mit Pfad.</param>
    ''' <returns>Return True bei Erfolg</returns>
    Public Shared Function ExportImd(ByVal auftrag As DsAuftrag, ByVal destFilename As String) As Boolean
        ' By default an existing file is replaced.
        Return ExportImd(auftrag, destFilename, True)
    End Function

    ''' <summary>
    ''' Exportiert ein Auftrags-DS als .imd Datei
    ''' </summary>
    ''' <param name="auftrag">Einzelner Auftrag</param>
    ''' <param name="destFilename">Zieldateiname</param>
    ''' <param name="replace">Soll eine vorhandene Datei überschrieben werden?</param>
    ''' <returns>Returns True, wenn erfolgreich</returns>
    Public Shared Function ExportImd(ByVal auftrag As DsAuftrag, ByVal destFilename As String, ByVal replace As Boolean) As Boolean
        ' A Nothing order returns False before the target path is touched.
        If IsNothing(auftrag) Then
            Return False
        End If

        ' FileInfo throws for a Nothing, empty or malformed path.
        Dim fi As New FileInfo(destFilename)
        If fi.Exists Then
            If replace Then
                ' The old file is deleted before the export runs, so if the export fails it is
                ' already gone.
                fi.Delete()
            End If
        End If
        Return PRIDARIX.CyriVik.Common.Compression.ExportDatasetZipfile(auftrag, fi)

    End Function


End Class
