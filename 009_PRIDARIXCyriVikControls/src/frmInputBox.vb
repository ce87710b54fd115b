' Prompts for one line of text. OK stays disabled until ValidateValue accepts the text, and that
' check runs on every edit. When the dialog closes with OK, an optional caller-supplied validator
' can veto the close and show an invalid-value notice. Initialize disables OK, so calling it after
' Value is set leaves OK disabled even though text is present.
Imports System.Windows.Forms.Design
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Localisation

Public Class frmInputBox

    ''' <summary>
    ''' Runs only on a close with DialogResult OK. Returning False keeps the form open.
    ''' </summary>
    Public OnCloseValidator As Func(Of String, Boolean)

    Public Sub Initialize(ByVal message As String, ByVal caption As String)
        lblInfo.Text = message
        If caption Is Nothing Then
            ' A Nothing caption falls back to the product name, while an empty string is used as
            ' it is.
            caption = My.Application.Info.ProductName
        End If
        Me.Text = caption
        btnOk.Enabled = False
        btnOk.Text = Localisation.Properties.Resources.Buttons_OK
        btnCancel.Text = Localisation.Properties.Resources.Buttons_Cancel
    End Sub

    ''' <summary>
    ''' Derived forms can override this to tighten what enables OK. The base rule accepts any text
    ''' of length one or more, including spaces.
    ''' </summary>
    Protected Overridable Function ValidateValue() As Boolean
        Return txtValue.TextLength > 0
    End Function


    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles txtValue.TextChanged
        btnOk.Enabled = ValidateValue()
    End Sub

    Public Property Value() As String
        Get
            Return txtValue.Text
        End Get
        Set(ByVal value As String)
            ' Setting text here raises TextChanged, which re-evaluates whether OK is enabled.
            txtValue.Text = value
        End Set
    End Property

    Private Sub frmInputBox_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = DialogResult.OK Then
            If Not OnCloseValidator Is Nothing Then
                If Not OnCloseValidator(txtValue.Text) Then
                    e.Cancel = True
                    Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.InvalidValue, "", Nothing, MessageBoxButtons.OK, "")
                End If
            End If
        End If

    End Sub
End Class
