Imports System.Text
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Reflection
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Localisation.Properties

''' <summary>
''' Inherits LogBase, which supplies the IsWarnEnabled and Log members used when building the
''' application report fails.
''' </summary>
Public Class InformationHelper
    Inherits LogBase

#Region "Properties"

    ''' <summary>
    ''' Returns a multi-line report. On any error it logs and returns whatever was appended before
    ''' the failure, so callers get partial text instead of an exception.
    ''' </summary>
    Public ReadOnly Property ApplicationInformation() As String
        Get
            Dim buffer As New StringBuilder
            Try
                buffer.Append(Resources.ProductInformation)
                buffer.AppendLine(":")
                buffer.Append(My.Application.Info.ProductName)
                buffer.Append(" (" & CyriVikVersion.ProductVersion.ToString & ")")
                buffer.AppendLine()
                buffer.Append("DB Version: ")
                Dim dbVersion As String
                ' The database version is read inside its own Try. An unavailable InfoManager then
                ' replaces only this value with a fixed message, and the rest of the report is
                ' still built.
                Try
                    dbVersion = InfoManager.Current.GetDatabaseVersion
                Catch ex As Exception
                    dbVersion = "InfoManager is not initialized"
                End Try
                buffer.AppendLine(dbVersion)
                buffer.AppendLine(My.Application.Info.Copyright)
                buffer.Append("Directory path: ")
                buffer.AppendLine(My.Application.Info.DirectoryPath)
                buffer.AppendLine()
                ' Appends 100 dash characters as a separator between report sections.
                buffer.Append("-"c, 100)
                buffer.AppendLine()
                buffer.Append(Resources.SystemInformation)
                buffer.AppendLine(":")
                buffer.Append("OS Platform: ")
                buffer.AppendLine(My.Computer.Info.OSPlatform)
                buffer.Append("OS Fullname: ")
                buffer.AppendLine(My.Computer.Info.OSFullName)
                buffer.Append("OS Version: ")
                buffer.AppendLine(My.Computer.Info.OSVersion)
                buffer.Append("Installed UI Culture: ")
                buffer.AppendLine(My.Computer.Info.InstalledUICulture.DisplayName)
                buffer.Append("Total Physical Memory: ")
                buffer.AppendLine(My.Computer.Info.TotalPhysicalMemory.ToString)
                buffer.Append("Total Virtual Memory: ")
                buffer.AppendLine(My.Computer.Info.TotalVirtualMemory.ToString)
                buffer.Append("Available Physical Memory: ")
                buffer.AppendLine(My.Computer.Info.AvailablePhysicalMemory.ToString)
                buffer.Append("Available Virtual Memory: ")
                buffer.AppendLine(My.Computer.Info.AvailableVirtualMemory.ToString)
                buffer.Append("Working Set: ")
                buffer.AppendLine(My.Application.Info.WorkingSet.ToString)
                buffer.AppendLine()
                buffer.Append("-"c, 100)
                buffer.AppendLine()
                buffer.Append(Resources.LoadedAssemblies)
                buffer.AppendLine(":")
                ' Lists every assembly loaded in the current application domain at the time of the
                ' call, one full assembly name per line. The count depends on what has been loaded
                ' so far.
                Dim assembliesPath() As Assembly = AppDomain.CurrentDomain.GetAssemblies
                For i As Integer = 0 To assembliesPath.Length - 1
                    buffer.AppendLine(assembliesPath(i).ToString)
                Next
            Catch ex As Exception
                ' Logs only when warnings are enabled. The exception is not rethrown, and the
                ' buffer contents up to the failing step are returned below.
                If IsWarnEnabled Then
                    Log.Warn("Error while collecting exception information.", ex)
                End If
            End Try
            Return buffer.ToString
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Produces a single labelled line describing the installed .NET Framework, choosing between
    ''' the 4.5-and-later mapping and the scan of older keys.
    ''' </summary>
    Friend Shared Function GetDotNetVersion() As String

        ' RegistryView.Registry32 forces the 32-bit registry view, so a 64-bit process reads the
        ' same keys a 32-bit process would. Using disposes the opened key, and OpenSubKey yields
        ' Nothing when the path is absent.
        Using ndpKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32).OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\")

            ' A Release value selects the numeric mapping; without one, control goes to the scan
            ' of older version keys.
            If ndpKey IsNot Nothing AndAlso ndpKey.GetValue("Release") IsNot Nothing Then
                Return String.Format(".NET Framework Version: {0}", InformationHelper.GetDotNetVersion45OrLater(CInt(ndpKey.GetValue("Release"))))
                ' Checking the version using >= enables forward compatibility.
            Else
                ' No 4.5 or later version detected.
                Return String.Format(".NET Framework Version {0}", InformationHelper.GetDotNetVersion40OrEarlier())
            End If
        End Using

    End Function

    ' Checking the version using >= will enable forward compatibility, 
    ' however you should always compile your code on newer versions of
    ' the framework to ensure your app works the same.
    Private Shared Function GetDotNetVersion45OrLater(releaseKey As Integer) As String
        ' Thresholds are checked from highest to lowest, and the first one met wins. For example,
        ' a Release of 461900 fails 528040 but meets 461808 and yields "4.7.2"; any value at or
        ' above 528040 reports "4.8 or later".
        If releaseKey >= 528040 Then
            Return "4.8 or later"
        ElseIf releaseKey >= 461808 Then
            Return "4.7.2"
        ElseIf releaseKey >= 461308 Then
            Return "4.7.1"
        ElseIf releaseKey >= 460798 Then
            Return "4.7"
        ElseIf releaseKey >= 394802 Then
            Return "4.6.2"
        ElseIf releaseKey >= 394254 Then
            Return "4.6.1"
        ElseIf releaseKey >= 393295 Then
            Return "4.6"
        ElseIf releaseKey >= 379893 Then
            Return "4.5.2"
        ElseIf releaseKey >= 378675 Then
            Return "4.5.1"
        ElseIf releaseKey >= 378389 Then
            Return "4.5"
        Else
            ' This code should never execute. A non-null release key should mean
            ' that 4.5 or later is installed.
            Return "No 4.5 or later version detected"
        End If
    End Function

    ''' <summary>
    ''' Collects one entry per version key under NDP whose name starts with "v". It skips "v4"
    ''' because GetDotNetVersion already handles that key through its Release value. Entries are
    ''' appended one after another with no separator.
    ''' </summary>
    Private Shared Function GetDotNetVersion40OrEarlier() As String

        Dim sb As New StringBuilder()

        Using ndpKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry32).OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\")

            For Each versionKeyName As String In ndpKey.GetSubKeyNames

                If versionKeyName = "v4" Then
                    Continue For
                End If

                If versionKeyName.StartsWith("v") Then

                    Using versionKey = ndpKey.OpenSubKey(versionKeyName)
                    ' Get the .NET Framework version value
                    Dim name = CType(versionKey.GetValue("Version", ""), String)
                    ' Get the service pack (SP) number.
                    Dim sp = versionKey.GetValue("SP", "").ToString()
                    ' Get the installation flag, or an empty string if there is none.
                    Dim install = versionKey.GetValue("Install", "").ToString()
                    ' Without an Install value, the key name and version are appended
                    ' unconditionally. With one, the entry is appended only if it equals "1" and a
                    ' service pack value is present.
                    If String.IsNullOrEmpty(install) Then
                        sb.Append(String.Format("{0}  {1}", versionKeyName, name))
                    Else
                        If Not String.IsNullOrEmpty(sp) AndAlso install = "1" Then
                            sb.Append(String.Format("{0}  {1}  SP{2}", versionKeyName, name, sp))
                        End If
                    End If

                    ' A version key without its own Version value is treated as a container, and
                    ' its subkeys are read instead, each reporting its own version and install
                    ' state.
                    If String.IsNullOrEmpty(name) Then

                        For Each subKeyName As String In versionKey.GetSubKeyNames

                            Using subKey = versionKey.OpenSubKey(subKeyName)
                            ' name is re-read for each subkey, but sp is replaced only when that
                            ' subkey has a version, so a subkey with an empty version keeps the
                            ' service pack read earlier.
                            name = CType(subKey.GetValue("Version", ""), String)

                            If Not String.IsNullOrEmpty(name) Then
                                sp = subKey.GetValue("SP", "").ToString()
                            End If

                            install = subKey.GetValue("Install", "").ToString()

                            If String.IsNullOrEmpty(install) Then
                                sb.Append(String.Format("{0}  {1}", versionKeyName, name))
                            Else
                                ' Installed subkeys with a service pack are labelled with the
                                ' subkey name and SP number. Installed ones without a service pack
                                ' get the subkey name indented by two spaces.
                                If Not String.IsNullOrEmpty(sp) AndAlso install = "1" Then
                                    sb.Append(String.Format("{0}  {1}  SP{2}", subKeyName, name, sp))

                                ElseIf install = "1" Then
                                    sb.Append(String.Format("  {0}  {1}", subKeyName, name))
                                End If
                            End If

                            End Using
                        Next
                    End If
                    End Using

                End If
            Next
        End Using

        ' A fixed message replaces an empty result, so the caller always receives non-empty text.
        If sb.Length = 0 Then
            sb.Append("Did not found a Version 4.0 or earlier")
        End If

        Return sb.ToString
    End Function

End Class
