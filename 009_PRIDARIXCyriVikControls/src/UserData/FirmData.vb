' Edits a user's company data in a Windows Forms control: the customer number and the branch
' address. Init must run before PersistChanges, because it stores the dataset, the user row, the
' branch row and the customer number row that PersistChanges later writes into. When more than one
' customer number may be shown, an embedded container control handles the numbers instead of the
' single text box. PersistChanges validates both parts first. If the user has no branch yet, it
' creates a firm and a branch and links them to the user.
Option Compare Binary
Option Strict On
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace UserData
Public Class FirmData
    Inherits CyriVikControlBase

    ''' <summary>
    ''' Set by Init. _filiale stays Nothing for a user without a branch, and PersistChanges treats
    ''' that as a company still to be created.
    ''' </summary>
    Private _ds As DataAccessLayer.Database.DsBenutzer = Nothing
    Private _user As DataAccessLayer.Database.DsBenutzer.BenutzerRow = Nothing
    Private _filiale As DataAccessLayer.Database.DsBenutzer.FilialenRow = Nothing
    Private _kundennummer As DataAccessLayer.Database.DsBenutzer.KundennummernRow = Nothing


    Public Sub Init(ByVal dsUser As DataAccessLayer.Database.DsBenutzer, ByVal user As DataAccessLayer.Database.DsBenutzer.BenutzerRow)
        ValidationHelper.CheckObjectIsNotNull(dsUser, "dsUser")
        ValidationHelper.CheckObjectIsNotNull(user, "user")

        _ds = dsUser
        _user = user

        ErrorProvider1.Clear()

        ' Limits input to the column's MaxLength so an entered number always fits the
        ' Kundennummern column.
        txtCustomerId.MaxLength = _ds.Kundennummern.KundenNrColumn.MaxLength

        _filiale = _user.FilialenRow


        ' Without a branch there is no address or customer number to load, so the address control
        ' starts empty and the rest is skipped.
        If _filiale Is Nothing Then
            AdressData1.Init(_ds, Nothing)
            Return
        End If


        If UseCustomerContainer Then
            CustomerNumberContainer1.Visible = True
            CustomerNumberContainer1.Init(_ds, _user)
            ' Places the address control directly below the container, overlapping it by 3 pixels.
            AdressData1.Location = New Point(0, CustomerNumberContainer1.Location.Y + (CustomerNumberContainer1.Height - 3))
        Else
            ' A firm with exactly one customer number row uses it directly. With zero or several
            ' rows, UserManager.GetKunde decides, and it may return Nothing, which leaves the box
            ' empty.
            Dim rows() As DataAccessLayer.Database.DsBenutzer.KundennummernRow = _filiale.FirmierungenRow.GetKundennummernRows()
            If 1 = rows.Length Then
                _kundennummer = rows(0)
            Else
                _kundennummer = InformationManager.UserManager.GetKunde(_user, DataAccessLayer.Hersteller.PRIDARIX)
            End If
            If _kundennummer IsNot Nothing Then
                txtCustomerId.Text = _kundennummer.KundenNr
            Else
                txtCustomerId.Text = String.Empty
            End If
        End If

        AdressData1.Init(_ds, _filiale.AdressenRowByAdressen_FilialAdresse)
    End Sub

    Public Function PersistChanges() As Boolean
        ErrorProvider1.Clear()

        Dim hasErr As Boolean = False

        ' In container mode the container validates and saves its own numbers. Otherwise a blank
        ' or whitespace-only box is flagged.
        If UseCustomerContainer Then
            hasErr = Not CustomerNumberContainer1.PersistChanges()
        ElseIf txtCustomerId.Text.Trim.Length = 0 Then
            SetErrorProvider(txtCustomerId, Localisation.Properties.Resources.RedFieldsHaveToBeFilled)
            hasErr = True
        End If

        ' Uses Or rather than OrElse, so the address is still validated after an earlier error and
        ' all error icons appear together.
        hasErr = hasErr Or Not AdressData1.PersistChanges()
        If hasErr Then Return False

        ' In container mode with an existing branch, the container has already saved everything.
        If UseCustomerContainer Then
            If _filiale IsNot Nothing Then
                Return True
            End If
        End If


        ' Init value
        Dim fr As DataAccessLayer.Database.DsBenutzer.FirmierungenRow
        Dim adr As DataAccessLayer.Database.DsBenutzer.AdressenRow = AdressData1.Adresse
        ' For a new company, the firm is added first, then a branch with the entered address, and
        ' the user's FilialenID is pointed at that branch.
        If _filiale Is Nothing Then
            fr = _ds.AddNewFirma

            _filiale = _ds.AddNewFiliale(fr, adr)
            _user.FilialenID = _filiale.ID

            If UseCustomerContainer Then
                CustomerNumberContainer1.PersistChanges()
                Return True
            End If
        Else
            fr = _filiale.FirmierungenRow
        End If

        ' A missing customer number row is added with the user's permission ID for this
        ' manufacturer, or the default literal when the user has no such permission row.
        If _kundennummer Is Nothing Then
            Dim user_berechtigung As DataAccessLayer.Database.DsBenutzer.Benutzer_BerechtigungRow = _
                InformationManager.UserManager.GetBenutzerBerechtigungRowByHerstellerId(_user, DataAccessLayer.Hersteller.PRIDARIX)
            Dim auth As String = "00orderfromPRIDARIX.DE"
            If user_berechtigung IsNot Nothing Then
                auth = user_berechtigung.BerechtigungsID
            End If
            _kundennummer = _ds.AddNewKundennummer(_filiale.FirmierungenRow, auth, txtCustomerId.Text.Trim)
        End If

        SetValue(_kundennummer, txtCustomerId, _ds.Kundennummern.KundenNrColumn.Ordinal)

        ' The number is copied onto the firm row only when the customer number row carries the
        ' default permission ID.
        If _kundennummer.BerechtigungID = "00orderfromPRIDARIX.DE" Then
            SetValue(fr, txtCustomerId, _ds.Firmierungen.KundenNrColumn.Ordinal)
        End If

        Return True
    End Function

    Private Sub SetValue(ByVal dr As DataRow, ByVal txt As TextBox, ByVal colIndex As Integer)
        SetValue(dr, txt.Text.Trim, colIndex)
    End Sub


    ''' <summary>
    ''' An empty value clears the column to DBNull. Any other value is assigned only when the stored
    ''' text differs, so writing "123" over a stored "123" leaves the row untouched.
    ''' </summary>
    Private Sub SetValue(ByVal dr As DataRow, ByVal val As String, ByVal colIndex As Integer)


        If String.IsNullOrEmpty(val) Then
            If Not dr.IsNull(colIndex) Then
                dr.Item(colIndex) = Convert.DBNull
            End If
        Else
            Dim i0 As String = Nothing
            If Not dr.IsNull(colIndex) Then
                i0 = dr.Item(colIndex).ToString
            End If
            If i0 <> val Then
                dr.Item(colIndex) = val
            End If
        End If
    End Sub

    Private Sub SetErrorProvider(ByVal ctl As Control, ByVal msg As String)
        ErrorProvider1.SetIconPadding(ctl, 5)
        ErrorProvider1.SetError(ctl, msg)
    End Sub

#Region " Properties "

    <ComponentModel.Bindable(True), ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(1), ComponentModel.Localizable(False)> _
    Public Property MaxVisibleCustomerNumbers() As Integer
        Get
            Return CustomerNumberContainer1.MaxVisibleCustomerNumbers
        End Get
        Set(ByVal value As Integer)
            CustomerNumberContainer1.MaxVisibleCustomerNumbers = value
        End Set
    End Property

    ''' <summary>
    ''' Container mode applies whenever MaxVisibleCustomerNumbers exceeds 1. The default of 1 keeps
    ''' the single text box.
    ''' </summary>
    Private ReadOnly Property UseCustomerContainer() As Boolean
        Get
            Return CustomerNumberContainer1.MaxVisibleCustomerNumbers > 1
        End Get
    End Property
#End Region

End Class
End Namespace
