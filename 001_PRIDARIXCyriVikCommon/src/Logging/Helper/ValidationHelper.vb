Imports System.Data.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports System.IO
Imports System.Data

Namespace Logging.Helper
''' <summary>
''' Helper class for predefined datatype validations.
''' </summary>
Public Class ValidationHelper
  ''' <summary>
  ''' Prevents a default instance of the <see cref="ValidationHelper"></see> class from being created.
  ''' </summary>
  Private Sub New()
  End Sub

  ''' <summary>
  ''' Checks if the given file exists.
  ''' </summary>
  ''' <param name="fileName">Name of the file.</param>
  ''' <exception cref="T:System.ArgumentNullException"></exception>
  ''' <exception cref="T:System.IO.FileNotFoundException">
  '''  File does not exist. 
  ''' </exception>
  ''' <exception cref="T:System.Security.SecurityException">
  ''' No permissions to create a new file.
  ''' </exception>
  Public Shared Sub CheckFileReadyToOpen(ByVal fileName As String)
    ' An empty name is also reported as ArgumentNullException.
    If String.IsNullOrEmpty(fileName) Then
      Throw New ArgumentNullException("fileName")
    End If

    If Not File.Exists(fileName) Then
      Throw New FileNotFoundException("File is not found.", fileName)
    End If
  End Sub

  ''' <summary>
  ''' Tries the check file readyto open.
  ''' </summary>
  ''' <param name="fileName">Name of the file.</param>
  ''' <returns></returns>
  Public Shared Function TryCheckFileReadyToOpen(ByVal fileName As String) As Boolean
    ' Any exception here becomes False, so this variant never throws.
    Try
      If String.IsNullOrEmpty(fileName) Then
        Return False
      End If

      If Not File.Exists(fileName) Then
        Return False
      End If
    Catch ex As Exception
      Return False
    End Try

    Return True
  End Function

  ''' <summary>
  ''' Checks if the given file exists; if not, checks the directory.
  ''' </summary>
  ''' <param name="fileName">Name of the file.</param>
  ''' <param name="deleteExistingFile">if set to <c>true</c>, tries to delete the file if it exists. If <c>false</c> and the file exists, additional checks make no sense.</param>
  ''' <exception cref="T:System.ArgumentNullException"></exception>
  ''' <exception cref="T:System.IO.IOException">
  ''' File might exist or might not: directory does not exist. 
  '''
  ''' -or-
  '''
  ''' File does not exist, is locked (other process or thread), and cannot be automatically created. 
  ''' </exception>
  ''' <exception cref="T:System.Security.SecurityException">
  ''' No permissions to create a new file and/or directory.
  ''' </exception>
  Public Shared Sub CheckFileReadyToCreate(ByVal fileName As String, ByVal deleteExistingFile As Boolean)
    If String.IsNullOrEmpty(fileName) Then
      Throw New ArgumentNullException("fileName")
    End If

    ' The file itself proves the directory exists, so the directory step is skipped after
    ' deleting.
    If deleteExistingFile AndAlso File.Exists(fileName) Then
      'File exists + have to delete it
      'just delete it and leave ...
      File.Delete(fileName)
      Return
    End If

    ' A bare file name has no directory part, so nothing is created and the path resolves against
    ' the current directory.
    Dim directoryName As String = Path.GetDirectoryName(fileName)

    If Not String.IsNullOrEmpty(directoryName) AndAlso Not Directory.Exists(directoryName) Then
      ' CreateDirectory creates every missing level of the path.
      Directory.CreateDirectory(directoryName)
    End If
  End Sub

  ''' <summary>
  ''' Throws <see cref="T:ArgumentNullException">ArgumentNullException</see>, if the parameter string is nothing or empty.
  ''' </summary>
  ''' <param name="str">string value to be checked.</param>
  ''' <param name="strName">Name of the parameter to be checked (used for exception message and information).</param>
  ''' <exception cref="T:System.ArgumentNullException"></exception>
  Public Shared Sub CheckStringNullOrEmpty(ByVal str As String, ByVal strName As String)
    If String.IsNullOrEmpty(str) Then
      Throw New ArgumentNullException(strName)
    End If
  End Sub

  ''' <summary>
  ''' Throws <see cref="T:ArgumentNullException">ArgumentNullException</see>, if the parameter object is nothing.
  ''' </summary>
  ''' <param name="obj">object value to be checked.</param>
  ''' <param name="objName">Name of the parameter to be checked (used for exception message and information).</param>
  ''' <exception cref="T:System.ArgumentNullException"></exception>
  Public Shared Sub CheckObjectIsNotNull(ByVal obj As Object, ByVal objName As String)
    If obj Is Nothing Then
      Throw New ArgumentNullException(objName)
    End If
  End Sub

  ''' <summary>
  ''' Checks if two strings are equal, where null is equal to null.
  ''' </summary>
  ''' <param name="str1">The first string.</param>
  ''' <param name="str2">The second string.</param>
  ''' <returns>
  ''' true if both stings are null or are not null and equal.
  ''' </returns>
  Public Shared Function StringsAreEqual(ByVal str1 As String, ByVal str2 As String) As Boolean
    ' Nothing equals only Nothing.
    If str1 Is Nothing Then
      Return str2 Is Nothing
    End If

    ' Case-insensitive ordinal comparison: "SSPI" equals "sspi".
    Return str1.Equals(str2, StringComparison.OrdinalIgnoreCase)
  End Function

  ''' <summary>
  ''' Works like the DBQuote function: Doubles all apostrophes. Does not add apostrophes at the beginning and the end.
  ''' </summary>
  ''' <param name="str">The string.</param>
  ''' <returns>The given string, where all apostrophes are doubled.</returns>
  Public Shared Function GetSqlString(ByVal str As String) As String
    If String.IsNullOrEmpty(str) Then
      Return str
    End If
    ' For example, O'Brien becomes O''Brien. The caller adds the surrounding quotes.
    Return str.Replace("'", "''")
  End Function

  ''' <summary>
  ''' Identifies if the parameter is local computer name.
  ''' </summary>
  ''' <param name="computer">The string that may hold the computer name.</param>
  ''' <returns>true, if the string is a local computer name.</returns>
  Public Shared Function IsLocalComputerName(ByVal computer As String) As Boolean
    If String.IsNullOrEmpty(computer) Then
      Return False
    Else
      computer = computer.Trim()
      ' These three aliases match only exactly as written after trimming. The machine name
      ' comparison below ignores case.
      If computer = "." OrElse computer = "localhost" OrElse computer = "(local)" Then
        Return True
      ElseIf StringsAreEqual(computer, My.Computer.Name) Then
        Return True
      End If
    End If
    Return False
  End Function

  ''' <summary>
  ''' Is a data row in a valid state (not a deleted row)?
  ''' </summary>
  ''' <param name="row">Row Datarow to be verified</param>
  ''' <returns>True, if row is valid (neither nothing nor deleted)</returns>
  Public Shared Function IsRowInValidState(ByVal row As DataRow) As Boolean
    If row Is Nothing Then
      Return False
    Else
      ' Detached rows are rejected too, because they belong to no table.
      Return row.RowState <> DataRowState.Deleted AndAlso row.RowState <> DataRowState.Detached
    End If
  End Function

  ''' <summary>
  ''' Checks if string is nummeric
  ''' </summary>
  ''' <param name="val">string to check</param>
  ''' <returns>true if value is valid nummeric</returns>
  Public Shared Function IsNummeric(ByVal val As String) As Boolean
    If String.IsNullOrEmpty(val) Then
      Return False
    Else
      ' Anything outside the Long range fails, as does "12.5". A sign and surrounding spaces are
      ' accepted.
      Return Long.TryParse(val, 0)
    End If
  End Function

  ''' <summary>
  ''' Gibt The index of the first occurrence of searchValue in source
  ''' </summary>
  ''' <param name="source">the string[] to search in</param>
  ''' <param name="searchValue">The string to search for</param>
  ''' <param name="ignoreCase">If <c>true</c> ignore case sensitivity</param>
  ''' <returns>the <c>index</c> of the first occurrence of searchValue in source, otherwise -1</returns>
  Public Shared Function ContainsString(ByVal source As String(), ByVal searchValue As String, ByVal ignoreCase As Boolean) As Integer
    CheckObjectIsNotNull(source, "source")

    For i As Integer = 0 To source.Length - 1
      ' The comparison is culture-aware and the first match wins. A Nothing entry matches a
      ' Nothing searchValue.
      If String.Compare(source(i), searchValue, ignoreCase) = 0 Then Return i
    Next
    Return -1
  End Function

End Class
End Namespace
