' Stand-in for Microsoft Excel's Worksheet object (see Application.vb), over a
' ClosedXML worksheet.
Imports ClosedXML.Excel

Public Class Worksheet
    Private ReadOnly _sheet As IXLWorksheet

    Friend Sub New(workbook As Workbook, sheet As IXLWorksheet)
        Me.Parent = workbook
        _sheet = sheet
    End Sub

    Public ReadOnly Property Parent As Workbook

    Friend ReadOnly Property Sheet As IXLWorksheet
        Get
            Return _sheet
        End Get
    End Property

    Public Property Name As String
        Get
            Return _sheet.Name
        End Get
        Set(value As String)
            _sheet.Name = value
        End Set
    End Property

    ''' <summary>All cells of the sheet; Cells(row, column) or Cells.Item(row, column) gives one cell (one-based).</summary>
    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber)
        End Get
    End Property

    ''' <summary>A range given by an address ("B3", "A1:D9") or by its two corner cells.</summary>
    Public Function Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
        Return Cells.Range(Cell1, Cell2)
    End Function

    ''' <summary>Protects the cell contents with a password; formatting and filtering may stay allowed.</summary>
    Public Sub Protect(Optional Password As Object = Nothing, Optional Contents As Object = Nothing,
                       Optional AllowFormattingCells As Object = Nothing, Optional AllowFiltering As Object = Nothing)
        Dim allowed As XLSheetProtectionElements = XLSheetProtectionElements.SelectEverything
        If AllowFormattingCells IsNot Nothing AndAlso CBool(AllowFormattingCells) Then allowed = allowed Or XLSheetProtectionElements.FormatCells
        If AllowFiltering IsNot Nothing AndAlso CBool(AllowFiltering) Then allowed = allowed Or XLSheetProtectionElements.AutoFilter
        If _sheet.IsProtected Then Throw New InvalidOperationException("The sheet is already protected.")
        _sheet.Protect(If(Password Is Nothing, String.Empty, Password.ToString()), XLProtectionAlgorithm.Algorithm.SHA512, allowed)
    End Sub

    ''' <summary>Lifts the protection; a wrong password fails, an unprotected sheet stays as it is.</summary>
    Public Sub Unprotect(Optional Password As Object = Nothing)
        If Not _sheet.IsProtected Then Return
        _sheet.Unprotect(If(Password Is Nothing, String.Empty, Password.ToString()))
    End Sub
End Class
