' Transfers records read from a serial-port device into a stored table and manages that table. The
' device link in _client is opened, logged into and closed from the toolbar. Fetching reads each
' record into _recs and the dgvStrings grid. Saving turns the selected grid rows into new rows for
' OrderManager. Deleting removes unconsumed rows from the stored grid, writes the change back, and
' reloads through Initialize.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Gnet
Imports PRIDARIX.CyriVik.Localisation.Properties

Namespace Common
Public Class FrmCopySikas : Inherits CyriVikFormBase

    Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    ''' <summary>
    ''' View bound to dgvStoredSikas; rebuilt on each reload.
    ''' </summary>
    Private _savedSikasView As DataView = Nothing
    ''' <summary>
    ''' Records from the last fetch, or Nothing before the first fetch.
    ''' </summary>
    Private _recs() As Gnet.Record = Nothing
    ''' <summary>
    ''' Starts on COM3; login or fetch replaces it with a client on the port chosen in tscComPort.
    ''' </summary>
    Private _client As New Gnet.SerialClient("COM3")

    ''' <summary>
    ''' Reloads the stored table and rebinds the grid; called after every save or delete so the grid
    ''' matches the stored data.
    ''' </summary>
    Private Sub Initialize()
        Dim data As dsStoredSikas = InfoManager.Current.OrderManager.GetStoredSikas(False)
        ' Disposes the old view before replacing it, so no stale view stays bound.
        If _savedSikasView IsNot Nothing Then _savedSikasView.Dispose()
        _savedSikasView = New DataView(data.StoredSikas)
        dgvStoredSikas.DataSource = _savedSikasView
    End Sub

    Private Sub FrmCopySikas_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.CopySikasBlau
        Me.tsbGetEntrys.Image = My.Resources.refresh_16x16.ToBitmap()
        Me.tsbSave.Image = My.Resources.Speichern_16x16.ToBitmap()
        Me.tsbLogin.Image = My.Resources.Benutzer.ToBitmap()
        Me.tsbDelete.Image = My.Resources.DeleteSmall_16x16.ToBitmap()
        Me.btnSubmitt.Image = My.Resources.SubmitArrow.ToBitmap()
        tscComPort.Items.AddRange(Gnet.SerialClient.GetPortNames)
        ' If both ports exist, COM4 wins because it is checked last; with neither, the combo box
        ' text is not set.
        If tscComPort.Items.IndexOf("COM3") > -1 Then
            tscComPort.Text = "COM3"
        End If
        If tscComPort.Items.IndexOf("COM4") > -1 Then
            tscComPort.Text = "COM4"
        End If
        ' Initialisierung Hilfe
        HelpProvider1.HelpNamespace = PRIDARIX.CyriVik.Common.Configuration.CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.AssociateIndex)
        Initialize()
    End Sub

    ''' <summary>
    ''' Logout errors are swallowed so the form can still close.
    ''' </summary>
    Private Sub FrmCopySikas_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If _client.IsConnected Then
                _client.Logout()
                _client.Disconnect()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Logout(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggle: when unchecked it opens a fresh connection on the chosen port and logs in; when
    ''' checked it logs out and disconnects.
    ''' </summary>
    Private Sub TsbLogin_Click(sender As System.Object, e As System.EventArgs) Handles tsbLogin.Click
        Try
            If Not tsbLogin.Checked Then
                If _client.IsConnected Then _client.Disconnect()
                _client = New Gnet.SerialClient(tscComPort.Text)
                _client.Connect()
                _client.Login(tstbLogin.Text)
            Else
                _client.Logout()
                _client.Disconnect()
            End If
            ' The button's checked state always mirrors the real connection, even if login left it
            ' disconnected.
            tsbLogin.Checked = _client.IsConnected
        Catch ex As Exception
            ExceptionHandler.ShowError(ex.Message, ex)
        End Try
    End Sub

    Private Sub TsbGetEntrys_Click(sender As System.Object, e As System.EventArgs) Handles tsbGetEntrys.Click
        Try
            ' Fetching connects and logs in on its own if needed, so login need not come first.
            If Not _client.IsConnected Then
                _client = New Gnet.SerialClient(tscComPort.Text)
                _client.Connect()
                _client.Login(tstbLogin.Text)
                tsbLogin.Checked = _client.IsConnected
            End If

            Dim nrOfRecords As Integer = _client.GetNumberOfRecords
            Dim records((nrOfRecords)) As Gnet.Record
            _recs = Nothing
            Dim invalidRecords As Integer = 0

            ' Indices are zero-based; a record that fails to read leaves its slot Nothing and is
            ' only counted.
            For i As Integer = 0 To nrOfRecords - 1
                Try
                    Dim rec As Gnet.Record = _client.ReadRecordByNumber(i)
                    records(i) = rec
                Catch ex As Exception
                    invalidRecords += 1
                End Try
            Next
            _recs = records
            dgvStrings.DataSource = records
            ' Preselects every fetched record, so Submit saves all of them unless the user narrows
            ' the selection.
            dgvStrings.SelectAll()
            If invalidRecords > 0 Then ExceptionHandler.ShowInformation(String.Format(Resources.InvalidDataRows, invalidRecords), "", Nothing, System.Windows.Forms.MessageBoxButtons.OK, "")

        Catch ex As Exception
            ExceptionHandler.ShowError(ex.Message, ex)
        End Try
    End Sub

    Private Sub TsbDelete_Click(sender As System.Object, e As System.EventArgs) Handles tsbDelete.Click
        ' Any answer other than No goes on to wipe every record on the device; the list is then
        ' refreshed by re-running the fetch.
        If ExceptionHandler.ShowQuestion("Sicher? Alles wird gelöscht!", "", System.Windows.Forms.MessageBoxButtons.YesNo, Nothing, "") = System.Windows.Forms.DialogResult.No Then Exit Sub
        Try
            _client.DeleteAllRecords()
            tsbGetEntrys.PerformClick()
        Catch ex As Exception
            ExceptionHandler.ShowError(ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Save and Submit do the same thing: both save the selected fetched records and report the
    ''' count.
    ''' </summary>
    Private Sub TsbSave_Click(sender As System.Object, e As System.EventArgs) Handles tsbSave.Click
        ExceptionHandler.ShowInformation(String.Format(Resources.SikaImport_XentriesSaved, SaveEntries.ToString), "", Nothing, System.Windows.Forms.MessageBoxButtons.OK, "")
    End Sub
    Private Sub BtnSubmitt_Click(sender As System.Object, e As System.EventArgs) Handles btnSubmitt.Click
        ExceptionHandler.ShowInformation(String.Format(Resources.SikaImport_XentriesSaved, SaveEntries.ToString), "", Nothing, System.Windows.Forms.MessageBoxButtons.OK, "")
    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ExceptionHandler.ShowInformation(String.Format(Resources.SikaImport_DeletedEntries, DeleteSelectedEntries.ToString), "", Nothing, System.Windows.Forms.MessageBoxButtons.OK, "")
    End Sub

    Private Sub DgvStrings_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles dgvStrings.SelectionChanged
        ' Submit is only enabled while at least one fetched record is selected.
        btnSubmitt.Enabled = dgvStrings.SelectedRows.Count > 0
    End Sub

    ''' <summary>
    ''' Builds the table of new rows from the selected rows of dgvStrings. It returns Nothing when
    ''' nothing has been fetched yet or the fetch found no records. Selected rows bound to Nothing
    ''' are skipped. For example, 3 selected rows with one empty slot give 2 rows. If an error
    ''' occurs partway through, it is shown and the rows built so far are still returned.
    ''' </summary>
    Private Function GetTableWithNewRecords() As dsStoredSikas.StoredSikasDataTable
        If IsNothing(_recs) OrElse _recs.Length = 0 Then
            Return Nothing
        End If
        Dim data As New dsStoredSikas

        Try
            For i As Integer = 0 To dgvStrings.SelectedRows.Count - 1
                Dim rec As Gnet.Record = CType(dgvStrings.SelectedRows.Item(i).DataBoundItem, Gnet.Record)
                If Not IsNothing(rec) Then
                    Dim row As dsStoredSikas.StoredSikasRow = data.StoredSikas.NewStoredSikasRow
                    ' New rows start with an empty Anlagennummer, a fresh ID, and Verbraucht
                    ' False, so they count as unconsumed.
                    row.Anlagennummer = String.Empty
                    row.ID = Guid.NewGuid
                    row.SikaString = rec.Track1
                    row.EinleseDatum = rec.RecordDate
                    row.Verbraucht = False
                    data.StoredSikas.AddStoredSikasRow(row)
                End If
            Next
        Catch ex As Exception
            ExceptionHandler.ShowError(ex.Message, ex)
        End Try


        Return data.StoredSikas
    End Function

    ''' <summary>
    '''Speichert alle gezipppen Datensätze
    ''' </summary>
    ''' <returns>Anzahl der Datensätze</returns>
    Private Function SaveEntries() As Integer
        Dim result As Integer = InfoManager.OrderManager.SaveNewSikaStrings(GetTableWithNewRecords)
        ' Reloads the stored grid so the new rows appear.
        Initialize()
        Return result
    End Function

    ''' <summary>
    ''' Marks only unconsumed rows for deletion. For example, 5 selected rows with 2 marked
    ''' Verbraucht gives 3 deletions and a return value of 3.
    ''' </summary>
    Private Function DeleteSelectedEntries() As Integer
        Dim deletedEntries As Integer = 0
        For Each row As DataGridViewRow In dgvStoredSikas.SelectedRows
            Dim dwRow As dsStoredSikas.StoredSikasRow = CType(CType(row.DataBoundItem, System.Data.DataRowView).Row, dsStoredSikas.StoredSikasRow)
            If Not dwRow.Verbraucht Then
                dwRow.Delete()
                deletedEntries += 1
            End If
        Next
        ' Sends the whole dataset behind the grid, so the rows marked deleted are written back,
        ' and then reloads it.
        InfoManager.OrderManager.UpdateStoredSikas(CType(CType(dgvStoredSikas.DataSource, System.Data.DataView).Table.DataSet, dsStoredSikas))
        Initialize()
        Return deletedEntries
    End Function

End Class
End Namespace
