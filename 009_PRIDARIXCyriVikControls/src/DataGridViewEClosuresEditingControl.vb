' Combo box editing control for DataGridViewEClosuresCell that draws each ECylinderType item as a
' centred icon instead of text, in a fixed-height, non-editable list. When editing begins, it
' selects the item equal to the current cell value. It skips the base selection-changed handling
' when the selected item equals the cell value, so re-showing the current value is not reported to
' the grid as a change.
Imports System.Drawing
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer

Public Class DataGridViewEClosuresEditingControl
    Inherits DataGridViewComboBoxEditingControl

    ''' <summary>
    ''' Shared icons are loaded once for all instances of the control.
    ''' </summary>
    Private Shared _mm As Icon = My.Resources.Resources.VersoMM
    Private Shared _me As Icon = My.Resources.Resources.VersoME
    Private Shared _em As Icon = My.Resources.Resources.VersoEM
    Private Shared _ee As Icon = My.Resources.Resources.VersoEE
    Private Shared _m As Icon = My.Resources.Resources.VersoM
    Private Shared _e As Icon = My.Resources.Resources.VersoE
    ''' <summary>
    ''' Drawn for an integer item that is not one of the six cylinder types.
    ''' </summary>
    Private Shared _errorIcon As Icon = My.Resources.Resources.Error_16x16

    Public Sub New()
        MyBase.New()
        DrawMode = DrawMode.OwnerDrawFixed
        DropDownStyle = ComboBoxStyle.DropDownList
    End Sub

    ''' <summary>
    ''' When e.Index is -1, the selected item is drawn instead; non-integer or empty items get only
    ''' the background. The icon is centred horizontally and aligned to the top of e.Bounds: for
    ''' bounds 60 wide and a 16-pixel icon, X = (60 - 16) \ 2 = 22.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        Dim closure As Object

        If e.Index > -1 Then
            closure = Items.Item(e.Index)
        Else
            closure = SelectedItem
        End If


        If closure IsNot Nothing AndAlso TypeOf closure Is Integer Then

            Dim ico As Icon = Nothing
            Dim closureType As ECylinderType = CType(closure, ECylinderType)

            Select Case closureType
                Case ECylinderType.MM
                    ico = _mm
                Case ECylinderType.ME
                    ico = _me
                Case ECylinderType.EM
                    ico = _em
                Case ECylinderType.EE
                    ico = _ee
                Case ECylinderType.M
                    ico = _m
                Case ECylinderType.E
                    ico = _e
                Case Else
                    ico = _errorIcon
            End Select

            Dim destRect As Rectangle = New Rectangle(0, e.Bounds.Y, ico.Width, ico.Height)
            destRect.X = (e.Bounds.Width - destRect.Width) \ 2
            e.Graphics.DrawIcon(ico, destRect)
        End If

    End Sub

    ''' <summary>
    ''' Selects the item equal to the cell value before the base preparation; IndexOf gives -1,
    ''' clearing the selection, when nothing matches. The changed flag is reset so this selection is
    ''' not taken as a user edit, and any exception is swallowed so the edit still proceeds.
    ''' </summary>
    Public Overrides Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean)
        'Me is the DataGridViewComboBoxEditingControl.
        'Set the selected item based on the current cell value.
        Try
            If EditingControlDataGridView IsNot Nothing AndAlso _
               EditingControlDataGridView.CurrentCell IsNot Nothing Then

                SelectedIndex = Items.IndexOf(EditingControlDataGridView.CurrentCell.Value)
                EditingControlValueChanged = False
            End If
        Catch ex As Exception
            'Ignore error
        End Try
        MyBase.PrepareEditingControlForEdit(selectAll)
    End Sub

    ''' <summary>
    ''' Returns early only when both the cell value and the selected item are integers and equal. An
    ''' exception in the comparison falls through to the base handler.
    ''' </summary>
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        'Me is the DataGridViewComboBoxEditingControl.
        'Do not raise the SelectedIndexChanged event if the index has not changed.
        Try
            If EditingControlDataGridView IsNot Nothing AndAlso _
                EditingControlDataGridView.CurrentCell IsNot Nothing Then

                Dim closureType As Object = EditingControlDataGridView.CurrentCell.Value
                If TypeOf closureType Is Integer AndAlso _
                    TypeOf SelectedItem Is Integer AndAlso _
                    CInt(SelectedItem) = CInt(closureType) Then
                    Return
                End If
            End If
        Catch ex As Exception
            'Ignore error
        End Try
        MyBase.OnSelectedIndexChanged(e)
    End Sub

End Class
