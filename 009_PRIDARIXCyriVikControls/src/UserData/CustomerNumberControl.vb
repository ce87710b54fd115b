' Edits the Kundennummer that one user holds for one Hersteller. Init checks its arguments,
' resolves the Hersteller from the row's ID column, loads any existing Kundennummern row through
' UserManager and fills the label and text box. PersistChanges validates the text box, creates the
' row if none exists yet, and writes the trimmed value through SetValue, which touches a column
' only when its value changes. Init must be called before PersistChanges.
Option Explicit On 
Option Strict On

Imports System.Diagnostics.CodeAnalysis
Imports Enums = PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ApplicationContext.v1.Config
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer

Namespace UserData

    Friend Class CustomerNumberControl
        Inherits PRIDARIX.CyriVik.Controls.CyriVikControlBase


#Region "Declarations"

        ''' <summary>
        ''' Nothing while the user has no number for this Hersteller; PersistChanges creates the row
        ''' on first save.
        ''' </summary>
        Private _kundennummernRow As Database.DsBenutzer.KundennummernRow = Nothing
        Private _ds As PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer = Nothing
        Private _herstellerId As Hersteller
        Private _user As DsBenutzer.BenutzerRow = Nothing
        Private _filiale As DsBenutzer.FilialenRow = Nothing

#End Region

        Public Sub New()
            MyBase.New()

            ' This call is required by Windows Form Designer.
            Me.InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub

        Public Sub Init(ByVal dsUser As PRIDARIX.CyriVik.DataAccessLayer.Database.DsBenutzer, ByVal user As DsBenutzer.BenutzerRow, ByVal rowHersteller As System.Data.DataRow)
            ValidationHelper.CheckObjectIsNotNull(dsUser, "dsUser")
            ValidationHelper.CheckObjectIsNotNull(user, "user")
            ValidationHelper.CheckObjectIsNotNull(rowHersteller, "rowHersteller")
            _ds = dsUser
            _user = user
            ' The ID is converted to an integer string so Enum.Parse resolves the member by
            ' numeric value, e.g. ID 3 gives "3" and the member with value 3.
            _herstellerId = CType([Enum].Parse(GetType(PRIDARIX.CyriVik.DataAccessLayer.Hersteller), CInt(rowHersteller("ID")).ToString), Hersteller)
            ' May be Nothing; PersistChanges then writes nothing but still reports success.
            _filiale = _user.FilialenRow
            _kundennummernRow = UserManager.GetKunde(user, CType([Enum].Parse(GetType(PRIDARIX.CyriVik.DataAccessLayer.Hersteller), CInt(rowHersteller("ID")).ToString), Hersteller))
            Me.lblKundennummer.Text = rowHersteller("Hersteller").ToString
            If _kundennummernRow IsNot Nothing Then
                Me.tbKundennummer.Text = _kundennummernRow.KundenNr
            Else
                Me.tbKundennummer.Text = String.Empty
            End If
        End Sub

        Public Function PersistChanges() As Boolean
            Me.ErrorProvider1.Clear()
            ' Text made only of spaces counts as empty, so the field is flagged and the save is
            ' rejected.
            If Me.tbKundennummer.Text.Trim.Length = 0 Then
                SetErrorProvider(tbKundennummer, PRIDARIX.CyriVik.Localisation.Properties.Resources.RedFieldsHaveToBeFilled)
                Return False
            Else
                If _filiale IsNot Nothing Then
                    If _kundennummernRow Is Nothing Then
                        Dim rowBerechtigung As DsBenutzer.Benutzer_BerechtigungRow = UserManager.GetBenutzerBerechtigungRowByHerstellerId(_user, _herstellerId)
                        ' The new row already receives the trimmed number, so the following
                        ' SetValue finds nothing to change.
                        _kundennummernRow = _ds.AddNewKundennummer(_filiale.FirmierungenRow, rowBerechtigung.BerechtigungsID, tbKundennummer.Text.Trim)
                    End If
                    If _kundennummernRow.IsValid Then
                        SetValue(_kundennummernRow, Me.tbKundennummer, _ds.Kundennummern.KundenNrColumn.Ordinal)
                        ' For this one permission id the number is also copied to the KundenNr
                        ' column of the linked Firmierungen row.
                        If _kundennummernRow.BerechtigungID = "00orderfromPRIDARIX.DE" Then
                            SetValue(_filiale.FirmierungenRow, Me.tbKundennummer, _ds.Firmierungen.KundenNrColumn.Ordinal)
                        End If
                    End If
                End If
                ' Also returned when _filiale is Nothing and nothing was written.
                Return True
            End If

        End Function

#Region "Set Values to DB"

        Private Sub SetValue(ByVal dr As DataRow, ByVal txt As TextBox, ByVal colIndex As Integer)
            SetValue(dr, txt.Text.Trim, colIndex)
        End Sub

        ''' <summary>
        ''' An empty value stores DBNull, but only if the column is not already null. Otherwise the
        ''' old value is compared as a string and assigned only when it differs, e.g. old "123" and
        ''' new "123" leave the row untouched.
        ''' </summary>
        Private Sub SetValue(ByVal dr As DataRow, ByVal val As String, ByVal colIndex As Integer)
            If String.IsNullOrEmpty(val) Then
                If Not dr.IsNull(colIndex) Then
                    dr(colIndex) = Convert.DBNull
                End If
            Else
                Dim OldVal As String = Nothing
                If Not dr.IsNull(colIndex) Then
                    OldVal = dr(colIndex).ToString
                End If
                If OldVal <> val Then
                    dr(colIndex) = val
                End If
            End If
        End Sub

#End Region

        Private Sub SetErrorProvider(ByVal ctl As Control, ByVal msg As String)

            ' The icon is placed left of the control with 5 pixels of padding before the message
            ' is set.
            ErrorProvider1.SetIconAlignment(ctl, ErrorIconAlignment.MiddleLeft)
            ErrorProvider1.SetIconPadding(ctl, 5)
            ErrorProvider1.SetError(ctl, msg)

        End Sub

    End Class

End Namespace
