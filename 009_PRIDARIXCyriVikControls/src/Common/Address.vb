' A Windows Forms control that edits one row of an order address table. It binds its text boxes to
' the current row and fills a country combo box. It shows or hides the fields and action buttons
' depending on whether a row is selected and on the host's flags. Value picks the row by ID from
' DataSource, and every change of row ends in InitializeBindings, which rebinds the controls.
' EndEdit and CancelEdit commit or roll back edits, and when InternalAddDelete is set EndEdit also
' removes a row whose address fields are all blank. MarkErrors colours missing or too-long input
' whenever an address box is validated.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.AuftragsAdressenRow
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Localisation
Imports System.Linq
Imports System.Text

Namespace Common
Friend Class Address
    Inherits CyriVikControlBase

#Region " Fields "
    ''' <summary>
    ''' Table that rows are looked up in and added to; until it is set, assigning a GUID to Value
    ''' finds no row and the control shows its empty state.
    ''' </summary>
    Private _dt As AuftragsAdressenDataTable = Nothing
    ''' <summary>
    ''' Row currently shown; Nothing means no address, which hides every field and leaves at most
    ''' the add button visible.
    ''' </summary>
    Private _row As AuftragsAdressenRow
    ''' <summary>
    ''' Longest text MarkErrors accepts per text box; for example 34 characters pass and 35 are
    ''' coloured as an error with a tooltip.
    ''' </summary>
    Private Const MaxFieldLength As Short = 34
#End Region

