' Helpers for streams, file names, template lookup and write-permission checks. CopyStream copies
' in 32 KB chunks and rewinds a seekable target to where writing began, so the MemoryStream
' overload returns a stream that is ready to read. ExcelVorlagen and FullExcelVorlagenFileName map
' between template names and files in the templates directory by adding or removing a prefix and a
' four-character extension. HasWritePermission climbs to the nearest existing folder and then asks
' the private CurrentUserSecurity class. That class weighs the access rules for the current
' Windows user and its groups, or tries a real write where those rules are unavailable.
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports PRIDARIX.CyriVik.Common.Configuration

Public Module IoHelper
    Public Sub CopyStream(ByVal input As Stream, ByVal output As Stream)

        If input Is Nothing Then Throw New ArgumentNullException("input")
        If output Is Nothing Then Throw New ArgumentNullException("output")

        ' 4096 * 8 - 1 is the upper bound, so the buffer holds 32768 bytes.
        Dim buffer As Byte() = New Byte(4096 * 8 - 1) {}

        ' Remembered so the Finally block can rewind the target. Reading starts at the input's
        ' current position, and the input is not rewound.
        Dim initialPosition As Long = output.Position

        Try

            Do

                Dim bytesRead As Integer = input.Read(buffer, 0, buffer.Length)

                ' Read returns 0 only at the end of the input. The Return still runs the Finally
                ' block.
                If bytesRead <= 0 Then
                    Return
                End If

                output.Write(buffer, 0, bytesRead)

            Loop

        Finally

            ' Runs both on a normal end and on an exception, so a seekable target is left at the
            ' first copied byte. A non-seekable target stays at its end.
            If output.CanSeek Then output.Position = initialPosition

        End Try

    End Sub

    ''' <summary>
    ''' Reads from the stream's current position to its end, using StreamReader's default UTF-8
    ''' decoding with byte-order-mark detection.
    ''' </summary>
    Public Function CopyStreamIntoString(ByVal stream As Stream) As String

        Dim sr As StreamReader

        sr = New StreamReader(stream)

        Return sr.ReadToEnd

    End Function

    Public Function CopyStream(ByVal input As Stream) As MemoryStream

        Dim result As New MemoryStream()

        ' The two-argument overload rewinds result to 0 afterwards, so the caller can read it at
        ' once.
        CopyStream(input, result)

        Return result

    End Function

    Public Function RemoveIllegalCharsFromFilename(ByVal filename As String) As String

        ' Null and empty input come back unchanged.
        If String.IsNullOrEmpty(filename) Then Return filename

        ' Each invalid file-name or path character, plus '#', '&' and ':', is replaced by a space.
        ' For example, "a:b#c.xml" becomes "a b c.xml".
        Return (New String(Path.GetInvalidFileNameChars()) & New String(Path.GetInvalidPathChars()) & "#&:").Aggregate(filename, Function(current, c) current.Replace(c, " "c))

    End Function

    Public ReadOnly Property ExcelVorlagen As List(Of String)

        Get
            Dim vorlagenliste As New List(Of String)

            ' Directory.GetFiles returns full paths, so the prefix test below checks the whole
            ' path. A file KDVorlage_Muster.xml yields "Muster" once the prefix and the last four
            ' characters are cut.
            Dim dateiliste As String() = Directory.GetFiles(CyriVikPath.CyriVikTemplatesPath)
            For Each curDatei As String In dateiliste
                If curDatei.Contains("KDVorlage_") Then
                    Dim finfo As New FileInfo(curDatei)
                    Dim vorlagenName As String = finfo.Name.Substring("KDVorlage_".Length)
                    vorlagenName = vorlagenName.Substring(0, vorlagenName.Length - 4) ' ".xml" abschneiden
                    vorlagenliste.Add(vorlagenName)
                End If
            Next

            Return vorlagenliste

        End Get

    End Property

    ''' <summary>
    ''' Reverses ExcelVorlagen by rebuilding the path from the name with a backslash separator,
    ''' whether or not the file exists.
    ''' </summary>
    Public Function FullExcelVorlagenFileName(vorlagenName As String) As FileInfo

        Return New FileInfo(CyriVikPath.CyriVikTemplatesPath & "\KDVorlage_" & vorlagenName & ".xml")

    End Function

    Public Function HasWritePermission(dir As DirectoryInfo) As Boolean

        If dir Is Nothing Then Return False

        ' A missing folder is judged by its nearest existing ancestor, which answers whether it
        ' could be created. The recursion returns False once Parent is Nothing above the root.
        If dir.Exists = False Then Return HasWritePermission(dir.Parent)

        Dim securityObj As New CurrentUserSecurity

        Return securityObj.HasAccess(dir, FileSystemRights.Write)

    End Function

    Public Function HasWritePermission(fileInfo As FileInfo) As Boolean

        If fileInfo Is Nothing Then Return False

        ' For a missing file the question becomes whether it can be created in its folder. That
        ' goes through the directory overload and its walk up the ancestors.
        If fileInfo.Exists = False Then Return HasWritePermission(fileInfo.Directory)

        Dim securityObj As New CurrentUserSecurity

        Return securityObj.HasAccess(fileInfo, FileSystemRights.Write)

    End Function

    ''' <summary>
    ''' Identity and principal are captured once when an instance is built, and each
    ''' HasWritePermission call builds a new instance.
    ''' </summary>
    Private Class CurrentUserSecurity
        Private ReadOnly _currentUser As WindowsIdentity = WindowsIdentity.GetCurrent()
        Private ReadOnly _currentPrincipal As WindowsPrincipal = New WindowsPrincipal(_currentUser)

        Public Function HasAccess(directory As DirectoryInfo, right As FileSystemRights) As Boolean

            ' Get the collection of authorization rules that apply to the given directory.
            Dim acl As AuthorizationRuleCollection
            Try
                ' Requesting SecurityIdentifier references lets HasFileOrDirectoryAccess cast each
                ' rule's identity to SecurityIdentifier for the group test.
                acl = directory.GetAccessControl().GetAccessRules(True, True, GetType(SecurityIdentifier))
            Catch ex As PlatformNotSupportedException
                ' No Windows access rules here (Mono): the file system answers a write probe.
                Try
                    ' A random name avoids touching existing files. Any failure while writing or
                    ' deleting counts as no access, and the requested right is not consulted on
                    ' this path.
                    Dim probe As String = Path.Combine(directory.FullName, Path.GetRandomFileName())
                    File.WriteAllBytes(probe, New Byte() {})
                    File.Delete(probe)
                    Return True
                Catch
                    Return False
                End Try
            End Try

            Return HasFileOrDirectoryAccess(right, acl)

        End Function

        Public Function HasAccess(file As FileInfo, right As FileSystemRights) As Boolean

            Dim acl As AuthorizationRuleCollection
            Try
                acl = file.GetAccessControl().GetAccessRules(True, True, GetType(SecurityIdentifier))
            Catch ex As PlatformNotSupportedException
                ' No Windows access rules here (Mono): the file system answers whether it opens for writing.
                Try
                    ' FileShare.ReadWrite stops handles held elsewhere that permit sharing from
                    ' making the probe fail. The file is opened and closed without writing.
                    Using file.Open(FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
                    End Using
                    Return True
                Catch
                    Return False
                End Try
            End Try

            Return HasFileOrDirectoryAccess(right, acl)

        End Function

        ''' <summary>
        ''' A deny rule matches if it shares any bit with right, while an allow rule matches only if
        ''' it covers every bit. An explicit deny returns False at once, even after an explicit
        ''' allow has been seen. Otherwise an explicit allow wins, and inherited allows count only
        ''' when there is no inherited deny. Example: an inherited Deny Write for a group plus an
        ''' explicit Allow Modify for the user gives True.
        ''' </summary>
        Private Function HasFileOrDirectoryAccess(right As FileSystemRights, acl As AuthorizationRuleCollection) As Boolean

            Dim allow As Boolean = False
            Dim inheritedAllow As Boolean = False
            Dim inheritedDeny As Boolean = False

            For i As Integer = 0 To acl.Count - 1 Step 1

                Dim currentRule As Object = acl(i)

                'If the current rule applies to the current user.
                Dim fileSystemAccessRule As FileSystemAccessRule
                ' A rule applies if it names the user's own SID or any group SID the principal
                ' belongs to. The rule's members are read late-bound from the Object.
                If _currentUser.User.Equals(currentRule.IdentityReference) OrElse _currentPrincipal.IsInRole(CType(currentRule.IdentityReference, SecurityIdentifier)) Then
                    fileSystemAccessRule = CType(currentRule, FileSystemAccessRule)
                    If fileSystemAccessRule.AccessControlType.Equals(AccessControlType.Deny) Then

                        'The user is denied access to some or all of the folder's contents.
                        If (fileSystemAccessRule.FileSystemRights And right) <> 0 Then
                            If fileSystemAccessRule.IsInherited Then
                                inheritedDeny = True
                            Else
                                'Explicit denial.
                                Return False
                            End If
                        End If
                    ElseIf fileSystemAccessRule.AccessControlType.Equals(AccessControlType.Allow) _
                        AndAlso (fileSystemAccessRule.FileSystemRights And right) = right Then
                        If fileSystemAccessRule.IsInherited Then
                            inheritedAllow = True
                        Else
                            allow = True
                        End If
                    End If
                End If
            Next
            If allow Then
                'Explicit allow.
                Return True
            End If

            'No explicit allow or deny for the current user or a group to which the current user belongs.
            'Only inherited allow(s).
            Return inheritedAllow AndAlso Not inheritedDeny

        End Function

    End Class

    ''' <summary>
    ''' Missing ancestors are created first, top-down, before dir itself. The chain of parents must
    ''' reach an existing ancestor.
    ''' </summary>
    Public Sub CreateDirRecursive(dir As DirectoryInfo)

        If dir.Parent.Exists = False Then

            CreateDirRecursive(dir.Parent)

        End If

        dir.Create()

    End Sub

End Module
