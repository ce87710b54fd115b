''' <summary>
''' Holds up to four stored procedure names for one table; the fields are set only in the
''' constructors and read through read-only properties. The four-argument constructor takes select,
''' update, insert, delete in that order. The one-argument constructor sets only the select name and
''' leaves the other three as Nothing. Empty is one shared instance built with a Nothing select
''' name, so all four names are Nothing and IsEmpty is True. A result that has only a select name is
''' not empty.
''' </summary>
Public Class TableMapperResult
    Private _selectName As String = Nothing
    Private _insertName As String = Nothing
    Private _updateName As String = Nothing
    Private _deleteName As String = Nothing

    Private Shared _empty As TableMapperResult = New TableMapperResult(Nothing)

    Public Sub New(ByVal selectName As String, ByVal updateName As String, ByVal insertName As String, ByVal deleteName As String)
        _selectName = selectName
        _updateName = updateName
        _insertName = insertName
        _deleteName = deleteName
    End Sub

    Public Sub New(ByVal selectName As String)
        _selectName = selectName
    End Sub

    Public ReadOnly Property SelectName() As String
        Get
            Return _selectName
        End Get
    End Property

    Public ReadOnly Property InsertName() As String
        Get
            Return _insertName
        End Get
    End Property

    Public ReadOnly Property UpdateName() As String
        Get
            Return _updateName
        End Get
    End Property

    Public ReadOnly Property DeleteName() As String
        Get
            Return _deleteName
        End Get
    End Property


    Public Shared ReadOnly Property Empty() As TableMapperResult
        Get
            Return _empty
        End Get
    End Property

    Public ReadOnly Property IsEmpty() As Boolean
        Get
            Return _selectName Is Nothing AndAlso _updateName Is Nothing AndAlso _deleteName Is Nothing AndAlso _insertName Is Nothing
        End Get
    End Property
End Class
