' Provides a modal address-book dialog for browsing, searching, editing, importing and exporting
' addresses, for moving address fields between the book and an order address row, and for linking
' an address to an installation number. Init loads the table from InfoManager.OrderManager and
' binds it to the grid and to the adrDetails detail control through a shared DataView and
' BindingSource. Grid selection drives the detail control and the installation panel. Toolbar and
' button clicks all go through HandleEvents. SwitchEditState locks the grid and search while an
' address is being edited, so the selection cannot move until save or cancel.
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Exceptions

Namespace Common
Public Class frmAddressBook

    ''' <summary>
    ''' Chooses the dialog's behaviour. CopyFromAddressBook and CopyToAddressBook require an order
    ''' address row, while AddressBook and AddressPicker accept Nothing.
    ''' </summary>
    Public Enum OpenMode
        AddressBook
        CopyFromAddressBook
        CopyToAddressBook
        AddressPicker
    End Enum

#Region "Private Member"

    ''' <summary>
    ''' Filtered, last-name-sorted view of Adressbuch. ApplyFilter reuses this same instance, so the
    ''' grid's binding stays attached while the filter changes.
    ''' </summary>
    Private _dvAddresses As System.Data.DataView
    Private _bs As BindingSource
    Private ReadOnly _mode As OpenMode
    ''' <summary>
    ''' Order address row that fields are copied from (CopyToAddressBook) or into
    ''' (CopyFromAddressBook and AddressPicker). It may be Nothing in AddressBook and AddressPicker
    ''' modes.
    ''' </summary>
    Private ReadOnly _copyRow As AuftragsAdressenRow
    ''' <summary>
    ''' Set while Init binds the grid, so that SelectionChanged does not push half-loaded rows into
    ''' the detail control.
    ''' </summary>
    Private _initializing As Boolean
    Private _inEditMode As Boolean

#End Region


#Region "Constructor und Partner Shared Methods"

    Public Sub New(ByVal row As AuftragsAdressenRow, ByVal mode As OpenMode)
        ' Dieser Aufruf ist für Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Initialisierungen nach dem InitializeComponent()-Aufruf hinzufügen.
        If mode <> OpenMode.AddressBook And mode <> OpenMode.AddressPicker AndAlso row Is Nothing Then Throw New ArgumentNullException("row")

        _mode = mode
        _inEditMode = False
        _copyRow = row
        'DragDrop Ziel festlegen...
        Me.AllowDrop = True
        dgvAddressBook.AllowDrop = True

        Init()
    End Sub

    ''' <summary>
    ''' Order matters here: the data is loaded and bound while _initializing is set, the edit state
    ''' is reset, and only then does the mode-specific start-up run.
    ''' </summary>
    Private Sub Init()
        _initializing = True

        Me.Icon = My.Resources.adressBook_16x16

        tsbNewAddress.Image = My.Resources.NeuerKontact_16x16.ToBitmap
        tsbDeleteAddress.Image = My.Resources.DeleteSmall_16x16.ToBitmap
        tsbSaveAddress.Image = My.Resources.Speichern_16x16.ToBitmap
        btnSaveAddress.Image = My.Resources.Speichern_16x16.ToBitmap
        tsbEditAddress.Image = My.Resources.Bearbeiten_16x16.ToBitmap
        btnEditAddress.Image = My.Resources.Bearbeiten_16x16.ToBitmap
        btnClose.Image = My.Resources.CloseOrder_red_16x16.ToBitmap

        btnCancel.Image = My.Resources.Abbruch_16x16.ToBitmap
        tsbShowAll.Image = My.Resources.SucheBeenden_16x16.ToBitmap
        tsbStartSearch.Image = My.Resources.Suchen_16x16.ToBitmap

        tsbExportAdressbook.Image = My.Resources.adressBookExport.ToBitmap
        tsbImportAdressbook.Image = My.Resources.adressBookImport.ToBitmap

        lblInstNo.Text = String.Empty

        ' Adressbuch is replaced on import, so every consumer of the table (the view, the binding
        ' source, adrDetails) must be rebound whenever it changes.
        Adressbuch = InfoManager.OrderManager.GetAddressBook
        _dvAddresses = GetAddressBookDataView(Adressbuch, _dvAddresses, tstbSearchText.Text)

        _bs = New BindingSource(_dvAddresses, String.Empty)
        dgvAddressBook.ReadOnly = True

        dgvAddressBook.SuspendLayout()
        dgvAddressBook.AutoGenerateColumns = False

        ' The columns are named before the grid is bound: Mono takes the cells' values at binding.
        colId.DataPropertyName = Adressbuch.IDColumn.ColumnName
        colName.DataPropertyName = Adressbuch.BenutzerNachnameColumn.ColumnName
        colCompany.DataPropertyName = Adressbuch.BenutzerFirmenname1Column.ColumnName
        colCity.DataPropertyName = Adressbuch.BenutzerOrtColumn.ColumnName
        dgvAddressBook.DataSource = _bs
        dgvAddressBook.ResumeLayout()


        ' The detail control reports new rows back through HandleAddressAdded so that the grid can
        ' jump to them.
        adrDetails.InternalAddDelete = False
        adrDetails.DataSource = Adressbuch
        adrDetails.AddedAddress = AddressOf HandleAddressAdded

        SwitchEditState(False)
        UpdateControlState()

        MksInfoLabelUpdate()

        ' In CopyToAddressBook mode the dialog opens directly on a new entry, pre-filled from
        ' _copyRow and already in edit mode.
        If _mode = OpenMode.CopyToAddressBook Then
            'Adresse in die Adressbuchdaten kopieren
            CopyToAddressBook()
        ElseIf _mode = OpenMode.CopyFromAddressBook Or _mode = OpenMode.AddressPicker Then

            btnTransfer.Visible = True

        End If

        _initializing = False
        HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, Localisation.Properties.Resources.Help_Keyword_AddressBook)
    End Sub

    Public Shared Sub ShowAddressBook()
        Dim frm As New frmAddressBook(Nothing, OpenMode.AddressBook)
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the form closes, but this overload does not pass SelectedContact
    ''' back to the caller.
    ''' </summary>
    Public Shared Sub ShowAddressBook(ByVal row As AuftragsAdressenRow, ByVal mode As OpenMode)
        Dim frm As New frmAddressBook(row, mode)
        frm.ShowDialog()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Set by CopyFromAddressBook to the chosen address row, and cleared by the close button.
    ''' </summary>
    Public Property SelectedContact As AuftragsAdressenRow

    Public Property Adressbuch As AuftragsAdressenDataTable

