' A modal dialog that changes a user's password. Clicking OK first checks the entered values, then
' hands them to the user manager. Any failure is shown as an error icon beside the responsible
' text box and leaves the dialog open. On success it shows a confirmation and closes with
' DialogResult.OK.
Imports PRIDARIX.CyriVik.Controls.Common

Public Class frmChangePassword

#Region "Properties"

    Public Property LoginName() As String
        Get
            Return Me.txtLoginName.Text
        End Get
        Set(ByVal value As String)
            Me.txtLoginName.Text = value
        End Set
    End Property

    Public ReadOnly Property OldPassword() As String
        Get
            Return txtPwd.Text
        End Get
    End Property

    Public ReadOnly Property NewPassword() As String
        Get
            Return txtNewPwd1.Text
        End Get
    End Property

#End Region

#Region "Event Handler"

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Clear old errors
        ErrorProvider1.Clear()

        ' Check Login Name
        If txtLoginName.Text.Trim.Length = 0 Then
            ' The name is trimmed only for this emptiness test, so a whitespace-only name is
            ' rejected, but the untrimmed text is what gets sent on.
            SetErrorProvider(txtLoginName, Localisation.Properties.Resources.WrongLoginName)
            Return
        End If

        ' Check New Passwords
        If txtNewPwd1.Text <> txtNewPwd2.Text Then
            ' Only equality is checked here, so two empty new passwords pass.
            SetErrorProvider(txtNewPwd1, Localisation.Properties.Resources.PasswordsAreNotIdentical)
            Return
        End If

        Dim bIsPasswordAuthenticationError As Boolean = False

        ' The ByRef flag tells a wrong old password apart from any other failure. Every other
        ' failure is blamed on the login name.
        If Not InfoManager.UserManager.ChangePassword(txtLoginName.Text, txtPwd.Text, txtNewPwd1.Text, bIsPasswordAuthenticationError) Then
            If bIsPasswordAuthenticationError Then
                SetErrorProvider(txtPwd, Localisation.Properties.Resources.PasswordWrong)
            Else
                SetErrorProvider(txtLoginName, Localisation.Properties.Resources.WrongLoginName)
            End If
            Return
        End If

        ExceptionHandler.ShowInformation(Localisation.Properties.Resources.PasswordChanged, "", Nothing, MessageBoxButtons.OK, "")
        ' Setting DialogResult closes a form shown modally; the early Returns above leave it open
        ' for correction.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmNewPW_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = My.Resources.Lock_16x16
        ' Pending window messages are processed before the focus call.
        Application.DoEvents()
        txtPwd.Focus()
    End Sub

#End Region

#Region "Methods"

    Private Sub SetErrorProvider(ByVal ctl As Control, ByVal msg As String)
        ' The icon sits left of the control, padded by 5 pixels.
        ErrorProvider1.SetIconAlignment(ctl, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconPadding(ctl, 5)
        ErrorProvider1.SetError(ctl, msg)
    End Sub

#End Region

End Class
