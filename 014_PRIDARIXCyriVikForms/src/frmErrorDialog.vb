Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Shows an error (ExceptionHandler.ShowError): the message, and in the details area that the
''' expand button opens, the exception and the information appended to it (the application
''' information). Only an OK button.
''' </summary>
Public Class frmErrorDialog
    Inherits UserDialog

    Public Sub New()
        MyBase.New()
        picImage.Image = SystemIcons.Error.ToBitmap()
        Text = PRIDARIX.CyriVik.Localisation.Properties.Resources.Error
        btnButton1.Visible = False
        btnButton2.Visible = False
        btnHelp.Visible = False
        btnButton3.DialogResult = DialogResult.OK
        AcceptButton = btnButton3
        CancelButton = btnButton3
    End Sub

    Public Sub Init(message As String, ex As Exception)
        txtMessage.Text = message
        txtDetail.Text = If(ex Is Nothing, String.Empty, ex.ToString())
    End Sub

    Public Sub AppendInformation(information As String)
        If String.IsNullOrEmpty(information) Then Return
        If txtDetail.TextLength > 0 Then txtDetail.AppendText(Environment.NewLine & Environment.NewLine)
        txtDetail.AppendText(information)
    End Sub

End Class