#End Region
#Region "EventHandler"

    ''' <summary>
    ''' Every toolbar item and button shares one handler, keyed by its name minus the
    ''' three-character prefix. For example, tsbSaveAddress and btnSaveAddress both become
    ''' "saveaddress", so both run SaveAddressBook.
    ''' </summary>
    Private Sub HandleEvents(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbNewAddress.Click, btnEditAddress.Click, btnSaveAddress.Click, tsbEditAddress.Click, tsbSaveAddress.Click, btnCancel.Click, btnClose.Click, tsbDeleteAddress.Click, btnTransfer.Click, tsbImportAdressbook.Click, tsbExportAdressbook.Click
        Dim key As String

        If TypeOf sender Is ToolStripItem Then
            key = CType(sender, ToolStripItem).Name
        ElseIf TypeOf (sender) Is Button Then
            key = CType(sender, Button).Name
        Else
            Exit Sub
        End If

        ' Control names must be at least three characters long, or Substring throws.
        key = key.Substring(3).ToLower

        Select Case key
            Case "newaddress"
                AddAddress()
            Case "editaddress"
                EditAddress()
            Case "saveaddress"
                SaveAddressBook()
            Case "cancel"
                CancelEdit()
            Case "deleteaddress"
                DeleteAddress()
            Case "close"
                CancelEdit()
                SelectedContact = Nothing
                Me.Close()
            Case "transfer"
                ' Commits pending detail edits before the fields are copied out of the selected
                ' row.
                adrDetails.EndEdit()
                CopyFromAddressBook()
            Case "importadressbook"
                ImportAddressBook()
            Case "exportadressbook"
                ExportAddressBook()
            Case Else
                MessageBox.Show(Localisation.Properties.Resources.Message_NotImplemented)
        End Select

        ' Re-evaluated after every action, because actions such as delete or cancel change the
        ' selection or the edit mode.
        UpdateControlState()
    End Sub

    Private Sub HandleAddressAdded()
        Dim addressId As Guid = adrDetails.Value

        ' Find searches the ID column of the current view. A newly added row hidden by the active
        ' search filter therefore cannot be located.
        _bs.Position = _bs.Find(Adressbuch.IDColumn.ColumnName, addressId)
    End Sub

    Private Sub dgvAddressBook_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAddressBook.SelectionChanged
        ' While editing, a selection change would overwrite the detail control's current row, so
        ' it is ignored.
        If _initializing OrElse _inEditMode Then Exit Sub

        If dgvAddressBook.SelectedRows.Count > 0 Then
            '1. Spalte enthält die ID
            adrDetails.Value = CType(dgvAddressBook.SelectedRows(0).Cells(0).Value, Guid)
        End If

        UpdateControlState()

        MksInfoLabelUpdate()

        ' The ID column is hidden again on every selection change, after its value has been read.
        dgvAddressBook.Columns(0).Visible = False

    End Sub

    Private Sub dgvAddressBook_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles dgvAddressBook.UserDeletingRow

        DeleteAddress()

        UpdateControlState()
        MksInfoLabelClear()

        ' DeleteAddress has already removed the row itself (or the user declined), so the grid's
        ' own delete is always cancelled to avoid a second removal.
        e.Cancel = True
    End Sub


    Private Sub frmAddressBook_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unsaved detail edits are discarded whenever the form closes, including through the close
        ' button, which already calls CancelEdit.
        CancelEdit()
    End Sub

#End Region

#Region "MKS"

    ''' <summary>
    ''' Resets the installation panel to an empty label with all assignment controls hidden.
    ''' </summary>
    Private Sub MksInfoLabelClear()

        lblInstNo.Visible = True

        lblInstNo.Text = String.Empty
        BtnDeleteAssignment.Visible = False
        BtnAssignAdress.Visible = False
        cbxMKSSelection.Visible = False

    End Sub

    ''' <summary>
    ''' Shows the installation number linked to the selected address. If there is none, it offers
    ''' candidate numbers found by searching with the texts of grid cells 1 to 3.
    ''' </summary>
    Private Sub MksInfoLabelUpdate()
        Dim actDatarow As DataRow
        MksInfoLabelClear()

        If dgvAddressBook.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        Dim adressId As Guid
        Dim anlNr As String = String.Empty
        Dim potentialMksNumbers As New DataTable

        ' Parsing the ID through ToString avoids a cast failure when the cell holds no Guid, in
        ' which case anlNr stays empty.
        If Guid.TryParse(dgvAddressBook.SelectedRows(0).Cells(0).Value.ToString, adressId) = True Then
            anlNr = InfoManager.OrderManager.GetAssociatedAdressForInstallation(adressId)
        End If


        If Not String.IsNullOrEmpty(anlNr) Then
            lblInstNo.Text = anlNr
            BtnDeleteAssignment.Visible = True
        ElseIf _mode = OpenMode.AddressPicker Then
            Exit Sub
        Else

            ' The array has four slots. The fourth stays Nothing and is skipped by
            ' IsNullOrWhiteSpace.
            Dim nameAndCompany(3) As String
            nameAndCompany(0) = dgvAddressBook.SelectedRows(0).Cells(1).Value.ToString
            nameAndCompany(1) = dgvAddressBook.SelectedRows(0).Cells(2).Value.ToString
            nameAndCompany(2) = dgvAddressBook.SelectedRows(0).Cells(3).Value.ToString
            ' Texts are tried in order, and the first one whose lookup returns rows wins. For
            ' example, if the cell-1 text finds nothing but the cell-2 text finds 3 rows, those 3
            ' rows fill the list.
            For searchToken As Integer = 0 To nameAndCompany.Length - 1
                If Not String.IsNullOrWhiteSpace(nameAndCompany(searchToken)) Then
                    potentialMksNumbers = InfoManager.OrderManager.GetObjectAdresses(nameAndCompany(searchToken))
                    If potentialMksNumbers.Rows.Count > 0 Then
                        Exit For
                    End If
                End If
            Next


            lblInstNo.Visible = False

            BtnAssignAdress.Visible = True
            cbxMKSSelection.Visible = True

            cbxMKSSelection.Items.Clear()
            cbxMKSSelection.ResetText()
            For Each actDatarow In potentialMksNumbers.Rows
                If Not String.IsNullOrWhiteSpace(actDatarow("AnlagenNr").ToString) Then
                    cbxMKSSelection.Items.Add(actDatarow("AnlagenNr").ToString)
                End If

                ' Checked after each add, so the list stops at 31 entries.
                If cbxMKSSelection.Items.Count > 30 Then
                    Exit For
                End If
            Next

            cbxMKSSelection.MaxDropDownItems = 1

            ' A single candidate is preselected, so BtnAssignAdress can be used without opening
            ' the list.
            If cbxMKSSelection.Items.Count = 1 Then
                cbxMKSSelection.SelectedIndex = 0
            End If

            If cbxMKSSelection.Items.Count > 1 Then
                cbxMKSSelection.MaxDropDownItems = cbxMKSSelection.Items.Count
            End If

            cbxMKSSelection.Refresh()
        End If

        Exit Sub

    End Sub

    Private Sub cbxMKSSelection_KeyDown(sender As Object, e As KeyEventArgs) Handles cbxMKSSelection.KeyDown

        If e.KeyData = Keys.Enter Then
            AssignAdress(sender, e)
        End If
    End Sub

    Private Sub AssignAdress(sender As Object, e As EventArgs) Handles BtnAssignAdress.Click

        ' The combo text can be typed or chosen, and blank text assigns nothing.
        If String.IsNullOrWhiteSpace(cbxMKSSelection.Text) Then
            Exit Sub
        End If

        ' Uses the data row behind the selected grid row, not a copy, so the assignment sees the
        ' current address values.
        Dim assignedAdress As AuftragsAdressenRow = CType(dgvAddressBook.SelectedRows(0).DataBoundItem, DataRowView).Row

        InfoManager.OrderManager.AssociatAdressWithInstallation(cbxMKSSelection.Text, assignedAdress)

        MksInfoLabelUpdate()
    End Sub

    Private Sub DeleteAssignment(sender As Object, e As EventArgs) Handles BtnDeleteAssignment.Click

        ' Removes the link for the number currently shown in lblInstNo, then refreshes the panel.
        DeleteAssignment(CType(dgvAddressBook.SelectedRows(0).Cells(0).Value, Guid), lblInstNo.Text)
        MksInfoLabelUpdate()

    End Sub

    Private Sub DeleteAssignment(addressId As Guid, anlNr As String)
        ' Both an address ID and a number are required. An empty Guid or blank number does
        ' nothing.
        If addressId = Guid.Empty OrElse String.IsNullOrWhiteSpace(anlNr) Then Exit Sub

        ' A fresh row from a new order's address table carries only the ID and AdresseMerken =
        ' True, which is all this call receives about the address.
        Dim deletedAddress As AuftragsAdressenRow = InfoManager.OrderManager.GetNewOrder.AuftragsAdressen.NewAuftragsAdressenRow()
        deletedAddress.ID = addressId
        deletedAddress.AdresseMerken = True

        InfoManager.OrderManager.DeleteAdressWithInstallation(anlNr, deletedAddress)
    End Sub