#Region " Events "

    ''' <summary>
    ''' Represents the method that will be notified when an Address is deleted.
    ''' </summary>
    Public PrepareDeleteAddress As PrepareDeleteAddressDelegate

    ''' <summary>
    ''' Represents the method that will be notified when an Address is added.
    ''' </summary>
    Public AddedAddress As AddedAddressDelegate

    ''' <summary>
    ''' Parameterless callbacks: AddAddress calls AddedAddress after the new row is bound, and
    ''' DeleteAddress calls PrepareDeleteAddress while the row is still current, so a handler can
    ''' still read it through Value.
    ''' </summary>
    Public Delegate Sub AddedAddressDelegate()
    Public Delegate Sub PrepareDeleteAddressDelegate()

#End Region

#Region " Construction "
    ''' <summary>
    ''' Standard constructor
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Both flags start off, so a fresh control shows no add, delete or address book buttons
        ' and never removes blank rows until the host turns InternalAddDelete on.
        Me.InternalAddDelete = False
        Me.DefaultAddToAddressBook = False
        _row = Nothing
        Me.btnDelete.Image = My.Resources.DeleteSmall_16x16.ToBitmap
        Me.btnToAddressBook.Image = My.Resources.adressBookTo_12x12.ToBitmap
        Me.btnFromAddressBook.Image = My.Resources.adressBookFrom_12x12.ToBitmap
        Me.btnDelete.FlatAppearance.BorderSize = 0
        Me.btnDelete.FlatAppearance.BorderColor = Color.White
        Me.btnToAddressBook.FlatAppearance.BorderSize = 0
        Me.btnToAddressBook.FlatAppearance.BorderColor = Color.White
        Me.btnFromAddressBook.FlatAppearance.BorderSize = 0
        Me.btnFromAddressBook.FlatAppearance.BorderColor = Color.White
        ' With _row still Nothing this only clears bindings and hides everything; DataSource is
        ' not touched on this path.
        InitializeBindings()
    End Sub
#End Region

#Region " Properties "

    Public Property Value() As Guid?
        Get
            ' A detached row, such as a newly added row that was removed by RejectChanges, counts
            ' as no address, so no ID is reported for a row that is no longer in the table.
            If _row Is Nothing OrElse _row.RowState = DataRowState.Detached Then
                Return Nothing
            End If
            Return _row.ID
        End Get
        Set(ByVal value As Guid?)
            If value.HasValue Then
                ' An unknown ID, a row failing IsValid or a missing DataSource all yield Nothing,
                ' which puts the control into its empty state.
                _row = GetAddressRowById(value.Value)
            Else
                _row = Nothing
            End If
            InitializeBindings()
        End Set
    End Property
    <ComponentModel.Browsable(False)>
    Public Property DataSource() As AuftragsAdressenDataTable
        Get
            Return _dt
        End Get
        Set(ByVal value As AuftragsAdressenDataTable)
            _dt = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets a flag that allows this control to add and delete adress table rolls
    ''' internally when required.
    ''' </summary>
    Public Property InternalAddDelete() As Boolean
        Get
            InternalAddDelete = _InternalAddDelete
        End Get
        Set(ByVal value As Boolean)
            _InternalAddDelete = value
        End Set
    End Property
    Private _InternalAddDelete As Boolean

    ''' <summary>
    ''' Gets or sets a flag that allows the default add operation to add the address to
    ''' the address book. only used when the address is added via the add button.
    ''' </summary>
    Public Property DefaultAddToAddressBook() As Boolean
        Get
            DefaultAddToAddressBook = _DefaultAddToAddressBook
        End Get
        Set(ByVal value As Boolean)
            _DefaultAddToAddressBook = value
        End Set
    End Property
    Private _DefaultAddToAddressBook As Boolean

    ''' <summary>
    ''' Sets a flag that hides the ADD/DELETE buttons and disables the data fields.
    ''' </summary>
    Public WriteOnly Property IsReadOnly() As Boolean
        Set(ByVal value As Boolean)
            ' Only Enabled is changed here; which controls are visible is still decided by
            ' InitializeBindings.
            Me.tbName.Enabled = Not value
            Me.tbCompany1.Enabled = Not value
            Me.tbCompany2.Enabled = Not value
            Me.tbZipCode.Enabled = Not value
            Me.tbCity.Enabled = Not value
            Me.tbStreet.Enabled = Not value
            Me.tbFax.Enabled = Not value
            Me.tbPhone.Enabled = Not value
            Me.tbMail.Enabled = Not value
            Me.cboCountry.Enabled = Not value
            Me.btnAddAddress.Enabled = Not value
            Me.btnDelete.Enabled = Not value
            Me.btnFromAddressBook.Enabled = Not value
        End Set
    End Property

    ''' <summary>
    ''' Sets or gets a flag indication if fax, phone and mail should be shown..
    ''' </summary>
    Public Property ShowDetails() As Boolean
        Get
            Return _ShowDetails
        End Get
        Set(ByVal value As Boolean)
            ' Takes effect on the next InitializeBindings, because that is where fax, phone and
            ' mail visibility is computed.
            _ShowDetails = value
        End Set
    End Property
    Private _ShowDetails As Boolean = False

#End Region

#Region " Public methods of Address "

    ''' <summary>
    ''' Adds an empty address.
    ''' </summary>
    Public Sub AddAddress(ByVal isAddressBookAddress As Boolean)
        ' The new row is created inside DataSource and the flag is passed on unchanged; the
        ' control then shows it and notifies the host.
        _row = DataSource.AddNewAuftragsAdressenRow(isAddressBookAddress)
        InitializeBindings()
        If AddedAddress IsNot Nothing Then
            AddedAddress.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' Adds an address with the content of addressRow
    ''' </summary>
    Public Sub AddAddress(ByVal addressRow As AuftragsAdressenRow, ByVal isAddressBookAddress As Boolean)
        ' A source row with the empty GUID is ignored, so no row is added and no event fires.
        If addressRow.ID = Guid.Empty Then Exit Sub
        _row = DataSource.AddNewAuftragsAdressenRow(isAddressBookAddress)
        ' Columns are copied by name, so addressRow must have every column of DataSource; the ID
        ' column is copied as well, and the new row ends up with the source row's ID.
        For Each dc As DataColumn In DataSource.Columns.Cast(Of DataColumn)()
            If addressRow.Item(dc.ColumnName) IsNot Nothing Then
                _row.Item(dc.ColumnName) = addressRow.Item(dc.ColumnName)
            End If
        Next
        InitializeBindings()
        AddedAddress?.Invoke()
    End Sub

    ''' <summary>
    ''' Deletes the current address
    ''' </summary>
    Private Sub DeleteAddress()
        If _row Is Nothing Then Exit Sub
        If PrepareDeleteAddress IsNot Nothing Then
            PrepareDeleteAddress.Invoke()
        End If
        ' A row added since the last AcceptChanges is rolled back, which detaches it entirely; an
        ' existing row is only marked Deleted so that the deletion can still be saved.
        If _row.RowState = DataRowState.Added Then
            _row.RejectChanges()
        Else
            _row.Delete()
        End If
        _row = Nothing
        InitializeBindings()
    End Sub

    Public Sub EndEdit()
        ' Nothing is committed when there is no row or the row fails IsValid.
        If _row Is Nothing OrElse _row.IsValid() = False Then Exit Sub
        ' tbCompany1 hat als letzter Source-Update den FOcus. Den darf er bei Validating von Company1 ruhig verlieren.
        ' Wenn EndEdit fertig ist, kann man wieder neu rein. Der Focus wird dann aber auf tbName gesetzt.
        tbCompany1.Focus() ' Damit wird einen Moment gewartet, sodass der Sourceupdate das Company1 Property der TextBox in die Datenzeile übertragen kann.
        tbName.Focus() 'Wenn Sourceupdate von Company1 fertig ist, focus neu setzen.
        ' The country combo has no data binding, so its selected key is handed to SetValueIfNeeded
        ' for BenutzerLand before the edit ends; the key is an empty string for the placeholder
        ' entry and Nothing when no item is selected.
        Logging.Helper.SqlHelper.SetValueIfNeeded(_row, DirectCast(_row.Table, AuftragsAdressenDataTable).BenutzerLandColumn, GetCurrentCountryId, True)

        _row.EndEdit()
        ' Removal of a blank row runs only after the edit is committed, and only in
        ' InternalAddDelete mode.
        If InternalAddDelete Then DeleteWhenEmpty()
    End Sub

    Public Sub CancelEdit()
        If _row Is Nothing Then Exit Sub
        ' A row added during this edit is thrown away completely and the control returns to its
        ' empty state; an existing row only reverts its pending edit.
        If _row.RowState = DataRowState.Added Then
            _row.RejectChanges()
            _row = Nothing
        Else
            _row.CancelEdit()
        End If

        InitializeBindings()
    End Sub

    Private Function GetCurrentCountryId() As String
        ' Items are KeyValuePair(ID, name) entries built by InitializeBindings; the placeholder
        ' entry has an empty key.
        If Me.cboCountry.SelectedItem IsNot Nothing Then
            Dim selectedKVP As KeyValuePair(Of String, String) = DirectCast(Me.cboCountry.SelectedItem, KeyValuePair(Of String, String))
            Return selectedKVP.Key
        Else
            Return Nothing
        End If
    End Function

