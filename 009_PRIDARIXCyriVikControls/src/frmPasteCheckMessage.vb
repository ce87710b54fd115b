''' <summary>
''' Dialog that asks how to handle a paste conflict and offers only the buttons whose flags are
''' passed to Init. The choice is returned in Result. Init must run before the form is shown,
''' because the Shown handler uses button visibility to close the gaps left by hidden buttons and
''' then focuses the first remaining one. Every button handler goes through CloseDialog, which adds
''' the ApplyToAll flag from the checkbox.
''' </summary>
Public Class frmPasteCheckMessage

    Private _result As PasteCheckMessageResult

    Public ReadOnly Property Result As PasteCheckMessageResult
        Get
            Return _result

        End Get
    End Property

    ''' <summary>
    ''' Each button is visible only when its flag bit is set. A null or empty description hides the
    ''' description box, while a non-empty one only sets its text and leaves its visibility as
    ''' designed.
    ''' </summary>
    Public Sub Init(message As String, buttonDescription As String, buttons As PasteCheckMessageButtons)
        btnCancel.Visible = (buttons And PasteCheckMessageButtons.Cancel) = PasteCheckMessageButtons.Cancel
        btnSkipAll.Visible = (buttons And PasteCheckMessageButtons.SkipAll) = PasteCheckMessageButtons.SkipAll
        btnSkip.Visible = (buttons And PasteCheckMessageButtons.Skip) = PasteCheckMessageButtons.Skip
        btnPasteOverflow.Visible = (buttons And PasteCheckMessageButtons.Overflow) = PasteCheckMessageButtons.Overflow
        btnCut.Visible = (buttons And PasteCheckMessageButtons.Cut) = PasteCheckMessageButtons.Cut
        cbxAllpyToAll.Visible = (buttons And PasteCheckMessageButtons.ApplyToAll) = PasteCheckMessageButtons.ApplyToAll

        lblMessage.Text = message
        If String.IsNullOrEmpty(buttonDescription) Then
            tbButtonDescription.Visible = False
        Else
            tbButtonDescription.Text = buttonDescription
        End If
    End Sub

    ''' <summary>
    ''' Recursively closes gaps: it finds the first hidden button, moves each later button onto the
    ''' X of the one before it, drops the hidden button from the list and repeats. For example, with
    ''' SkipAll hidden, Skip takes SkipAll's X, Overflow takes Skip's old X and Cut takes Overflow's
    ''' old X.
    ''' </summary>
    Private Sub shiftInvisibleButtons(buttons As List(Of Button))
        Dim invisBtnIndex As Integer = -1

        For i = 0 To buttons.Count - 1
            If Not buttons(i).Visible Then
                ' Runs from the end backward so that each button copies its neighbour's X before
                ' that neighbour is moved.
                For j As Integer = buttons.Count - 1 To i + 1 Step -1
                    buttons(j).Location = New Point(buttons(j - 1).Location.X, buttons(j).Location.Y)
                Next
                invisBtnIndex = i
                Exit For
            End If
        Next

        If invisBtnIndex > -1 Then
            buttons.RemoveAt(invisBtnIndex)
            shiftInvisibleButtons(buttons)
        End If

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CloseDialog(PasteCheckMessageResult.Cancel)
    End Sub

    Private Sub btnSkipAll_Click(sender As Object, e As EventArgs) Handles btnSkipAll.Click
        CloseDialog(PasteCheckMessageResult.SkipAll)
    End Sub

    Private Sub btnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click
        CloseDialog(PasteCheckMessageResult.Skip)
    End Sub

    Private Sub btnPasteOverflow_Click(sender As Object, e As EventArgs) Handles btnPasteOverflow.Click
        CloseDialog(PasteCheckMessageResult.CutWithOverflow)
    End Sub

    Private Sub btnCut_Click(sender As Object, e As EventArgs) Handles btnCut.Click
        CloseDialog(PasteCheckMessageResult.Cut)
    End Sub

    Private Sub CloseDialog(messageResult As PasteCheckMessageResult)
        ' A choice other than Cancel, made with the checkbox ticked, is combined with ApplyToAll;
        ' otherwise the Cancel value is ORed in instead.
        _result = messageResult Or CType(IIf(messageResult <> PasteCheckMessageResult.Cancel AndAlso cbxAllpyToAll.Checked, PasteCheckMessageResult.ApplyToAll, PasteCheckMessageResult.Cancel), PasteCheckMessageResult)
        Me.Close()
    End Sub

    Private Sub frmPasteCheckMessage_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim buttons As New List(Of Button)()
        buttons.Add(btnCancel)
        buttons.Add(btnSkipAll)
        buttons.Add(btnSkip)
        buttons.Add(btnPasteOverflow)
        buttons.Add(btnCut)
        shiftInvisibleButtons(buttons)
        ' After the shifts the list holds only visible buttons, so index 0 is the first visible
        ' one in list order.
        buttons(0).Focus()
        BringToFront()
    End Sub

End Class
