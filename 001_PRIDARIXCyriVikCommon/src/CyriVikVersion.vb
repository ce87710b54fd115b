Imports PRIDARIX.CyriVik.Common.Configuration

''' <summary>
''' The version values are read from CyriVikPath.VersionFile through the base class loader.
''' </summary>
Public Class CyriVikVersion : Inherits ConfigurationBase

#Region "InstanceData"

  ''' <summary>
  ''' Filled only inside the SyncLock on the type and never reset afterwards.
  ''' </summary>
  Private Shared _current As CyriVikVersion = Nothing
  Private Shared _databaseVersion As Version = Nothing
  Private Shared _productVersion As Version = Nothing

#End Region

#Region "C'tor / Creator"

  Public Sub New()
    ' Will be used to cache the values which are written currently ...
    MyBase.New()
  End Sub

#End Region

#Region "Properties"

  Private Shared ReadOnly Property Current() As CyriVikVersion
    Get
      If _current Is Nothing Then
        SyncLock GetType(CyriVikVersion)
          ' Use the real lazy pattern here:
          ' recheck inside SyncLock to avoid
          ' that another thread instanciated
          ' a new object in the meantime ...
          If _current Is Nothing Then
            Dim instance As New CyriVikVersion()
            ' _current is assigned only after Load returns; if Load throws, it stays Nothing and
            ' the next access tries again.
            instance.Load(CyriVikPath.VersionFile)
            _current = instance
          End If
        End SyncLock
      End If

      Return _current
    End Get
  End Property

#End Region

#Region "Shared Compare"

  Public Shared Function CompareWithoutRevisionAndBuild(ByVal version1 As Version, ByVal version2 As Version) As Integer
    ' Nothing orders before any version and two Nothings are equal; after that only Major and
    ' Minor decide, so 2.12.5 against 2.12.9 gives 0.
    If version1 Is Nothing AndAlso version2 Is Nothing Then Return 0
    If version1 Is Nothing Then Return -1
    If version2 Is Nothing Then Return 1

    If (version1.Major > version2.Major) Then
      Return 1
    ElseIf (version1.Major < version2.Major) Then
      Return -1
    Else
      If (version1.Minor > version2.Minor) Then
        Return 1
      ElseIf (version1.Minor < version2.Minor) Then
        Return -1
      Else
        Return 0
      End If
    End If
  End Function

  Public Shared Function CompareWithoutRevision(ByVal version1 As Version, ByVal version2 As Version) As Integer
    If version1 Is Nothing AndAlso version2 Is Nothing Then Return 0
    If version1 Is Nothing Then Return -1
    If version2 Is Nothing Then Return 1

    If (version1.Major > version2.Major) Then
      Return 1
    ElseIf (version1.Major < version2.Major) Then
      Return -1
    Else
      If (version1.Minor > version2.Minor) Then
        Return 1
      ElseIf (version1.Minor < version2.Minor) Then
        Return -1
      Else
        ' Version.Build is -1 when the string has no build part, so "2.12" against "2.12.0" gives
        ' -1.
        If (version1.Build > version2.Build) Then
          Return 1
        ElseIf (version1.Build < version2.Build) Then
          Return -1
        Else
          Return 0
        End If
      End If
    End If
  End Function

  Public Shared Function CompareMinorRevision(ByVal version1 As Version, ByVal version2 As Version) As Integer
    If version1 Is Nothing AndAlso version2 Is Nothing Then Return 0
    If version1 Is Nothing Then Return -1
    If version2 Is Nothing Then Return 1

    ' Returns the Minor difference itself rather than a sign and ignores Major: 3.1 against 2.4
    ' gives -3.
    Return (version1.Minor - version2.Minor)
  End Function

#End Region

#Region "Instance Properties"

  Public Shared ReadOnly Property DatabaseVersion() As Version
    Get
      If _databaseVersion Is Nothing Then
        _databaseVersion = Current.GetVersionValue(CyriVikVersionName.DatabaseVersion)
      End If
      Return _databaseVersion
    End Get
  End Property

  Public Shared ReadOnly Property ProductVersion() As Version
    Get
      If _productVersion Is Nothing Then
        _productVersion = Current.GetVersionValue(CyriVikVersionName.ProductVersion)
      End If
      Return _productVersion
    End Get
  End Property

#End Region

#Region "Instance Methods"

  Public Function GetVersionValue(ByVal versionName As CyriVikVersionName) As Version
    Try
      ' A missing key yields an empty string, which the Version constructor rejects, so absent and
      ' malformed entries both end in the catch.
      Return New Version(Me.GetValue(Of String)(versionName.ToString(), String.Empty))
    Catch ex As Exception
      Return New Version(0, 0, 0, 0)
    End Try
  End Function

#End Region

End Class
