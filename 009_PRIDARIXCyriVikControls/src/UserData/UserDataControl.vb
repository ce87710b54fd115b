' Edits one user row of a typed dataset through text boxes and two radio buttons. Init must run
' first: it binds the dataset and an optional existing row, clears the fields, fills them from the
' row and caps each box at its column's length. PersistChanges then validates the input, marks
' failures on ErrorProvider1 and returns False, or else writes the trimmed values back, creating a
' row first when none was given. The SetValue and GetValue helpers move values between boxes and
' columns by ordinal, with empty text standing for DBNull.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.DataAccessLayer.Database

Namespace UserData
Public Class UserDataControl
    Inherits CyriVikControlBase

    Private _ds As DsBenutzer = Nothing
    Private _user As DsBenutzer.BenutzerRow = Nothing

    Public ReadOnly Property LoginName() As String
        Get
            Return txtLoginname.Text
        End Get
    End Property

    Public Property UserSurname() As String
        Get
            Return txtSurname.Text
        End Get
        Set(value As String)
            txtSurname.Text = value
        End Set
    End Property

    Public Sub Init(dsUser As DsBenutzer, user As DsBenutzer.BenutzerRow, mustEnterLoginName As Boolean)
        PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(dsUser, "dsUser")
        _ds = dsUser
        _user = user
        ' The login name can be typed only when the caller requires it, and the red label marks it
        ' as required.
        txtLoginname.ReadOnly = Not mustEnterLoginName
        If mustEnterLoginName Then
            lblLoginname.ForeColor = Color.Red
        End If
        'Clear gui
        rdbMale.Checked = False
        rdbFemale.Checked = False
        txtSurname.Text = String.Empty
        txtName.Text = String.Empty
        txtPhone.Text = String.Empty
        txtFax.Text = String.Empty
        txtMobile.Text = String.Empty
        txtMail.Text = String.Empty
        txtLoginname.Text = String.Empty
        ErrorProvider1.Clear()
        'Fill GUI
        If _user IsNot Nothing Then
            ' "H" checks the male button and "F" the female one; any other value leaves both
            ' unchecked, since they were cleared above.
            If Not _user.IsAnredeNull() Then
                Select Case _user.Anrede
                    Case "H"
                        rdbMale.Checked = True
                    Case "F"
                        rdbFemale.Checked = True
                End Select
            End If
            ' Surname is read through the typed property instead of GetValue, so it skips
            ' GetValue's null check.
            txtSurname.Text = _user.Nachname
            GetValue(txtName, _ds.Benutzer.VornameColumn.Ordinal)
            GetValue(txtPhone, _ds.Benutzer.TelColumn.Ordinal)
            GetValue(txtFax, _ds.Benutzer.FaxColumn.Ordinal)
            GetValue(txtMobile, _ds.Benutzer.MobilColumn.Ordinal)
            GetValue(txtMail, _ds.Benutzer.MailColumn.Ordinal)
            GetValue(txtLoginname, _ds.Benutzer.AnmeldeNameColumn.Ordinal)
        End If
        'set lengths
        txtSurname.MaxLength = _ds.Benutzer.NachnameColumn.MaxLength
        ' Each box is capped at its column's MaxLength, so typed text fits the schema.
        txtName.MaxLength = _ds.Benutzer.VornameColumn.MaxLength
        txtPhone.MaxLength = _ds.Benutzer.TelColumn.MaxLength
        txtFax.MaxLength = _ds.Benutzer.FaxColumn.MaxLength
        txtMobile.MaxLength = _ds.Benutzer.MobilColumn.MaxLength
        txtMail.MaxLength = _ds.Benutzer.MailColumn.MaxLength
        txtLoginname.MaxLength = _ds.Benutzer.AnmeldeNameColumn.MaxLength
    End Sub

    Public Function PersistChanges() As Boolean
        ' Without a dataset Init has not run, so nothing is written and success is reported.
        If _ds Is Nothing Then
            Return True
        End If
        ' Every check runs even after one fails, so all bad fields get an icon at once; a later
        ' SetError on the same box replaces the earlier message.
        Dim hasError As Boolean = False
        'Clear all errors
        ErrorProvider1.Clear()
        'Validate
        If txtSurname.Text.Trim.Length = 0 Then
            SetErrorProvider(txtSurname, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If
        If txtPhone.Text.Trim.Length = 0 Then
            SetErrorProvider(txtPhone, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If
        If txtMail.Text.Trim.Length = 0 Then
            SetErrorProvider(txtMail, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If
        If Not PRIDARIX.CyriVik.Common.BasicHelper.CheckMailAdress(txtMail.Text.Trim) Then
            SetErrorProvider(txtMail, Resources.NoValidEMail)
            hasError = True
        End If
        If txtLoginname.Enabled AndAlso txtLoginname.Text.Trim.Length = 0 Then
            SetErrorProvider(txtLoginname, Resources.RedFieldsHaveToBeFilled)
            hasError = True
        End If
        ' The search ignores the row being edited, so keeping one's own login name is not treated
        ' as a duplicate.
        If txtLoginname.Enabled AndAlso FindUserByLoginName(txtLoginname.Text.Trim) IsNot Nothing Then
            SetErrorProvider(txtLoginname, Resources.LoginNameAlreadyExists)
            hasError = True
        End If
        'end if nothing valid ( validation filled ErrorProviders)
        If hasError Then
            Return False
        End If
        'Assign others if valid
        If _user Is Nothing Then
            ' The new row is created with the surname already set, which is why only the else
            ' branch writes Nachname; later calls update this row instead of adding another.
            _user = _ds.AddNewBenutzer(txtSurname.Text)
        Else
            SetValue(txtSurname, _ds.Benutzer.NachnameColumn.Ordinal)
        End If
        ' If neither button is checked, Anrede keeps its stored value rather than being cleared.
        If rdbMale.Checked Then
            SetValue("H", _ds.Benutzer.AnredeColumn.Ordinal)
        ElseIf rdbFemale.Checked Then
            SetValue("F", _ds.Benutzer.AnredeColumn.Ordinal)
        End If
        SetValue(txtName, _ds.Benutzer.VornameColumn.Ordinal)
        SetValue(txtPhone, _ds.Benutzer.TelColumn.Ordinal)
        SetValue(txtFax, _ds.Benutzer.FaxColumn.Ordinal)
        SetValue(txtMobile, _ds.Benutzer.MobilColumn.Ordinal)
        SetValue(txtMail, _ds.Benutzer.MailColumn.Ordinal)
        If txtLoginname.Enabled Then
            SetValue(txtLoginname, _ds.Benutzer.AnmeldeNameColumn.Ordinal)
        End If
        Return True
    End Function

    Private Overloads Sub SetValue(txt As TextBox, colIndex As Integer)
        SetValue(txt.Text.Trim, colIndex)
    End Sub

    ''' <summary>
    ''' Empty input becomes DBNull, written only if the column is not already null. Otherwise the
    ''' value is assigned only when it differs: a stored "123" with box text "123 " trims to "123",
    ''' so the row is not touched.
    ''' </summary>
    Private Overloads Sub SetValue(val As String, colIndex As Integer)
        If String.IsNullOrEmpty(val) Then
            If Not _user.IsNull(colIndex) Then
                _user(colIndex) = Convert.DBNull
            End If
            Exit Sub
        End If
        Dim current As String = Nothing
        If Not _user.IsNull(colIndex) Then
            current = _user(colIndex).ToString
        End If
        If current <> val Then
            _user(colIndex) = val
        End If
    End Sub

    ''' <summary>
    ''' A null column shows as an empty box, matching SetValue's mapping of empty text to DBNull.
    ''' </summary>
    Private Overloads Sub GetValue(txt As TextBox, colIndex As Integer)
        If Not _user.IsNull(colIndex) Then
            txt.Text = _user(colIndex).ToString
        Else
            txt.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' The icon sits left of the control with 2 pixels of padding.
    ''' </summary>
    Private Sub SetErrorProvider(ctl As Control, msg As String)
        ErrorProvider1.SetIconAlignment(ctl, ErrorIconAlignment.MiddleLeft)
        ErrorProvider1.SetIconPadding(ctl, 2)
        ErrorProvider1.SetError(ctl, msg)
    End Sub

    Private Function FindUserByLoginName(username As String) As DsBenutzer.BenutzerRow
        If _ds Is Nothing Then
            Return Nothing
        End If
        For i As Integer = 0 To _ds.Benutzer.Count - 1
            Dim row As DsBenutzer.BenutzerRow = _ds.Benutzer(i)
            ' A match needs a row in valid state with a non-null login name equal to the search
            ' text. With no row being edited, any match counts; otherwise rows with the edited
            ' row's ID are skipped.
            If PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper.IsRowInValidState(row) AndAlso Not row.IsAnmeldeNameNull() AndAlso PRIDARIX.CyriVik.Common.Logging.Helper.ValidationHelper.StringsAreEqual(row.AnmeldeName, username) AndAlso (_user Is Nothing OrElse row.ID <> _user.ID) Then
                Return row
            End If
        Next
        Return Nothing
    End Function

    Private Sub UserData_Enter(sender As Object, e As System.EventArgs) Handles Me.Enter
        ' Entering the control puts focus on the first-name box.
        txtName.Focus()
    End Sub
End Class
End Namespace