#End Region

#Region " Private methods of Address "

    ''' <summary>
    ''' If all fields are empty, delete the current address
    ''' </summary>
    Private Sub DeleteWhenEmpty()
        If _row IsNot Nothing Then
            Dim sb As New StringBuilder
            ' Joins the six address texts and the country key; fax, phone and mail are ignored, so
            ' a row holding only a phone number still counts as empty. With every box blank and
            ' the placeholder selected the result is an empty string, and DeleteAddress runs.
            sb.AppendFormat("{0}{1}{2}{3}{4}{5}{6}", Me.tbName.Text, Me.tbCompany1.Text, Me.tbCompany2.Text, Me.tbZipCode.Text, Me.tbCity.Text, Me.tbStreet.Text, GetCurrentCountryId)
            If sb.ToString.Trim.Equals(String.Empty) Then
                DeleteAddress()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds all controls to the currently selected datarow
    ''' </summary>
    Private Sub InitializeBindings()

        ' Decides below which fields and buttons are visible.
        Dim RowExists As Boolean = (_row IsNot Nothing)

        ' Add bindings for those controls. Mono keeps a removed binding listening to its control
        ' (it would write the next row's values into the row it was bound to), so it writes no more.
        For Each boundControl As Control In {tbName, tbCompany1, tbCompany2, tbZipCode, tbCity, tbStreet, tbFax, tbPhone, tbMail}
            For Each oldBinding As Binding In boundControl.DataBindings
                oldBinding.DataSourceUpdateMode = DataSourceUpdateMode.Never
            Next
        Next
        ' Old bindings must be removed before new ones are added, because Windows Forms refuses a
        ' second binding to the same Text property.
        Me.tbName.DataBindings.Clear()
        Me.tbCompany1.DataBindings.Clear()
        Me.tbCompany2.DataBindings.Clear()
        Me.tbZipCode.DataBindings.Clear()
        Me.tbCity.DataBindings.Clear()
        Me.tbStreet.DataBindings.Clear()
        Me.tbFax.DataBindings.Clear()
        Me.tbPhone.DataBindings.Clear()
        Me.tbMail.DataBindings.Clear()

        ' Clearing the list here leaves the combo empty whenever no row is shown.
        Me.cboCountry.DataSource = Nothing

        If _row IsNot Nothing Then
            ' OnPropertyChanged writes each keystroke into the row straight away, so the row
            ' matches the boxes before EndEdit runs; formatting is switched off.
            Me.tbName.DataBindings.Add("Text", _row, DataSource.BenutzerNachnameColumn.ColumnName, False, DataSourceUpdateMode.OnPropertyChanged)
            Me.tbCompany1.DataBindings.Add("Text", _row, DataSource.BenutzerFirmenname1Column.ColumnName, False, DataSourceUpdateMode.OnPropertyChanged)
            Me.tbCompany2.DataBindings.Add("Text", _row, DataSource.BenutzerFirmenname2Column.ColumnName, False, DataSourceUpdateMode.OnPropertyChanged)
            Me.tbZipCode.DataBindings.Add("Text", _row, DataSource.BenutzerPLZColumn.ColumnName, False, DataSourceUpdateMode.OnPropertyChanged)
            Me.tbCity.DataBindings.Add("Text", _row, DataSource.BenutzerOrtColumn.ColumnName, False, DataSourceUpdateMode.OnPropertyChanged)
            Me.tbStreet.DataBindings.Add("Text", _row, DataSource.BenutzerStrasseColumn.ColumnName, False, DataSourceUpdateMode.OnPropertyChanged)
            Me.tbFax.DataBindings.Add("Text", _row, DataSource.BenutzerFaxColumn.ColumnName, False, DataSourceUpdateMode.OnPropertyChanged)
            Me.tbPhone.DataBindings.Add("Text", _row, DataSource.BenutzerTelColumn.ColumnName, False, DataSourceUpdateMode.OnPropertyChanged)
            Me.tbMail.DataBindings.Add("Text", _row, DataSource.BenutzerMailColumn.ColumnName, False, DataSourceUpdateMode.OnPropertyChanged)

            Dim CurrentOrderDS As DsAuftrag = CyriVikContext.CurrentOrder
            ' Countries come from the open order, or from a new order dataset when no order is
            ' open.
            If CurrentOrderDS Is Nothing Then CurrentOrderDS = InfoManager.OrderManager.GetNewOrder

            ' Index 0 is always the placeholder with an empty key and the localised null text;
            ' real countries start at index 1.
            Dim KeyValues As New List(Of KeyValuePair(Of String, String)) From {New KeyValuePair(Of String, String)(String.Empty, Localisation.Properties.Resources.ComboBoxNullText)}

            For i As Integer = 0 To CurrentOrderDS.Laender.Count - 1
                Dim kvp As New KeyValuePair(Of String, String)(CurrentOrderDS.Laender(i).ID, CurrentOrderDS.Laender(i).Bezeichnung)
                KeyValues.Add(kvp)
            Next
            ' Key is used for both members, so the closed combo shows the country ID; the DropDown
            ' handler switches the display to names.
            cboCountry.DisplayMember = "Key"
            cboCountry.ValueMember = "Key"
            cboCountry.DataSource = KeyValues
            If Not _row.IsBenutzerLandNull Then
                Me.cboCountry.SelectedValue = _row.BenutzerLand
            End If
            ' Index 0 (the placeholder) and -1 (no matching ID) both end on the placeholder, shown
            ' by its Value text, which is the text MarkErrors compares against ComboBoxNullText.
            If cboCountry.SelectedIndex < 1 Then
                ' do not show a special ALA default value
                Me.cboCountry.SelectedIndex = 0
                Me.cboCountry.DisplayMember = "Value"
            End If

        End If

        ' Address fields appear only when there is a row; fax, phone and mail below also need
        ' ShowDetails.
        Me.tbName.Visible = RowExists
        Me.lblName.Visible = RowExists
        Me.tbCompany1.Visible = RowExists
        Me.tbCompany2.Visible = RowExists
        Me.lblCompany.Visible = RowExists
        Me.tbZipCode.Visible = RowExists
        Me.lblZipCode.Visible = RowExists
        Me.tbCity.Visible = RowExists
        Me.lblCity.Visible = RowExists
        Me.tbStreet.Visible = RowExists
        Me.lblStreet.Visible = RowExists
        Me.cboCountry.Visible = RowExists
        Me.lblCountry.Visible = RowExists


        ' Show the action buttons in the correct state
        Me.btnAddAddress.Visible = (Not RowExists) And InternalAddDelete
        ' The add button appears only in the empty state, and the address book and delete buttons
        ' only when there is a row; all of them also need InternalAddDelete.
        Me.btnToAddressBook.Visible = RowExists And InternalAddDelete
        Me.btnFromAddressBook.Visible = RowExists And InternalAddDelete
        Me.btnDelete.Visible = RowExists And InternalAddDelete
        Me.tbFax.Visible = (RowExists And ShowDetails)
        Me.lblFax.Visible = (RowExists And ShowDetails)
        Me.tbPhone.Visible = (RowExists And ShowDetails)
        Me.lblPhone.Visible = (RowExists And ShowDetails)
        Me.tbMail.Visible = (RowExists And ShowDetails)
        Me.lblMail.Visible = (RowExists And ShowDetails)
    End Sub

