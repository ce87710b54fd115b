Imports System.Data.Common

''' <summary>
''' The select, update, insert and delete commands of one table. Any of them may be Nothing.
''' </summary>
Public Class CommandCollection

    Private ReadOnly _selectCommand As DbCommand
    Private ReadOnly _updateCommand As DbCommand
    Private ReadOnly _insertCommand As DbCommand
    Private ReadOnly _deleteCommand As DbCommand

    Public Sub New(ByVal selectCommand As DbCommand, ByVal updateCommand As DbCommand, ByVal insertCommand As DbCommand, ByVal deleteCommand As DbCommand)
        _selectCommand = selectCommand
        _updateCommand = updateCommand
        _insertCommand = insertCommand
        _deleteCommand = deleteCommand
    End Sub

    Public ReadOnly Property SelectCommand() As DbCommand
        Get
            Return _selectCommand
        End Get
    End Property

    Public ReadOnly Property UpdateCommand() As DbCommand
        Get
            Return _updateCommand
        End Get
    End Property

    Public ReadOnly Property InsertCommand() As DbCommand
        Get
            Return _insertCommand
        End Get
    End Property

    Public ReadOnly Property DeleteCommand() As DbCommand
        Get
            Return _deleteCommand
        End Get
    End Property

    ''' <summary>
    ''' Detaches the commands from the connection and transaction of their last run, so a cached
    ''' collection holds no closed connection.
    ''' </summary>
    Public Sub ClearConnections()
        For Each cmd As DbCommand In {_selectCommand, _updateCommand, _insertCommand, _deleteCommand}
            If cmd IsNot Nothing Then
                cmd.Transaction = Nothing
                cmd.Connection = Nothing
            End If
        Next
    End Sub

End Class
