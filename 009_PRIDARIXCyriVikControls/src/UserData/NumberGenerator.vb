' Edits the settings for automatically built numbers: prefix, running number and suffix, with the
' running number taken from a private, local or global range. Init loads prefix, suffix and range
' from the user configuration and, when automatic numbering is on, fetches the next running number
' from the web service through OrderManager. Switching the radio buttons re-fetches the number for
' the new range. Any text change refreshes a live preview that flags results longer than 18
' characters. PersistChanges validates the input and writes it back to the configuration and the
' web service.
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation

Namespace UserData

    Public Class NumberGenerator
        Private _userconfig As PRIDARIX.CyriVik.Common.Configuration.UserConfigNeu.UserConfig
        Private _user As Database.DsBenutzer.BenutzerRow
        Private _wsUrl As String
        Private _om As OrderManager

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' _om, _user and _wsUrl are assigned before the radio buttons are set because setting
        ''' Checked fires the CheckedChanged handlers, which already call the web service through
        ''' these fields.
        ''' </summary>
        Sub Init(config As CyriVikConfig)
            _userconfig = config.UserConfiguration
            _user = CyriVikContext.Current.CurrentUser
            _wsUrl = CyriVikConfig.Current.UserConfiguration.ClientWebServiceUrl
            _om = InfoManager.Current.OrderManager
            Me.txtPrefix.Text = _userconfig.HBNPrefix
            Me.txtSuffix.Text = _userconfig.HBNSuffix
            Select Case _userconfig.HBNCreationRange
                Case PRIDARIX.CyriVik.Common.NutzerEbene.Privat
                    Me.rbPrivate.Checked = True
                Case PRIDARIX.CyriVik.Common.NutzerEbene.Lokal
                    Me.rbLocal.Checked = True
                Case PRIDARIX.CyriVik.Common.NutzerEbene.Global
                    Me.rbGlobal.Checked = True
            End Select
            Me.Enabled = _userconfig.UseAutomaticHBN
            If Me.Enabled = True Then
                ' Runs only when automatic numbering is enabled. The number is read for the
                ' configured range, then stored for the private range as one less, e.g. a returned
                ' 42 is stored as 41. CInt throws if the returned text is not numeric.
                Me.txtNumber.Text = _om.GetNextRunningNumberFromWebserver(_user, _wsUrl, _userconfig.HBNCreationRange)
                _om.SetNextRunningNumberOnWebserver(_user, _wsUrl, PRIDARIX.CyriVik.Common.NutzerEbene.Privat, CInt(Me.txtNumber.Text) - 1)
            End If

        End Sub
        Function PersistChanges() As Boolean
            ' Empty or non-numeric numbers, and a combined text over 18 characters (e.g. 2+4+13 =
            ' 19), return False before anything is changed.
            If String.IsNullOrEmpty(Me.txtNumber.Text) OrElse Not IsNumeric(Me.txtNumber.Text) Then Return False
            If (Me.txtPrefix.Text & Me.txtNumber.Text & Me.txtSuffix.Text).Length > 18 Then Return False
            ' Auslesen der RadioButtons
            If Me.rbGlobal.Checked = True Then
                _userconfig.HBNCreationRange = PRIDARIX.CyriVik.Common.NutzerEbene.Global
            ElseIf Me.rbLocal.Checked = True Then
                _userconfig.HBNCreationRange = PRIDARIX.CyriVik.Common.NutzerEbene.Lokal
            ElseIf Me.rbPrivate.Checked = True Then
                _userconfig.HBNCreationRange = PRIDARIX.CyriVik.Common.NutzerEbene.Privat
            Else
                Return False
            End If
            ' The number is stored minus one, e.g. "100" becomes 99. Prefix and suffix are written
            ' only after this call.
            _om.SetNextRunningNumberOnWebserver(_user, _wsUrl, _userconfig.HBNCreationRange, CInt(Me.txtNumber.Text) - 1)
            _userconfig.HBNPrefix = Me.txtPrefix.Text
            _userconfig.HBNSuffix = Me.txtSuffix.Text
            Return True
        End Function

        ''' <summary>
        ''' CheckedChanged fires for both the button that is cleared and the one that is set; only
        ''' the newly checked one fetches and stores a number, here unchanged rather than
        ''' decremented. The preview refreshes either way.
        ''' </summary>
        Private Sub rbPrivate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPrivate.CheckedChanged
            If Me.rbPrivate.Checked = True Then
                Me.txtNumber.Text = Me._om.GetNextRunningNumberFromWebserver(Me._user, Me._wsUrl, PRIDARIX.CyriVik.Common.NutzerEbene.Privat)
                Me._om.SetNextRunningNumberOnWebserver(Me._user, Me._wsUrl, PRIDARIX.CyriVik.Common.NutzerEbene.Privat, CInt(Me.txtNumber.Text))
            End If
            Vorschau()
        End Sub
        Private Sub rbLocal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLocal.CheckedChanged
            If Me.rbLocal.Checked = True Then
                Me.txtNumber.Text = Me._om.GetNextRunningNumberFromWebserver(Me._user, Me._wsUrl, PRIDARIX.CyriVik.Common.NutzerEbene.Lokal)
                Me._om.SetNextRunningNumberOnWebserver(Me._user, Me._wsUrl, PRIDARIX.CyriVik.Common.NutzerEbene.Lokal, CInt(Me.txtNumber.Text))
            End If
            Vorschau()
        End Sub
        Private Sub rbGlobal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGlobal.CheckedChanged
            If Me.rbGlobal.Checked = True Then
                Me.txtNumber.Text = Me._om.GetNextRunningNumberFromWebserver(Me._user, Me._wsUrl, PRIDARIX.CyriVik.Common.NutzerEbene.Global)
                Me._om.SetNextRunningNumberOnWebserver(Me._user, Me._wsUrl, PRIDARIX.CyriVik.Common.NutzerEbene.Global, CInt(Me.txtNumber.Text))
            End If
            Vorschau()
        End Sub
        ''' <summary>
        ''' Despite its name, this handles TextChanged of all three text boxes.
        ''' </summary>
        Private Sub txt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.TextChanged, txtSuffix.TextChanged, txtPrefix.TextChanged
            Vorschau()
        End Sub


        Private Sub Vorschau()
            ' Resetting the colour first clears an earlier error highlight. Over 18 characters,
            ' the text is replaced by the resource message.
            Me.lblPreviewtext.BackColor = BackColor
            Me.lblPreviewtext.Text = Me.txtPrefix.Text & Me.txtNumber.Text & Me.txtSuffix.Text
            If Me.lblPreviewtext.Text.Length > 18 Then
                Me.lblPreviewtext.Text = Properties.Resources.StringTooLong
                Me.lblPreviewtext.BackColor = PRIDARIX.CyriVik.Common.PositionLineColors.Errorbackgroundcolor
            End If
        End Sub
    End Class
    
End Namespace
