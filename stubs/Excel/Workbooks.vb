' Stand-in for Microsoft Excel's Workbooks, Workbook and Sheets objects (see Application.vb).
' A workbook is a ClosedXML workbook in memory; Open reads an .xlsx file, Add copies a template,
' SaveAs writes the file.
Imports ClosedXML.Excel

Public Class Workbooks
    Private ReadOnly _application As Application
    Private ReadOnly _books As New List(Of Workbook)

    Friend Sub New(application As Application)
        _application = application
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _books.Count
        End Get
    End Property

    ''' <summary>The workbook at a one-based position.</summary>
    Default Public ReadOnly Property Item(index As Object) As Workbook
        Get
            Return _books(CInt(index) - 1)
        End Get
    End Property

    ''' <summary>A new workbook, a copy of the template file when one is given, else with one empty sheet.</summary>
    Public Function Add(Optional Template As Object = Nothing) As Workbook
        Dim book As XLWorkbook
        Dim templateName As String = If(Template Is Nothing, String.Empty, Template.ToString())
        If templateName.Length = 0 Then
            book = New XLWorkbook()
            book.AddWorksheet("Sheet1")
        Else
            book = New XLWorkbook(Application.LocalPath(templateName))
        End If
        Return Register(New Workbook(_application, book, Nothing))
    End Function

    Public Function Open(Filename As String) As Workbook
        Dim fullName As String = Application.LocalPath(Filename)
        If Not IO.File.Exists(fullName) Then
            Throw New IO.FileNotFoundException("The file could not be found.", Filename)
        End If
        Return Register(New Workbook(_application, New XLWorkbook(fullName), fullName))
    End Function

    Private Function Register(book As Workbook) As Workbook
        _books.Add(book)
        Return book
    End Function

    Friend Sub Remove(book As Workbook)
        _books.Remove(book)
    End Sub
End Class

Public Class Workbook
    Private ReadOnly _book As XLWorkbook
    Private _fullName As String

    Friend Sub New(application As Application, book As XLWorkbook, fullName As String)
        Me.Application = application
        _book = book
        _fullName = fullName
        Worksheets = New Sheets(Me)
    End Sub

    Public ReadOnly Property Application As Application
    Public ReadOnly Property Worksheets As Sheets

    Friend ReadOnly Property Book As XLWorkbook
        Get
            Return _book
        End Get
    End Property

    ''' <summary>Writes the workbook to a file; an existing file is replaced when alerts are off.</summary>
    Public Sub SaveAs(Filename As String)
        Dim fullName As String = Application.LocalPath(Filename)
        If IO.File.Exists(fullName) AndAlso Application.DisplayAlerts Then
            Throw New IO.IOException("A file named '" & Filename & "' already exists in this location.")
        End If
        _book.SaveAs(fullName)
        _fullName = fullName
    End Sub

    ''' <summary>Closes the workbook; with SaveChanges True it is saved first.</summary>
    Public Sub Close(Optional SaveChanges As Object = Nothing)
        If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
            If String.IsNullOrEmpty(_fullName) Then Throw New InvalidOperationException("The workbook has never been saved.")
            _book.SaveAs(_fullName)
        End If
        Application.Workbooks.Remove(Me)
        _book.Dispose()
    End Sub
End Class

Public Class Sheets
    Private ReadOnly _workbook As Workbook

    Friend Sub New(workbook As Workbook)
        _workbook = workbook
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _workbook.Book.Worksheets.Count
        End Get
    End Property

    ''' <summary>The worksheet at a one-based position, or by its name.</summary>
    Default Public ReadOnly Property Item(index As Object) As Worksheet
        Get
            If TypeOf index Is String Then
                Return New Worksheet(_workbook, _workbook.Book.Worksheet(CStr(index)))
            End If
            Return New Worksheet(_workbook, _workbook.Book.Worksheet(CInt(index)))
        End Get
    End Property
End Class
