' Shows the configured connection strings in a grid and lets the user add, edit, activate, delete
' or test them. Init stores the configuration and calls RefreshAll, which rebinds the grid from
' the connection string manager, clears the selection and recomputes which buttons are enabled.
' SelectionChanged keeps _currentEntry pointing at the selected entry, and each button handler
' acts on that entry. After an add or an activation the handlers refresh the grid and reselect the
' affected entry, while DataBindingComplete draws the active marker on each row.
Imports System.Linq
Imports System.Collections.Generic
Imports System.ComponentModel

Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Configuration.AppConfig
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Controls.ProgressBarDlg
Imports PRIDARIX.CyriVik.Localisation
Namespace UserData
Public Class DatabaseConnections
    Inherits CyriVikControlBase

    ''' <summary>
    ''' Set only by Init; the other members dereference it, so Init must run before anything else is
    ''' used.
    ''' </summary>
    Private _currentConfig As CyriVikConfig
    ''' <summary>
    ''' Kept False while RefreshAll rebinds, so selection events raised by binding and
    ''' ClearSelection do not overwrite _currentEntry.
    ''' </summary>
    Private _initialized As Boolean
    ''' <summary>
    ''' Entry bound to the selected row, or Nothing when none is selected; the handlers rely on
    ''' HandleButtonAbility having disabled their buttons in that case.
    ''' </summary>
    Private _currentEntry As ConnectionString


    Private ReadOnly Property IsAppConfigReadOnly() As Boolean
        Get
            Return _currentConfig.ApplicationConfiguration.IsReadOnly
        End Get
    End Property


    Public Sub Init(ByVal currentConfig As CyriVikConfig)
        _currentConfig = currentConfig
        RefreshAll()
    End Sub

    Public Sub RefreshAll()
        dgvConnections.AutoGenerateColumns = False
        _initialized = False
        _currentEntry = Nothing
        ' Assigning a new DataSource raises DataBindingComplete, which sets the active icon on
        ' each row.
        dgvConnections.DataSource = _currentConfig.ConnectionStringManager.GetCompleteList()
        ' Leaves no row preselected, matching _currentEntry having just been reset to Nothing.
        dgvConnections.ClearSelection()
        dgvConnections.Refresh()
        Me.HandleButtonAbility()
        _initialized = True
        Me.Focus()
    End Sub

    Private Sub HandleButtonAbility()
        btnAdd.Enabled = Not IsAppConfigReadOnly
        ' Activation does not depend on the read-only flag; it only needs a selected entry that is
        ' not already active.
        btnActivate.Enabled = _currentEntry IsNot Nothing AndAlso Not _currentConfig.ConnectionStringManager.IsActiveConnection(_currentEntry)
        ' Deleting needs a writable configuration and a selected entry that is neither the default
        ' nor the active one.
        btnDelete.Enabled = Not IsAppConfigReadOnly AndAlso _currentEntry IsNot Nothing AndAlso Not _currentEntry.IsDefault AndAlso Not _currentConfig.ConnectionStringManager.IsActiveConnection(_currentEntry)
        btnEdit.Enabled = Not IsAppConfigReadOnly AndAlso _currentEntry IsNot Nothing
        btnCheckConnection.Enabled = _currentEntry IsNot Nothing
    End Sub


    Private Sub dgvConnections_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvConnections.SelectionChanged
        If _initialized Then
            If dgvConnections.SelectedRows.Count = 0 Then
                _currentEntry = Nothing
            Else
                ' The grid is bound to ConnectionString objects, so the bound item of the first
                ' selected row is the entry itself.
                _currentEntry = CType(dgvConnections.SelectedRows(0).DataBoundItem, ConnectionString)
            End If
            HandleButtonAbility()
        End If
    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim addentry As ConnectionString
        ' Passing Nothing opens the dialog for a new entry; Nothing comes back when the dialog is
        ' not confirmed with OK.
        addentry = ShowEditDialog(Nothing)
        If addentry IsNot Nothing Then
            RefreshAll()
            ' Runs after RefreshAll has set _initialized to True, so selecting the row also
            ' updates _currentEntry and the buttons.
            ActivateGridRow(addentry)
        End If
    End Sub

    Private Function ShowEditDialog(ByVal connectionString As ConnectionString) As ConnectionString
        Using dlg As New frmDatabaseConnectionEdit()
            dlg.Init(_currentConfig.ApplicationConfiguration.ConnectionStringSection, connectionString)
            If DialogResult.OK = dlg.ShowDialog() Then
                Return dlg.ConnectionString
            Else
                Return Nothing
            End If
        End Using
    End Function

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If ShowEditDialog(_currentEntry) IsNot Nothing Then
            RefreshAll()
        End If
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        If _currentConfig.ConnectionStringManager.ActivateConnectionString(_currentEntry) Then
            ' Kept in a local because RefreshAll resets _currentEntry to Nothing before the row is
            ' reselected.
            Dim activatedEntry As ConnectionString = _currentEntry
            RefreshAll()
            ActivateGridRow(activatedEntry)
        End If
    End Sub

    Private Sub dgvConnections_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvConnections.DataBindingComplete
        For Each row As DataGridViewRow In dgvConnections.Rows
            If _currentConfig.ConnectionStringManager.IsActiveConnection(CType(row.DataBoundItem, ConnectionString)) Then
                row.Cells("ActiveColumn").Value = My.Resources.Overlay_ok
            Else
                ' Inactive rows get a transparent image so the image column still has a value.
                row.Cells("ActiveColumn").Value = My.Resources.transparent_16x16.ToBitmap()
            End If
        Next
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Common.ExceptionHandler.ShowQuestion(String.Format(Properties.Resources.LZK_Question_ReallyDeleteConnectionString, _currentEntry.Name), _
                                         "", MessageBoxButtons.YesNo, Nothing, "") = System.Windows.Forms.DialogResult.Yes Then
            ' The entry is removed from the configuration section, and RefreshAll rebinds the grid
            ' from the updated list.
            _currentConfig.ApplicationConfiguration.ConnectionStringSection.Remove(_currentEntry)
            RefreshAll()
        End If
    End Sub

    Private Sub btnCheckConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckConnection.Click

        ' Only a Success result from the connection check shows the OK message; any other result
        ' shows the failure message.
        Common.ExceptionHandler.ShowInformation( _
             If(ProgressBarDialog.CheckConnectionString(_currentEntry.CyriVikConnectionString.ConnectionString) = ConnectionStringWorkerResult.Success, _
               Properties.Resources.ConnectionOK, Properties.Resources.ConnectionFailed), _
             "", Nothing, MessageBoxButtons.OK, "")


    End Sub

    Private Sub ActivateGridRow(ByVal connectionString As ConnectionString)
        For Each row As DataGridViewRow In dgvConnections.Rows
            ' Matches by reference, so the entry must be the same instance found in the rebound
            ' list; when none matches, no row is selected.
            If CType(row.DataBoundItem, ConnectionString) Is connectionString Then
                row.Selected = True
                Exit Sub
            End If
        Next
    End Sub
End Class
End Namespace
