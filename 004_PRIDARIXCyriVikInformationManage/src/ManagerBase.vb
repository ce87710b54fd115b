' Abstract base for the managers, holding the shared database manager and the parent InfoManager.
' It also offers shared helpers that prepare DataRows before they are saved: stamping user names,
' writing strings only when they differ, and deleting valid rows.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAccessLayer


Public MustInherit Class ManagerBase
    Inherits LogBase

#Region " Ctors "

    ''' <summary>
    ''' Creates a new instance of the manager class.
    ''' </summary>
    ''' <param name="dbManager">The reference to the database manager.</param>
    Protected Sub New(ByVal dbManager As DbManager, ByVal parent As InfoManager)
        ' Both references are checked here, so derived managers can use DbManager and Parent
        ' without null checks.
        If (dbManager Is Nothing) Then Throw New ArgumentNullException("dbManager")
        If (parent Is Nothing) Then Throw New ArgumentNullException("parent")
        _DbManager = dbManager
        _Parent = parent
    End Sub

#End Region

#Region " Properties "

    Private _DbManager As DbManager = Nothing

    ''' <summary>
    ''' Gets the database manager.
    ''' </summary>
    Protected ReadOnly Property DbManager() As DbManager
        Get
            Return _DbManager
        End Get
    End Property

    Private _Parent As InfoManager = Nothing

    ''' <summary>
    ''' Gets the parent information manager.
    ''' </summary>
    Protected ReadOnly Property Parent() As InfoManager
        Get
            Return _Parent
        End Get
    End Property

#End Region

#Region " Protected Methods "
    ''' <summary>
    ''' Does nothing for a table that is Nothing or for a user who is not authenticated. Either
    ''' column may be missing, in which case IndexOf gives -1 and that column is skipped.
    ''' </summary>
    Protected Shared Sub AddUserBeforeUpdate(ByVal table As DataTable)
        If table IsNot Nothing Then
            Dim indexCreateUser As Integer = table.Columns.IndexOf("CreateUser")
            Dim indexChangeUser As Integer = table.Columns.IndexOf("ChangeUser")
            If My.User.IsAuthenticated Then
                If indexCreateUser > -1 Then
                    ' Added rows get CreateUser only where it is still null, so values already set
                    ' are kept.
                    Dim rows As DataRow() = table.Select(Nothing, Nothing, DataViewRowState.Added)
                    If rows IsNot Nothing AndAlso rows.Length > 0 Then
                        For Each dr As DataRow In rows
                            If dr.IsNull(indexCreateUser) Then dr(indexCreateUser) = My.User.Name
                        Next
                    End If
                End If
                If indexChangeUser > -1 Then
                    ' Modified rows always get ChangeUser overwritten and get CreateUser filled in
                    ' only where it is null.
                    Dim rows As DataRow() = table.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent)
                    If rows IsNot Nothing AndAlso rows.Length > 0 Then
                        For Each dr As DataRow In rows
                            If indexCreateUser > -1 AndAlso dr.IsNull(indexCreateUser) Then dr(indexCreateUser) = My.User.Name
                            dr(indexChangeUser) = My.User.Name
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    Protected Shared Sub SetStringValue(ByVal dr As DataRow, ByVal val As String, ByVal colIndex As Integer)
        ' Null and empty text are both stored as DBNull.
        If String.IsNullOrEmpty(val) Then
            If dr.IsNull(colIndex) = False Then
                dr(colIndex) = Convert.DBNull
            End If
        Else
            Dim curVal As String = Nothing
            If dr.IsNull(colIndex) = False Then
                curVal = dr(colIndex).ToString
            End If
            ' A DBNull cell leaves curVal as Nothing, which VB compares like an empty string, so
            ' any non-empty val is written. An equal value, such as 'A' over 'A', is not written
            ' at all.
            If curVal <> val Then
                dr(colIndex) = val
            End If
        End If
End Sub

Protected Shared Sub DeleteRows(ByVal ParamArray rows As DataRow())
' Rows whose IsValid is false are skipped without an error.
For Each dr As DataRow In rows.Where(Function(r) r.IsValid)
dr.Delete()
Next
End Sub
#End Region

End Class