#End Region

#Region "Methods"

    Private Sub UpdateControlState()

        ' Edit and delete are allowed only outside edit mode and with a row selected.
        Dim enableControls As Boolean = Not _inEditMode

        'Wenn keine Addresse ausgewählt wurde gibt es auch nichts zu ändern ;-)
        If dgvAddressBook.SelectedRows.Count < 1 Then enableControls = False

        btnEditAddress.Enabled = enableControls
        tsbEditAddress.Enabled = enableControls
        tsbDeleteAddress.Enabled = enableControls

    End Sub


    Private Sub AddAddress()
        adrDetails.AddAddress(True)
        SwitchEditState(True)
    End Sub

    Private Sub EditAddress()
        SwitchEditState(True)
        adrDetails.SetFocus()
    End Sub

    Private Sub SaveAddressBook()
        Try
            ' Pushes the detail control's pending values into Adressbuch before the table is
            ' saved.
            adrDetails.EndEdit()

            InfoManager.OrderManager.UpdateAddressBoock(Adressbuch)

            ' Marks the order row unchanged once the address copied from it has been stored.
            If Not IsNothing(_copyRow) Then _copyRow.AcceptChanges()
        Catch exp As Exception
            ' Any save failure is rethrown as a UserErrorException wrapping the original
            ' exception.
            Throw New UserErrorException(Localisation.Properties.Resources.SaveDataUnknownError, exp)
        Finally
            ' Edit mode ends whether or not the save succeeded.
            SwitchEditState(False)
        End Try
    End Sub

    Private Sub CancelEdit()
        adrDetails.CancelEdit()
        SwitchEditState(False)
    End Sub

    ''' <summary>
    ''' Asks for confirmation. If the address is linked to an installation, the question names the
    ''' number and the link is removed before the row itself.
    ''' </summary>
    Private Sub DeleteAddress()

        If dgvAddressBook.SelectedRows.Count <= 0 Then
            Exit Sub
        End If

        Dim resultMks As String = String.Empty
        Dim addressId As Guid
        If Guid.TryParse(dgvAddressBook.SelectedRows(0).Cells(0).Value.ToString, addressId) = True Then
            resultMks = InfoManager.OrderManager.GetAssociatedAdressForInstallation(addressId)
        End If

        If resultMks = String.Empty Then
            If ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.AddressBook_DeleteAddress, , MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            If ExceptionHandler.ShowQuestion(String.Format(Localisation.Properties.Resources.AddressBook_DeleteAddress_AssignedMKS, resultMks), , MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            DeleteAssignment(addressId, resultMks)

        End If

        Dim actRow As Integer = dgvAddressBook.SelectedRows(0).Index
        ' Binding is suspended around the delete so that the grid does not react while the row is
        ' removed and the table is saved.
        _bs.SuspendBinding()
        Dim addressRow As AuftragsAdressenRow
        addressRow = CType(dgvAddressBook.SelectedRows(0).DataBoundItem, DataRowView).Row
        addressRow.Delete()

        InfoManager.OrderManager.UpdateAddressBoock(Adressbuch)
        ' Clears the detail control, which would otherwise still point at the deleted row.
        adrDetails.Value = Nothing
        _bs.ResumeBinding()

        ' Keeps the selection near where it was. For example, with 5 rows and index 4 deleted, 4
        ' rows remain, maxRow is 3, and row 3 is selected.
        Dim maxRow As Integer = dgvAddressBook.Rows.Count - 1
        If maxRow >= 0 Then
            If actRow <= maxRow Then
                dgvAddressBook.Rows(actRow).Selected = True
            Else
                dgvAddressBook.Rows(maxRow).Selected = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' While editing, the grid and search are disabled so that the row being edited stays current.
    ''' The save and cancel controls are enabled only in this state.
    ''' </summary>
    Private Sub SwitchEditState(ByVal edit As Boolean)
        _inEditMode = edit

        adrDetails.IsReadOnly = Not edit
        tsSearch.Enabled = Not edit
        dgvAddressBook.Enabled = Not edit
        btnEditAddress.Enabled = Not edit
        tsbEditAddress.Enabled = Not edit
        btnSaveAddress.Enabled = edit
        tsbSaveAddress.Enabled = edit
        btnCancel.Enabled = edit
        tsbDeleteAddress.Enabled = Not edit
        tsbNewAddress.Enabled = Not edit
    End Sub

    Private Sub CopyToAddressBook()
        ' Starts a new address entry pre-filled from _copyRow. SaveAddressBook later calls
        ' AcceptChanges on _copyRow.
        adrDetails.AddAddress(_copyRow, True)
        SwitchEditState(True)
    End Sub

    ''' <summary>
    ''' Returns the selected address to the caller through SelectedContact and closes the dialog.
    ''' When an order row was given, seven address fields are first copied into it.
    ''' </summary>
    Private Sub CopyFromAddressBook()
        If dgvAddressBook.SelectedRows.Count < 1 Then
            Exit Sub
        End If

        Dim sourceRow As AuftragsAdressenRow
        sourceRow = CType(dgvAddressBook.SelectedRows(0).DataBoundItem, DataRowView).Row

        If Not IsNothing(_copyRow) Then
            'Quell- Ziel Felder übertragen
            _copyRow.BenutzerNachname = sourceRow.BenutzerNachname
            _copyRow.BenutzerFirmenname1 = sourceRow.BenutzerFirmenname1
            _copyRow.BenutzerFirmenname2 = sourceRow.BenutzerFirmenname2
            _copyRow.BenutzerPLZ = sourceRow.BenutzerPLZ
            _copyRow.BenutzerOrt = sourceRow.BenutzerOrt
            _copyRow.BenutzerStrasse = sourceRow.BenutzerStrasse
            _copyRow.BenutzerLand = sourceRow.BenutzerLand

            ' Ends the row's current edit so that the copied values are committed on it.
            _copyRow.EndEdit()

        End If

        Me.SelectedContact = sourceRow

        Me.Close()
    End Sub

    Private Sub ExportAddressBook()
        Dim saveFileDialog As New SaveFileDialog
        With saveFileDialog
            .Filter = Localisation.Properties.Resources.Import_FileFilter_XML
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            .DefaultExt = "xml"
            .AddExtension = True
            .FileName = "AdressBook.XML"
        End With

        If saveFileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Try
            ' Writes the whole table, not just the filtered view, and any failure is reported
            ' without closing the dialog.
            Adressbuch.WriteXml(saveFileDialog.FileName)
        Catch ex As Exception
            ExceptionHandler.ShowError(Localisation.Properties.Resources.XMLExportFailed & vbCrLf & ex.Message, ex)
        End Try

    End Sub

    Private Sub ImportAddressBook()
        Dim openFileDialog As New OpenFileDialog
        With openFileDialog
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
            .Filter = Localisation.Properties.Resources.Import_FileFilter_XML
            .Multiselect = False
        End With
        If openFileDialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        ' Reading into a separate empty typed table means a faulty file raises an error before
        ' Adressbuch is touched.
        Dim ImportAdressbook As New AuftragsAdressenDataTable


        Try
            ImportAdressbook.ReadXml(openFileDialog.FileName)
            Adressbuch.Merge(ImportAdressbook)
            ' Merges the file's rows into the loaded table and saves the result.
            InfoManager.DbManager.OrderManager.UpdateAddressBook(Adressbuch)
        Catch exp As Exception
            ExceptionHandler.ShowError(Localisation.Properties.Resources.XMLImportFailed, exp)
        End Try

        'Update der Bindings
        Adressbuch = InfoManager.OrderManager.GetAddressBook
        _dvAddresses = GetAddressBookDataView(Adressbuch, Nothing, tstbSearchText.Text)
        _bs = New BindingSource(_dvAddresses, String.Empty)
        adrDetails.DataSource = Adressbuch
        dgvAddressBook.DataSource = _bs

    End Sub


#End Region

#Region "Filtering und Searching"

    Private Sub FilterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbStartSearch.Click, tsbShowAll.Click
        If Object.ReferenceEquals(sender, tsbShowAll) Then
            tstbSearchText.Text = String.Empty
        End If

        ApplyFilter()
    End Sub

    Private Sub tstbSearchText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tstbSearchText.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
            ApplyFilter()

        End If
    End Sub

    Private Sub ApplyFilter()
        ' The result is the same view instance after its first creation, so the existing binding
        ' source picks up the new filter.
        _dvAddresses = GetAddressBookDataView(Adressbuch, _dvAddresses, tstbSearchText.Text)
    End Sub


    'Erstellt bzw. aktualisiert eine DataView fuer Addressen
    Private Function GetAddressBookDataView(ByVal dt As AuftragsAdressenDataTable, ByVal dv As DataView, ByVal filter As String) As DataView
        ' Returns a view over dt whose RowFilter matches the text anywhere in six address columns.
        ' A blank filter shows all rows.
        Dim newView As DataView
        newView = dv
        If newView Is Nothing Then
            ' Created when no view is passed in and sorted by last name. CurrentRows hides rows marked as deleted.
            newView = New System.Data.DataView(CType(dt, DataTable), Nothing, dt.BenutzerNachnameColumn.ColumnName, DataViewRowState.CurrentRows)
        End If

        ' The filter is cleared first, so a blank search or a failed expression shows all rows.
        newView.RowFilter = Nothing
        If Not String.IsNullOrEmpty(filter) Then
            Try
                ' Bracket-wraps the LIKE wildcards * and %, plus the bracket itself, and doubles
                ' quotes. For example, "50%" becomes "50[%]" and "O'Neil" becomes "O''Neil".
                Dim escapedFilter As New System.Text.StringBuilder()
                For Each filterChar As Char In filter
                    If filterChar = "*"c OrElse filterChar = "%"c OrElse filterChar = "["c OrElse filterChar = "]"c Then
                        escapedFilter.Append("[").Append(filterChar).Append("]")
                    ElseIf filterChar = "'"c Then
                        escapedFilter.Append("''")
                    Else
                        escapedFilter.Append(filterChar)
                    End If
                Next
                ' The escaped text is placed as {0} inside a contains-pattern for each of the six
                ' columns, and a row matches if any one of them contains it.
                newView.RowFilter = String.Format("{1} LIKE '%{0}%' OR {2} LIKE '%{0}%' OR {3} LIKE '%{0}%' OR {4} LIKE '%{0}%' OR {5} LIKE '%{0}%' OR {6} LIKE '%{0}%'", escapedFilter.ToString(), dt.BenutzerNachnameColumn.ColumnName, dt.BenutzerFirmenname1Column.ColumnName, dt.BenutzerFirmenname2Column.ColumnName, dt.BenutzerPLZColumn.ColumnName, dt.BenutzerOrtColumn.ColumnName, dt.BenutzerStrasseColumn.ColumnName)
            Catch ex As Exception
                ' An expression the DataView rejects falls back to an unfiltered view instead of
                ' raising an error.
                newView.RowFilter = Nothing
            End Try
        End If

        Return newView
    End Function

#End Region

    Private Sub frmAddressBook_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'Sucheingabefeld als active Control setzen
        Me.tstbSearchText.Focus()
    End Sub

    Private Sub dgvAddressBook_DragDrop(sender As Object, e As DragEventArgs) Handles dgvAddressBook.DragDrop
    End Sub
    Private Sub frmAddressBook_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
    End Sub

    Private Sub dgvAddressBook_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvAddressBook.CellDoubleClick
        ' In picker and copy-from modes a double-click transfers the row, in AddressBook mode it
        ' starts editing, and in CopyToAddressBook mode it does nothing.
        If _mode = OpenMode.AddressPicker Or _mode = OpenMode.CopyFromAddressBook Then
            CopyFromAddressBook()
        End If

        If _mode = OpenMode.AddressBook Then
            EditAddress()
        End If
    End Sub


End Class

End Namespace
