Namespace ExcelImport
''' <summary>
''' Names the worksheet rows (one-based, such as "17") that hold each closure's SPos, description,
''' special designation and key count above the function matrix. Each matrix column is one closure.
''' </summary>
<Serializable()> _
Public Class ClosureConfiguration
    Inherits BaseMapping

    Public Property SPosZeile As String
    Public Property BezeichnungZeile As String
    Public Property SobezZeile As String
    Public Property SchlAZeile As String

    ''' <summary>
    ''' A closure column can only be told apart by its SPos, so that row must be named.
    ''' </summary>
    Public ReadOnly Property IsValid As Boolean
        Get
            Return ImportHelper.GetRowIndex(SPosZeile) > -1
        End Get
    End Property

    ''' <summary>
    ''' Reads the named rows of one column; rows that are not named read as String.Empty.
    ''' </summary>
    Public Function GetExcelValues(worksheet As Object, columnIdx As Integer) As ClosureContent
        Dim content As New ClosureContent()
        content.SPos = ReadRow(worksheet, SPosZeile, columnIdx)
        content.Description = ReadRow(worksheet, BezeichnungZeile, columnIdx)
        content.Sobez = ReadRow(worksheet, SobezZeile, columnIdx)
        content.SchlA = ReadRow(worksheet, SchlAZeile, columnIdx)
        Return content
    End Function

    Private Function ReadRow(worksheet As Object, rowName As String, columnIdx As Integer) As String
        Dim rowIdx As Integer = ImportHelper.GetRowIndex(rowName)
        If rowIdx < 0 Then Return String.Empty
        Return MyBase.GetValue(worksheet, rowIdx, columnIdx)
    End Function
End Class
End Namespace
