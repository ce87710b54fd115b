Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' The program's message box (ExceptionHandler.ShowInformation and ShowQuestion): the message,
''' the caption, the buttons of a MessageBoxButtons choice on the dialog's three button places
''' (right-aligned, the first choice is the accept button) and, with a help keyword, the help button
''' that opens the help file at that keyword.
''' </summary>
Public Class frmInformationDialog
    Inherits UserDialog

    Private _helpKeyword As String = String.Empty

    Public Sub New()
        MyBase.New()
        picImage.Image = SystemIcons.Information.ToBitmap()
        btnDetails.Visible = False
    End Sub

    Public Sub Init(message As String, caption As String, buttons As MessageBoxButtons, helpKeyword As String)
        Text = caption
        txtMessage.Text = message
        SetButtons(buttons)
        _helpKeyword = If(helpKeyword, String.Empty)
        btnHelp.Visible = _helpKeyword.Length > 0
    End Sub

    Public Sub ShowQuestionIcon()
        picImage.Image = SystemIcons.Question.ToBitmap()
    End Sub

    Private Sub SetButtons(buttons As MessageBoxButtons)
        Dim choices As DialogResult()
        Select Case buttons
            Case MessageBoxButtons.OKCancel
                choices = {DialogResult.OK, DialogResult.Cancel}
            Case MessageBoxButtons.YesNo
                choices = {DialogResult.Yes, DialogResult.No}
            Case MessageBoxButtons.YesNoCancel
                choices = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
            Case MessageBoxButtons.RetryCancel
                choices = {DialogResult.Retry, DialogResult.Cancel}
            Case MessageBoxButtons.AbortRetryIgnore
                choices = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
            Case Else
                choices = {DialogResult.OK}
        End Select

        ' The choices fill the places from the right: the last choice stands on btnButton3.
        Dim places As Button() = {btnButton1, btnButton2, btnButton3}
        Dim first As Integer = places.Length - choices.Length
        For i As Integer = 0 To places.Length - 1
            places(i).Visible = i >= first
            If i >= first Then
                places(i).DialogResult = choices(i - first)
                places(i).Text = choices(i - first).ToString()
            End If
        Next
        AcceptButton = places(first)
        ' Escape gives Cancel, or No where there is no Cancel; an OK alone closes with OK.
        Dim cancelIndex As Integer = Array.IndexOf(choices, DialogResult.Cancel)
        If cancelIndex < 0 Then cancelIndex = Array.IndexOf(choices, DialogResult.No)
        If cancelIndex < 0 AndAlso choices.Length = 1 Then cancelIndex = 0
        CancelButton = If(cancelIndex < 0, Nothing, places(first + cancelIndex))
    End Sub

    Private Sub frmInformationDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ActiveControl = DirectCast(AcceptButton, Control)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Help.ShowHelp(Me, PRIDARIX.CyriVik.Common.Configuration.CyriVikPath.CyriVikHelpFile, HelpNavigator.KeywordIndex, _helpKeyword)
    End Sub

End Class