#End Region

#Region " Address functionality "

    ''' <summary>
    ''' Get an address-datarow with a specific id
    ''' </summary>
    ''' <param name="id">The id</param>
    ''' <returns>The datarow if it was found</returns>
    Private Function GetAddressRowById(ByVal id As Guid) As AuftragsAdressenRow
        If DataSource Is Nothing Then Return Nothing
        Dim FoundRow As AuftragsAdressenRow = Nothing
        ' Linear scan over the rows that pass IsValid; a row with a matching ID that fails IsValid
        ' is skipped.
        For Each addressRow As AuftragsAdressenRow In DataSource.Where(Function(adr As AuftragsAdressenRow) adr.IsValid)
            If addressRow.ID = id Then
                Return addressRow
            End If
        Next
        Return FoundRow
    End Function

    ''' <summary>
    ''' Centers a control within the main control.
    ''' </summary>
    Private Sub CenterControl(ByVal c As Control)
        ' CInt rounds half to even: a width of 201 with a 50-pixel button gives 75.5, which
        ' becomes Left 76.
        c.Left = CInt((Me.Width - c.Width) / 2)
        c.Top = CInt((Me.Height - c.Height) / 2)
    End Sub

    Private Sub Address_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles MyBase.SizeChanged
        ' Keeps the add button, the only control shown in the empty state, centred when the
        ' control is resized.
        CenterControl(btnAddAddress)
    End Sub

    Private Sub btnAddAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnAddAddress.Click
        AddAddress(DefaultAddToAddressBook)
    End Sub

    Private Sub btnToAddressBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnToAddressBook.Click
        ' Commits the country and any pending edits of _row before copying, so the copy holds the
        ' current values; the button is visible only when a row is shown.
        Logging.Helper.SqlHelper.SetValueIfNeeded(_row, DirectCast(_row.Table, AuftragsAdressenDataTable).BenutzerLandColumn, GetCurrentCountryId, True)
        _row.EndEdit()

        ' The copy is a new row in DataSource with a fresh ID and AdresseMerken set to True; both
        ' of these columns are left out of the loop so the current row's values do not overwrite
        ' them.
        Dim newAddress As DsAuftrag.AuftragsAdressenRow = DataSource.AddNewAuftragsAdressenRow(True)
        newAddress.ID = Guid.NewGuid
        newAddress.AdresseMerken = True

        For Each column As DataColumn In DataSource.Columns
            If Not {DataSource.IDColumn.ColumnName, DataSource.AdresseMerkenColumn.ColumnName}.Contains(column.ColumnName) Then
                If Not IsNothing(_row.Item(column.ColumnName)) Then
                    newAddress.Item(column.ColumnName) = _row.Item(column.ColumnName)
                End If
            End If
        Next

        ' The copy goes to the address book form in copy-to mode; the current row itself is not
        ' changed here.
        frmAddressBook.ShowAddressBook(newAddress, frmAddressBook.OpenMode.CopyToAddressBook)

    End Sub

    Private Sub btnFromAddressBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnFromAddressBook.Click
        ' The form gets the current row in copy-from mode; afterwards the control rebinds, so
        ' whatever is now in the row is shown, and the errors are marked again.
        frmAddressBook.ShowAddressBook(_row, frmAddressBook.OpenMode.CopyFromAddressBook)
        InitializeBindings()
        MarkErrors()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnDelete.Click
        If _row Is Nothing Then Exit Sub
        ' EndEdit runs first, so in InternalAddDelete mode a blank row may already be removed
        ' there; DeleteAddress then finds _row is Nothing and returns.
        EndEdit()
        DeleteAddress()
    End Sub
