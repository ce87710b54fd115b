' Stand-in for Microsoft Excel's Application object (ProgId "Excel.Application"), which 007's
' ExcelProxy creates late-bound through CreateObject. Excel can't be had here: this object and the
' others of this library keep workbooks in memory and read and write .xlsx files through ClosedXML.
' Only the members that ExcelProxy and ExcelManager call are here.
Imports System.Runtime.InteropServices

<ProgId("Excel.Application")>
Public Class Application

    Public Sub New()
        Workbooks = New Workbooks(Me)
    End Sub

    Public Property Visible As Boolean
    Public Property ScreenUpdating As Boolean = True
    Public Property EnableEvents As Boolean = True
    Public Property DisplayAlerts As Boolean = True

    Public ReadOnly Property Workbooks As Workbooks

    ''' <summary>Ends the application: open workbooks are closed without saving.</summary>
    Public Sub Quit()
        While Workbooks.Count > 0
            Workbooks.Item(1).Close(False)
        End While
    End Sub

    ''' <summary>Excel takes paths with either slash; here the file system only knows "/".</summary>
    Friend Shared Function LocalPath(fileName As String) As String
        If IO.Path.DirectorySeparatorChar = "/"c Then Return fileName.Replace("\"c, "/"c)
        Return fileName
    End Function

End Class
