' A user control for editing one address row of a user dataset. Init fills the country combo box
' and, when a row is given, copies that row's columns into the text boxes. PersistChanges checks
' the inputs and turns the chosen country into a country row, adding one when needed. It then
' writes the trimmed texts back, creating the address row if none was given. Init must run before
' PersistChanges, because both use the dataset that Init stores.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.BasicHelper
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports System.Globalization

Namespace UserData
Friend Class AdressData
    Inherits CyriVikControlBase

    Private _ds As DsBenutzer = Nothing
    ''' <summary>
    ''' Stays Nothing after Init for a new address until the first successful PersistChanges creates
    ''' the row.
    ''' </summary>
    Private _adresse As DsBenutzer.AdressenRow = Nothing

#Region " Initialization "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The combo box item; ToString returns Name, so the item shows its name wherever the display
    ''' member is not applied.
    ''' </summary>
    Private Class CountryItem
        Public ReadOnly Name As String
        Public ReadOnly Id As String

        Public Sub New(ByVal id As String, ByVal name As String)
            Me.Id = id
            Me.Name = name
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public ReadOnly Property Adresse() As DsBenutzer.AdressenRow
        Get
            Return _adresse
        End Get
    End Property

    Public Sub Init(ByVal dsUser As DsBenutzer, ByVal adresseRow As DsBenutzer.AdressenRow)
        ValidationHelper.CheckObjectIsNotNull(dsUser, "dsUser")

        _ds = dsUser
        _adresse = adresseRow

        Dim list As New List(Of CountryItem)
        Dim cItem As DsBenutzer.LaenderRow
        For Each cItem In _ds.Laender
            ' Lowercasing first matters because ToTitleCase leaves words that are entirely
            ' uppercase unchanged; for example "NEW ZEALAND" becomes "new zealand" and then "New
            ' Zealand".
            list.Add(New CountryItem(cItem.ID, CultureInfo.CurrentCulture.TextInfo.ToTitleCase(cItem.Bezeichnung.ToLower())))
        Next

        cboCountry.DisplayMember = "Name"
        cboCountry.ValueMember = "Id"
        cboCountry.DataSource = New BindingSource(list, Nothing)
        ' Binding would otherwise preselect the first country, so the selection is cleared and a
        ' new address starts with an empty country box.
        cboCountry.SelectedItem = Nothing

        ' The fields are filled only when an existing row is given; the MaxLength limits from the
        ' dataset apply to a new address too.
        If _adresse IsNot Nothing Then
            GetValue(adresseRow, txtFirmName1, _ds.Adressen.Firmenname1Column.Ordinal)
            GetValue(adresseRow, txtFirmName2, _ds.Adressen.Firmenname2Column.Ordinal)
            GetValue(adresseRow, txtFirmName3, _ds.Adressen.Firmenname3Column.Ordinal)
            GetValue(adresseRow, txtStreet, _ds.Adressen.StrasseColumn.Ordinal)
            GetValue(adresseRow, txtZip, _ds.Adressen.PLZColumn.Ordinal)
            GetValue(adresseRow, txtCity, _ds.Adressen.OrtColumn.Ordinal)
            GetValue(adresseRow, txtPhone, _ds.Adressen.TelColumn.Ordinal)
            GetValue(adresseRow, txtFax, _ds.Adressen.FaxColumn.Ordinal)
            GetValue(adresseRow, txtMail, _ds.Adressen.MailColumn.Ordinal)
            GetValue(adresseRow, txtWeb, _ds.Adressen.WebColumn.Ordinal)
            ' The match compares the item Id with the short name of the address's country row,
            ' ignoring case; if that short name is null or nothing matches, Find returns Nothing
            ' and the box stays empty.
            cboCountry.SelectedItem = list.Find(Function(c As CountryItem) adresseRow.LandRow.IsKurzbezeichnungNull = False AndAlso c.Id.Equals(adresseRow.LandRow.Kurzbezeichnung, StringComparison.OrdinalIgnoreCase))
        End If

        txtFirmName1.MaxLength = _ds.Adressen.Firmenname1Column.MaxLength
        txtFirmName2.MaxLength = _ds.Adressen.Firmenname2Column.MaxLength
        txtFirmName3.MaxLength = _ds.Adressen.Firmenname3Column.MaxLength
        txtStreet.MaxLength = _ds.Adressen.StrasseColumn.MaxLength
        txtZip.MaxLength = _ds.Adressen.PLZColumn.MaxLength
        txtCity.MaxLength = _ds.Adressen.OrtColumn.MaxLength
        txtPhone.MaxLength = _ds.Adressen.TelColumn.MaxLength
        txtFax.MaxLength = _ds.Adressen.FaxColumn.MaxLength
        txtMail.MaxLength = _ds.Adressen.MailColumn.MaxLength
        txtWeb.MaxLength = _ds.Adressen.WebColumn.MaxLength
        cboCountry.MaxLength = _ds.Land.BezeichnungColumn.MaxLength

    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Returns False and leaves the dataset untouched when any check fails. Clearing first removes
    ''' icons left by an earlier attempt, and every required field is checked so all empty ones are
    ''' marked at once.
    ''' </summary>
    Public Function PersistChanges() As Boolean
        ErrorProvider1.Clear()

        Dim hasError As Boolean = False

        If txtFirmName1.Text.Trim.Length = 0 Then
            SetErrorProvider(txtFirmName1, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If

        If txtStreet.Text.Trim.Length = 0 Then
            SetErrorProvider(txtStreet, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If

        If txtZip.Text.Trim.Length = 0 Then
            SetErrorProvider(txtZip, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If

        If txtCity.Text.Trim.Length = 0 Then
            SetErrorProvider(txtCity, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If

        If cboCountry.Text.Trim.Length = 0 Then
            SetErrorProvider(cboCountry, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If

        If txtMail.Text.Trim.Length = 0 Then
            SetErrorProvider(txtMail, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If

        ' This can flag txtMail a second time; SetError replaces the earlier message, so only the
        ' invalid-mail text is shown.
        If CheckMailAdress(txtMail.Text.Trim) = False Then
            SetErrorProvider(txtMail, Resources.NoValidEMail)
            hasError = True
        End If

        If hasError Then
            Return False
        End If
        cboCountry.Text = cboCountry.Text.Trim

        ' A non-empty text that is not one of the listed items leaves SelectedItem as Nothing and
        ' is rejected here.
        If cboCountry.SelectedItem Is Nothing Then
            SetErrorProvider(cboCountry, Resources.UserData_InvalidCountry)
            Return False
        Else

            Dim land As DsBenutzer.LandRow

            Dim item As CountryItem = DirectCast(cboCountry.SelectedItem, CountryItem)
            ' Ids shorter than four characters are stored as the short name of a newly added
            ' country row. Longer ids are parsed as a Guid and looked up; New Guid throws a
            ' FormatException for text that is not in Guid form.
            If item.Id.Length < 4 Then
                land = _ds.AddNewLand(item.Name)
                land.Kurzbezeichnung = item.Id
            Else
                land = _ds.Land.FindByID(New Guid(item.Id))
            End If

            ' The new row is created with the first firm name already set; the SetValue call for
            ' that field below then finds the value equal and skips the write.
            If _adresse Is Nothing Then
                _adresse = _ds.AddNewAdresse(land, txtFirmName1.Text.Trim)
            End If

            ' The country is assigned only when it differs, so an unchanged row is not written to.
            If (_adresse.LandID <> land.ID) Then
                _adresse.LandID = land.ID
            End If

            SetValue(_adresse, txtFirmName1, _ds.Adressen.Firmenname1Column.Ordinal)
            SetValue(_adresse, txtFirmName2, _ds.Adressen.Firmenname2Column.Ordinal)
            SetValue(_adresse, txtFirmName3, _ds.Adressen.Firmenname3Column.Ordinal)
            SetValue(_adresse, txtStreet, _ds.Adressen.StrasseColumn.Ordinal)
            SetValue(_adresse, txtZip, _ds.Adressen.PLZColumn.Ordinal)
            SetValue(_adresse, txtCity, _ds.Adressen.OrtColumn.Ordinal)
            SetValue(_adresse, txtPhone, _ds.Adressen.TelColumn.Ordinal)
            SetValue(_adresse, txtFax, _ds.Adressen.FaxColumn.Ordinal)
            SetValue(_adresse, txtMail, _ds.Adressen.MailColumn.Ordinal)
            SetValue(_adresse, txtWeb, _ds.Adressen.WebColumn.Ordinal)

            Return True
        End If

    End Function

#End Region


    Private Shared Sub SetValue(ByVal dr As DataRow, ByVal txt As TextBox, ByVal colIndex As Integer)
        SetValue(dr, txt.Text.Trim, colIndex)
    End Sub

    ''' <summary>
    ''' Empty text clears the column to DBNull, and other text is written only when it differs from
    ''' the stored string. For example, a stored "Main St 1" and the text " Main St 1 " trimmed to
    ''' "Main St 1" leave the row as it was.
    ''' </summary>
    Private Shared Sub SetValue(ByVal dr As DataRow, ByVal val As String, ByVal colIndex As Integer)

        If String.IsNullOrEmpty(val) Then
            If dr.IsNull(colIndex) = False Then
                dr(colIndex) = Convert.DBNull
            End If
        Else
            Dim oldVal As String = Nothing
            If dr.IsNull(colIndex) = False Then
                oldVal = dr(colIndex).ToString
            End If

            If oldVal <> val Then
                dr(colIndex) = val
            End If
        End If
    End Sub

    ''' <summary>
    ''' A null column shows as an empty text box, which SetValue turns back into DBNull on save.
    ''' </summary>
    Private Shared Sub GetValue(ByVal dr As DataRow, ByVal txt As TextBox, ByVal colIndex As Integer)
        If dr.IsNull(colIndex) = False Then
            txt.Text = dr(colIndex).ToString
        Else
            txt.Text = String.Empty
        End If
    End Sub


    ''' <summary>
    ''' Places the error icon on the left of the control with five pixels of padding.
    ''' </summary>
    Private Sub SetErrorProvider(ByVal ctl As Control, ByVal msg As String)
        ErrorProvider1.SetIconAlignment(ctl, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconPadding(ctl, 5)
        ErrorProvider1.SetError(ctl, msg)
    End Sub

End Class
End Namespace