#End Region


    Public Sub SetFocus()
        tbName.Focus()
    End Sub

    Private Sub cboCountry_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cboCountry.DropDown
        ' While the list is open, countries are shown by name instead of by ID.
        Me.cboCountry.DisplayMember = "Value"
    End Sub

    Private Sub cboCountry_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cboCountry.DropDownClosed
        Try
            cboCountry.SuspendLayout()
            If Me.cboCountry.SelectedItem IsNot Nothing Then
                Dim selectedKVP As KeyValuePair(Of String, String) = DirectCast(Me.cboCountry.SelectedItem, KeyValuePair(Of String, String))
                ' After a real country is chosen the display switches back to its ID, and
                ' SelectedItem is assigned again so the selection stays put after the
                ' DisplayMember change; the placeholder keeps showing its name.
                If selectedKVP.Key <> String.Empty Then
                    Me.cboCountry.DisplayMember = "Key"
                    Me.cboCountry.SelectedItem = selectedKVP
                End If
            End If
        Finally
            cboCountry.ResumeLayout()
        End Try

    End Sub

    Private Sub MarkErrors()
        ' Old tooltips and colours are reset first, so fields that are now correct lose their
        ' error marks.
        Me.MyToolTip.RemoveAll()
        ' Only text boxes and labels that are direct children of this control are checked.
        For Each tb As TextBox In Me.Controls.OfType(Of TextBox)()
            tb.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.StandardBackgroundColour
            If tb.Text.Length > MaxFieldLength Then
                tb.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor
                Me.MyToolTip.SetToolTip(tb, Localisation.Properties.Resources.CheckOrder_ALA_InputTooLong)
            End If
        Next

        For Each lbl As Label In Me.Controls.OfType(Of Label)()
            lbl.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.StandardBackgroundColour
        Next


        ' Completeness is checked only once a name or company is entered; for example, a name with
        ' an empty city colours lblCity and puts a tooltip on tbCity.
        If Me.tbName.Text.Length > 0 Or Me.tbCompany1.Text.Length > 0 Or Me.tbCompany2.Text.Length > 0 Then
            If Me.tbCity.Text.Length = 0 Then
                Me.lblCity.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor
                Me.MyToolTip.SetToolTip(Me.tbCity, Localisation.Properties.Resources.CheckOrder_ALA_CityNotSet)
            End If
            If Me.tbZipCode.Text.Length = 0 Then
                Me.lblZipCode.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor
                Me.MyToolTip.SetToolTip(Me.tbZipCode, Localisation.Properties.Resources.CheckOrder_ALA_ZipNotSet)
            End If
            If Me.tbStreet.Text.Length = 0 Then
                Me.lblStreet.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor
                Me.MyToolTip.SetToolTip(Me.tbStreet, Localisation.Properties.Resources.CheckOrder_ALA_StreetNotSet)
            End If
            ' Compares the displayed text with the placeholder text, which is what the closed
            ' combo shows when no country is chosen.
            If Me.cboCountry.Text = Localisation.Properties.Resources.ComboBoxNullText Then
                Me.lblCountry.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor
                Me.MyToolTip.SetToolTip(Me.cboCountry, Localisation.Properties.Resources.CheckOrder_ALA_ContryNotSet)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when any of the six address boxes is validated; e.Cancel is never set, so invalid input
    ''' never holds the focus.
    ''' </summary>
    Private Sub tb_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles tbName.Validating, tbCompany1.Validating, tbCompany2.Validating,
        tbZipCode.Validating, tbCity.Validating, tbStreet.Validating
        MarkErrors()
    End Sub
End Class
End Namespace
