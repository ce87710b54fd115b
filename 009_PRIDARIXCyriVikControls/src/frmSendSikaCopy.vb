' A Windows Forms dialog that builds a maintenance order from a safety-card record, taken either
' from a card reader or from a list of stored records, and collects the Kommission and HBN values
' before closing with OK. Loading a card, whether through the Sicherungskarte property or a
' button, calls CreateOrder. CreateOrder replaces the order dataset, adds an installation from the
' card and disables both card-source buttons. checkTxtBxEntries runs on every edit of the two text
' boxes and enables sending only when at least one of them is filled. Cancel discards the order,
' and the caller reads the result through Order.
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Globals
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Drucken
Imports PRIDARIX.CyriVik.ExceptionHandler
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Localisation

Public Class frmSendSikaCopy

#Region "Members"
  Private _ds As DsAuftrag
  Private _sk As InformationManager.Sika
  Private _anlagennummer As String = ""
#End Region

#Region "Ctor"

  Public Sub New()
    InitializeComponent()

    btnCancel.Image = My.Resources.Abbruch_16x16.ToBitmap
    btnImportSika.Image = My.Resources.CopySikasBlau.ToBitmap
    btnSubmit.Image = My.Resources.SendenEmpfangen.ToBitmap
    Me.Icon = My.Resources.SendSika
#If DEBUG Then
    Me.lblInstNo.Text += "DEBUG"
#Else
      Me.lblInstNo.Text = String.Empty
#End If

    Me.lblKommission.Text = Properties.Resources.Drucken_Kommission
    Me.lblHBN.Text = Properties.Resources.Drucken_HBN

    Me.Text = Properties.Resources.Form_SikabelegSenden_Caption

    Me.btnReadFromCard.Text = Properties.Resources.Button_ReadSika

    Me.btnSubmit.Text = Properties.Resources.Buttons_Send
    Me.btnCancel.Text = Properties.Resources.Buttons_Cancel


      ' Import starts enabled only by permission; the Anlagennummer setter later narrows this to
      ' whether stored entries exist.
      Me.btnImportSika.Enabled = ContextSecurityHelper.MayUseSavedSikas()

      ' Sending stays off until checkTxtBxEntries finds at least one filled text box.
      Me.btnSubmit.Enabled = False

    Me.pbSika.Visible = False
    pbSika.Image = My.Resources.white.ToBitmap
  End Sub

#End Region

#Region "Properties"

  Public Property Anlagennummer As String
    Get
      Return _anlagennummer
    End Get
    Set(value As String)
      _anlagennummer = value
      Me.lblInstNo.Text = value
      ' Skipped once a card is loaded, so setting the number from a card does not re-enable
      ' import.
      If IsNothing(Me.Sicherungskarte) AndAlso ContextSecurityHelper.MayUseSavedSikas() Then
            ' The stored-entries form is created only to count entries for this installation
            ' number, and is disposed right after.
            Using StoredSikas As New frmEntriesFromStoredSikas(Me.Anlagennummer)
              Me.btnImportSika.Enabled = StoredSikas.AnzahlEintraege > 0
            End Using
      End If
    End Set
  End Property

  ''' <summary>
  ''' Gets the order dataset
  ''' </summary>
  Public ReadOnly Property Order() As DsAuftrag
    Get
      Return _ds
    End Get
  End Property

  ''' <value>A Sicherungskarte to be copied</value>
  Public Property Sicherungskarte As InformationManager.Sika
    Get
      Return _sk
    End Get
    Set(value As InformationManager.Sika)
      _sk = value
      ' Assigning Nothing clears the card but keeps any order already built in _ds.
      If Not IsNothing(_sk) Then
        CreateOrder(_sk)
        Me.checkTxtBxEntries()
      End If
    End Set
  End Property

#End Region

#Region "Methods"

