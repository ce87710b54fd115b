''' <summary>
''' The DbType that a DataColumn's .NET type is sent as, for the parameters that DbManagerBase
''' binds to the columns of a table.
''' </summary>
Friend NotInheritable Class MetaType

    ''' <summary>
    ''' The single value an instance carries; set once in the constructor and read through DbType.
    ''' </summary>
    Private ReadOnly _dbType As DbType

    ''' <summary>
    ''' Private, so instances come only from GetMetaTypeFromType.
    ''' </summary>
    Private Sub New(ByVal dbType As DbType)
        _dbType = dbType
    End Sub

    Public ReadOnly Property DbType() As DbType
        Get
            Return _dbType
        End Get
    End Property

    ''' <summary>
    ''' Matches on the TypeCode first, so an Integer-based enum maps to Int32 and Char to String.
    ''' Guid and Byte() report TypeCode.Object, so they are checked after the Select; anything else,
    ''' such as TimeSpan or UInt32, is sent as DbType.Object.
    ''' </summary>
    Public Shared Function GetMetaTypeFromType(ByVal dataType As Type) As MetaType
        Select Case Type.GetTypeCode(dataType)
            Case TypeCode.String, TypeCode.Char : Return New MetaType(DbType.String)
            Case TypeCode.Int32 : Return New MetaType(DbType.Int32)
            Case TypeCode.Int16 : Return New MetaType(DbType.Int16)
            Case TypeCode.Int64 : Return New MetaType(DbType.Int64)
            Case TypeCode.Byte : Return New MetaType(DbType.Byte)
            Case TypeCode.Boolean : Return New MetaType(DbType.Boolean)
            Case TypeCode.DateTime : Return New MetaType(DbType.DateTime)
            Case TypeCode.Decimal : Return New MetaType(DbType.Decimal)
            Case TypeCode.Double : Return New MetaType(DbType.Double)
            Case TypeCode.Single : Return New MetaType(DbType.Single)
        End Select
        If dataType Is GetType(Guid) Then Return New MetaType(DbType.Guid)
        If dataType Is GetType(Byte()) Then Return New MetaType(DbType.Binary)
        Return New MetaType(DbType.Object)
    End Function

End Class
