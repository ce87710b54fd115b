Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Asks whether to go on with a server whose certificate has errors (ExceptionHandler
''' .ShowCertificateQuestion): Yes goes on, No stops.
''' </summary>
Public Class frmShowCertificateQuestion
    Inherits frmInformationDialog

    Public Overloads Sub Init(message As String, title As String)
        MyBase.Init(message, title, MessageBoxButtons.YesNo, String.Empty)
        picImage.Image = SystemIcons.Warning.ToBitmap()
    End Sub

End Class