#Region "Event Handlers"

  ''' <summary>
  ''' One handler serves both buttons and tells them apart by control name.
  ''' </summary>
  Private Sub btnReadFromCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadFromCard.Click, btnImportSika.Click
    Dim btn As Button = CType(sender, Button)

    pbSika.Visible = False
    pbSika.Image = My.Resources.white.ToBitmap

    If btn.Name = Me.btnReadFromCard.Name Then
      Dim sikaStr As String = KartenLeser.GetSikaString()

      If Not IsNothing(sikaStr) Then
        _sk = New InformationManager.Sika(sikaStr)
      Else
        ' A failed read leaves _sk and the existing order untouched.
        Return ' Fehler beim Einlesen
      End If
        ElseIf btn.Name = Me.btnImportSika.Name Then

            If ContextSecurityHelper.MayUseSavedSikas Then
                Using SelectSikaDialog As New frmEntriesFromStoredSikas(Me._anlagennummer)
                SelectSikaDialog.ShowDialog()
                ' Any result other than OK keeps the previous card.
                If SelectSikaDialog.DialogResult <> DialogResult.OK Then
            Return
          End If
          _sk = SelectSikaDialog.Sicherungskarte
                End Using
            Else
                Return
        End If
      End If

    ' An invalid card still replaces _sk here but builds no order, so Order keeps the previous
    ' dataset.
    If Not IsNothing(_sk) AndAlso _sk.SikaOk Then
      ' Only maintenance cards change the installation number, which updates the label and the
      ' import check.
      If _sk.BU = ArtikelBu.Wartung Then
        Me.Anlagennummer = _sk.AnlagenNummer
      End If

      CreateOrder(_sk)
      checkTxtBxEntries()
    End If
  End Sub

  Private Sub CreateOrder(ByVal sika As InformationManager.Sika)
    _ds = InfoManager.Current.OrderManager.GetNewOrder(AuftragsArt.Wartung, CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)
    InfoManager.Current.OrderManager.AddNewAnlageBySiKa(_ds, sika)
    _ds.AuftragsKopf(0).Hinweis = "Sicherungskartenbeleg"
    pbSika.Image = My.Resources.Sika_ok.ToBitmap
    pbSika.Visible = True
    tslSikaString.Text = sika.SikaString
    Me.lblInstNo.Text = sika.AnlagenNummer

    btnImportSika.Enabled = False
    btnReadFromCard.Enabled = False
  End Sub

  ''' <summary>
  ''' Fails only when both boxes are empty. For example, Kommission "A" and HBN "" return True, and
  ''' neither box turns yellow.
  ''' </summary>
  Private Function checkTxtBxEntries() As Boolean
    Me.txtKommission.BackColor = Color.White
    Me.txtHBN.BackColor = Color.White

    ' This also enables sending before any card is loaded.
    Me.btnSubmit.Enabled = True

    Dim ret As Boolean
    If Me.txtKommission.Text.Length = 0 And Me.txtHBN.Text.Length = 0 Then
      If Me.txtKommission.Text.Length = 0 Then
        Me.txtKommission.BackColor = Color.LightYellow
      End If
      If Me.txtHBN.Text.Length = 0 Then
        Me.txtHBN.BackColor = Color.LightYellow
      End If
      Me.btnSubmit.Enabled = False
      ret = False
    Else : ret = True
    End If
    Return ret
  End Function

  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Clearing the dataset makes Order return Nothing to the caller after a cancel.
    _ds = Nothing
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnSubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSubmit.Click
    If Me.checkTxtBxEntries() Then
      ' With no card loaded, the order is sent without an installation.
      If IsNothing(_ds) Then
        _ds = InfoManager.Current.OrderManager.GetNewOrder(AuftragsArt.Wartung, CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)
      End If
      _ds.AuftragsKopf(0).Kommission = Me.txtKommission.Text
      _ds.AuftragsKopf(0).HBN = Me.txtHBN.Text

      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
    End If
  End Sub

  ''' <summary>
  ''' Handling TextChanged as well as Leave keeps the send button in step with every keystroke.
  ''' </summary>
  Private Sub txtBox_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtKommission.Leave, txtKommission.TextChanged, txtHBN.Leave, txtHBN.TextChanged
    checkTxtBxEntries()
  End Sub

#End Region

#End Region

End Class
