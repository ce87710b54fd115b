<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExcelVorlagen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExcelVorlagen))
        Me.cbxVorlagenName = New System.Windows.Forms.ComboBox()
        Me.LblVorlage = New System.Windows.Forms.Label()
        Me.gbxKopfdaten = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAngebotsNummer = New System.Windows.Forms.TextBox()
        Me.txtHinweis = New System.Windows.Forms.TextBox()
        Me.txtHBN = New System.Windows.Forms.TextBox()
        Me.txtSVA = New System.Windows.Forms.TextBox()
        Me.txtFuerKunde = New System.Windows.Forms.TextBox()
        Me.txtKommission = New System.Windows.Forms.TextBox()
        Me.txtSonderausfuehrung = New System.Windows.Forms.TextBox()
        Me.txtAnlagenart = New System.Windows.Forms.TextBox()
        Me.txtProfausf = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSystem = New System.Windows.Forms.TextBox()
        Me.LblHinweis = New System.Windows.Forms.Label()
        Me.lblHBN = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LblFuerKunde = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LblKommission = New System.Windows.Forms.Label()
        Me.LblAnlagenart = New System.Windows.Forms.Label()
        Me.LblProfilausf = New System.Windows.Forms.Label()
        Me.lblSystem = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAnlNr = New System.Windows.Forms.TextBox()
        Me.LblAnlNr = New System.Windows.Forms.Label()
        Me.gbxSchluessel = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtErsteSpalte = New System.Windows.Forms.TextBox()
        Me.lblSArtikel = New System.Windows.Forms.Label()
        Me.txtSArtikel = New System.Windows.Forms.TextBox()
        Me.lblBez = New System.Windows.Forms.Label()
        Me.txtSBez = New System.Windows.Forms.TextBox()
        Me.lblSobez = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblSSPos = New System.Windows.Forms.Label()
        Me.lblSSobez = New System.Windows.Forms.Label()
        Me.txtSSchlNr = New System.Windows.Forms.TextBox()
        Me.txtSSPos = New System.Windows.Forms.TextBox()
        Me.txtSobez = New System.Windows.Forms.TextBox()
        Me.lblAnz = New System.Windows.Forms.Label()
        Me.txtAnz = New System.Windows.Forms.TextBox()
        Me.gbxZylinder = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblersteZeile = New System.Windows.Forms.Label()
        Me.txtErsteZeile = New System.Windows.Forms.TextBox()
        Me.lblLB = New System.Windows.Forms.Label()
        Me.LblLA = New System.Windows.Forms.Label()
        Me.txtLB = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLA = New System.Windows.Forms.TextBox()
        Me.lblOF = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblSPos = New System.Windows.Forms.Label()
        Me.txtOF = New System.Windows.Forms.TextBox()
        Me.txtSchliessungsNummer = New System.Windows.Forms.TextBox()
        Me.txtSPos = New System.Windows.Forms.TextBox()
        Me.LblSobezZ = New System.Windows.Forms.Label()
        Me.txtSobezZ = New System.Windows.Forms.TextBox()
        Me.lblArtikel = New System.Windows.Forms.Label()
        Me.lblSobezS = New System.Windows.Forms.Label()
        Me.txtArtikel = New System.Windows.Forms.TextBox()
        Me.txtSobezS = New System.Windows.Forms.TextBox()
        Me.LblAnzS = New System.Windows.Forms.Label()
        Me.LblBez2 = New System.Windows.Forms.Label()
        Me.txtAnzS = New System.Windows.Forms.TextBox()
        Me.txtBez2 = New System.Windows.Forms.TextBox()
        Me.LblAnzZ = New System.Windows.Forms.Label()
        Me.txtAnzZ = New System.Windows.Forms.TextBox()
        Me.LblBez1 = New System.Windows.Forms.Label()
        Me.txtBez1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSpeichernUnter = New System.Windows.Forms.Button()
        Me.btnSpeichern = New System.Windows.Forms.Button()
        Me.txtTabellenblatt = New System.Windows.Forms.TextBox()
        Me.lbltabellenblatt = New System.Windows.Forms.Label()
        Me.gbxSonstiges = New System.Windows.Forms.GroupBox()
        Me.lblTabelenBlattPlus = New System.Windows.Forms.Label()
        Me.gbxKopfdaten.SuspendLayout()
        Me.gbxSchluessel.SuspendLayout()
        Me.gbxZylinder.SuspendLayout()
        Me.gbxSonstiges.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbxVorlagenName
        '
        Me.cbxVorlagenName.FormattingEnabled = True
        Me.cbxVorlagenName.Location = New System.Drawing.Point(734, 45)
        Me.cbxVorlagenName.Name = "cbxVorlagenName"
        Me.cbxVorlagenName.Size = New System.Drawing.Size(121, 21)
        Me.cbxVorlagenName.TabIndex = 1
        '
        'LblVorlage
        '
        Me.LblVorlage.AutoSize = True
        Me.LblVorlage.Location = New System.Drawing.Point(731, 19)
        Me.LblVorlage.Name = "LblVorlage"
        Me.LblVorlage.Size = New System.Drawing.Size(75, 13)
        Me.LblVorlage.TabIndex = 2
        Me.LblVorlage.Text = "Vorlagenname"
        '
        'gbxKopfdaten
        '
        Me.gbxKopfdaten.Controls.Add(Me.Label7)
        Me.gbxKopfdaten.Controls.Add(Me.txtAngebotsNummer)
        Me.gbxKopfdaten.Controls.Add(Me.txtHinweis)
        Me.gbxKopfdaten.Controls.Add(Me.txtHBN)
        Me.gbxKopfdaten.Controls.Add(Me.txtSVA)
        Me.gbxKopfdaten.Controls.Add(Me.txtFuerKunde)
        Me.gbxKopfdaten.Controls.Add(Me.txtKommission)
        Me.gbxKopfdaten.Controls.Add(Me.txtSonderausfuehrung)
        Me.gbxKopfdaten.Controls.Add(Me.txtAnlagenart)
        Me.gbxKopfdaten.Controls.Add(Me.txtProfausf)
        Me.gbxKopfdaten.Controls.Add(Me.Label8)
        Me.gbxKopfdaten.Controls.Add(Me.txtSystem)
        Me.gbxKopfdaten.Controls.Add(Me.LblHinweis)
        Me.gbxKopfdaten.Controls.Add(Me.lblHBN)
        Me.gbxKopfdaten.Controls.Add(Me.Label6)
        Me.gbxKopfdaten.Controls.Add(Me.LblFuerKunde)
        Me.gbxKopfdaten.Controls.Add(Me.Label11)
        Me.gbxKopfdaten.Controls.Add(Me.LblKommission)
        Me.gbxKopfdaten.Controls.Add(Me.LblAnlagenart)
        Me.gbxKopfdaten.Controls.Add(Me.LblProfilausf)
        Me.gbxKopfdaten.Controls.Add(Me.lblSystem)
        Me.gbxKopfdaten.Controls.Add(Me.Label1)
        Me.gbxKopfdaten.Controls.Add(Me.txtAnlNr)
        Me.gbxKopfdaten.Controls.Add(Me.LblAnlNr)
        Me.gbxKopfdaten.Location = New System.Drawing.Point(27, 19)
        Me.gbxKopfdaten.Name = "gbxKopfdaten"
        Me.gbxKopfdaten.Size = New System.Drawing.Size(429, 235)
        Me.gbxKopfdaten.TabIndex = 3
        Me.gbxKopfdaten.TabStop = False
        Me.gbxKopfdaten.Text = "Kopfdaten"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 219)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(181, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "* Wenn Feld nicht Leer, dann SVA=J"
        '
        'txtAngebotsNummer
        '
        Me.txtAngebotsNummer.Location = New System.Drawing.Point(316, 130)
        Me.txtAngebotsNummer.Name = "txtAngebotsNummer"
        Me.txtAngebotsNummer.Size = New System.Drawing.Size(69, 20)
        Me.txtAngebotsNummer.TabIndex = 8
        '
        'txtHinweis
        '
        Me.txtHinweis.Location = New System.Drawing.Point(316, 100)
        Me.txtHinweis.Name = "txtHinweis"
        Me.txtHinweis.Size = New System.Drawing.Size(69, 20)
        Me.txtHinweis.TabIndex = 8
        '
        'txtHBN
        '
        Me.txtHBN.Location = New System.Drawing.Point(316, 70)
        Me.txtHBN.Name = "txtHBN"
        Me.txtHBN.Size = New System.Drawing.Size(69, 20)
        Me.txtHBN.TabIndex = 7
        '
        'txtSVA
        '
        Me.txtSVA.Location = New System.Drawing.Point(107, 160)
        Me.txtSVA.Name = "txtSVA"
        Me.txtSVA.Size = New System.Drawing.Size(69, 20)
        Me.txtSVA.TabIndex = 5
        '
        'txtFuerKunde
        '
        Me.txtFuerKunde.Location = New System.Drawing.Point(316, 160)
        Me.txtFuerKunde.Name = "txtFuerKunde"
        Me.txtFuerKunde.Size = New System.Drawing.Size(69, 20)
        Me.txtFuerKunde.TabIndex = 9
        '
        'txtKommission
        '
        Me.txtKommission.Location = New System.Drawing.Point(316, 40)
        Me.txtKommission.Name = "txtKommission"
        Me.txtKommission.Size = New System.Drawing.Size(69, 20)
        Me.txtKommission.TabIndex = 6
        '
        'txtSonderausfuehrung
        '
        Me.txtSonderausfuehrung.Location = New System.Drawing.Point(107, 186)
        Me.txtSonderausfuehrung.Name = "txtSonderausfuehrung"
        Me.txtSonderausfuehrung.Size = New System.Drawing.Size(69, 20)
        Me.txtSonderausfuehrung.TabIndex = 4
        '
        'txtAnlagenart
        '
        Me.txtAnlagenart.Location = New System.Drawing.Point(107, 130)
        Me.txtAnlagenart.Name = "txtAnlagenart"
        Me.txtAnlagenart.Size = New System.Drawing.Size(69, 20)
        Me.txtAnlagenart.TabIndex = 4
        '
        'txtProfausf
        '
        Me.txtProfausf.Location = New System.Drawing.Point(107, 100)
        Me.txtProfausf.Name = "txtProfausf"
        Me.txtProfausf.Size = New System.Drawing.Size(69, 20)
        Me.txtProfausf.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(238, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Angebotsnr."
        '
        'txtSystem
        '
        Me.txtSystem.Location = New System.Drawing.Point(107, 70)
        Me.txtSystem.Name = "txtSystem"
        Me.txtSystem.Size = New System.Drawing.Size(69, 20)
        Me.txtSystem.TabIndex = 2
        '
        'LblHinweis
        '
        Me.LblHinweis.AutoSize = True
        Me.LblHinweis.Location = New System.Drawing.Point(238, 103)
        Me.LblHinweis.Name = "LblHinweis"
        Me.LblHinweis.Size = New System.Drawing.Size(44, 13)
        Me.LblHinweis.TabIndex = 6
        Me.LblHinweis.Text = "Hinweis"
        '
        'lblHBN
        '
        Me.lblHBN.AutoSize = True
        Me.lblHBN.Location = New System.Drawing.Point(238, 73)
        Me.lblHBN.Name = "lblHBN"
        Me.lblHBN.Size = New System.Drawing.Size(30, 13)
        Me.lblHBN.TabIndex = 6
        Me.lblHBN.Text = "HBN"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 163)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "SVA*"
        '
        'LblFuerKunde
        '
        Me.LblFuerKunde.AutoSize = True
        Me.LblFuerKunde.Location = New System.Drawing.Point(238, 163)
        Me.LblFuerKunde.Name = "LblFuerKunde"
        Me.LblFuerKunde.Size = New System.Drawing.Size(53, 13)
        Me.LblFuerKunde.TabIndex = 6
        Me.LblFuerKunde.Text = "FürKunde"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 189)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Sonderausf."
        '
        'LblKommission
        '
        Me.LblKommission.AutoSize = True
        Me.LblKommission.Location = New System.Drawing.Point(238, 43)
        Me.LblKommission.Name = "LblKommission"
        Me.LblKommission.Size = New System.Drawing.Size(62, 13)
        Me.LblKommission.TabIndex = 6
        Me.LblKommission.Text = "Kommission"
        '
        'LblAnlagenart
        '
        Me.LblAnlagenart.AutoSize = True
        Me.LblAnlagenart.Location = New System.Drawing.Point(20, 130)
        Me.LblAnlagenart.Name = "LblAnlagenart"
        Me.LblAnlagenart.Size = New System.Drawing.Size(58, 13)
        Me.LblAnlagenart.TabIndex = 6
        Me.LblAnlagenart.Text = "Anlagenart"
        '
        'LblProfilausf
        '
        Me.LblProfilausf.AutoSize = True
        Me.LblProfilausf.Location = New System.Drawing.Point(20, 103)
        Me.LblProfilausf.Name = "LblProfilausf"
        Me.LblProfilausf.Size = New System.Drawing.Size(53, 13)
        Me.LblProfilausf.TabIndex = 6
        Me.LblProfilausf.Text = "Profilausf."
        '
        'lblSystem
        '
        Me.lblSystem.AutoSize = True
        Me.lblSystem.Location = New System.Drawing.Point(20, 73)
        Me.lblSystem.Name = "lblSystem"
        Me.lblSystem.Size = New System.Drawing.Size(41, 13)
        Me.lblSystem.TabIndex = 6
        Me.lblSystem.Text = "System"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(81, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Bitte die entsprechenden Excel-Zellen eingeben"
        '
        'txtAnlNr
        '
        Me.txtAnlNr.Location = New System.Drawing.Point(107, 40)
        Me.txtAnlNr.Name = "txtAnlNr"
        Me.txtAnlNr.Size = New System.Drawing.Size(69, 20)
        Me.txtAnlNr.TabIndex = 1
        '
        'LblAnlNr
        '
        Me.LblAnlNr.AutoSize = True
        Me.LblAnlNr.Location = New System.Drawing.Point(20, 43)
        Me.LblAnlNr.Name = "LblAnlNr"
        Me.LblAnlNr.Size = New System.Drawing.Size(83, 13)
        Me.LblAnlNr.TabIndex = 4
        Me.LblAnlNr.Text = "Anlagennummer"
        '
        'gbxSchluessel
        '
        Me.gbxSchluessel.Controls.Add(Me.Label9)
        Me.gbxSchluessel.Controls.Add(Me.Label3)
        Me.gbxSchluessel.Controls.Add(Me.txtErsteSpalte)
        Me.gbxSchluessel.Controls.Add(Me.lblSArtikel)
        Me.gbxSchluessel.Controls.Add(Me.txtSArtikel)
        Me.gbxSchluessel.Controls.Add(Me.lblBez)
        Me.gbxSchluessel.Controls.Add(Me.txtSBez)
        Me.gbxSchluessel.Controls.Add(Me.lblSobez)
        Me.gbxSchluessel.Controls.Add(Me.Label13)
        Me.gbxSchluessel.Controls.Add(Me.lblSSPos)
        Me.gbxSchluessel.Controls.Add(Me.lblSSobez)
        Me.gbxSchluessel.Controls.Add(Me.txtSSchlNr)
        Me.gbxSchluessel.Controls.Add(Me.txtSSPos)
        Me.gbxSchluessel.Controls.Add(Me.txtSobez)
        Me.gbxSchluessel.Controls.Add(Me.lblAnz)
        Me.gbxSchluessel.Controls.Add(Me.txtAnz)
        Me.gbxSchluessel.Location = New System.Drawing.Point(481, 273)
        Me.gbxSchluessel.Name = "gbxSchluessel"
        Me.gbxSchluessel.Size = New System.Drawing.Size(363, 219)
        Me.gbxSchluessel.TabIndex = 4
        Me.gbxSchluessel.TabStop = False
        Me.gbxSchluessel.Text = "Schlüssel"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(62, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(233, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Bitte die entsprechenden Excel-Zeilen eingeben"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(118, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "1. Spalte"
        '
        'txtErsteSpalte
        '
        Me.txtErsteSpalte.Location = New System.Drawing.Point(173, 19)
        Me.txtErsteSpalte.Name = "txtErsteSpalte"
        Me.txtErsteSpalte.Size = New System.Drawing.Size(46, 20)
        Me.txtErsteSpalte.TabIndex = 25
        '
        'lblSArtikel
        '
        Me.lblSArtikel.AutoSize = True
        Me.lblSArtikel.Location = New System.Drawing.Point(205, 81)
        Me.lblSArtikel.Name = "lblSArtikel"
        Me.lblSArtikel.Size = New System.Drawing.Size(36, 13)
        Me.lblSArtikel.TabIndex = 6
        Me.lblSArtikel.Text = "Artikel"
        '
        'txtSArtikel
        '
        Me.txtSArtikel.Location = New System.Drawing.Point(281, 80)
        Me.txtSArtikel.Name = "txtSArtikel"
        Me.txtSArtikel.Size = New System.Drawing.Size(69, 20)
        Me.txtSArtikel.TabIndex = 30
        '
        'lblBez
        '
        Me.lblBez.AutoSize = True
        Me.lblBez.Location = New System.Drawing.Point(21, 81)
        Me.lblBez.Name = "lblBez"
        Me.lblBez.Size = New System.Drawing.Size(25, 13)
        Me.lblBez.TabIndex = 6
        Me.lblBez.Text = "Bez"
        '
        'txtSBez
        '
        Me.txtSBez.Location = New System.Drawing.Point(97, 80)
        Me.txtSBez.Name = "txtSBez"
        Me.txtSBez.Size = New System.Drawing.Size(69, 20)
        Me.txtSBez.TabIndex = 26
        '
        'lblSobez
        '
        Me.lblSobez.AutoSize = True
        Me.lblSobez.Location = New System.Drawing.Point(21, 113)
        Me.lblSobez.Name = "lblSobez"
        Me.lblSobez.Size = New System.Drawing.Size(37, 13)
        Me.lblSobez.TabIndex = 6
        Me.lblSobez.Text = "Sobez"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 172)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 13)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "SchlNr"
        '
        'lblSSPos
        '
        Me.lblSSPos.AutoSize = True
        Me.lblSSPos.Location = New System.Drawing.Point(21, 141)
        Me.lblSSPos.Name = "lblSSPos"
        Me.lblSSPos.Size = New System.Drawing.Size(32, 13)
        Me.lblSSPos.TabIndex = 6
        Me.lblSSPos.Text = "SPos"
        '
        'lblSSobez
        '
        Me.lblSSobez.AutoSize = True
        Me.lblSSobez.Location = New System.Drawing.Point(21, 111)
        Me.lblSSobez.Name = "lblSSobez"
        Me.lblSSobez.Size = New System.Drawing.Size(0, 13)
        Me.lblSSobez.TabIndex = 6
        '
        'txtSSchlNr
        '
        Me.txtSSchlNr.Location = New System.Drawing.Point(97, 171)
        Me.txtSSchlNr.Name = "txtSchlNr"
        Me.txtSSchlNr.Size = New System.Drawing.Size(69, 20)
        Me.txtSSchlNr.TabIndex = 28
        '
        'txtSSPos
        '
        Me.txtSSPos.Location = New System.Drawing.Point(97, 140)
        Me.txtSSPos.Name = "txtSSPos"
        Me.txtSSPos.Size = New System.Drawing.Size(69, 20)
        Me.txtSSPos.TabIndex = 28
        '
        'txtSobez
        '
        Me.txtSobez.Location = New System.Drawing.Point(97, 110)
        Me.txtSobez.Name = "txtSobez"
        Me.txtSobez.Size = New System.Drawing.Size(69, 20)
        Me.txtSobez.TabIndex = 27
        '
        'lblAnz
        '
        Me.lblAnz.AutoSize = True
        Me.lblAnz.Location = New System.Drawing.Point(205, 113)
        Me.lblAnz.Name = "lblAnz"
        Me.lblAnz.Size = New System.Drawing.Size(25, 13)
        Me.lblAnz.TabIndex = 6
        Me.lblAnz.Text = "Anz"
        '
        'txtAnz
        '
        Me.txtAnz.Location = New System.Drawing.Point(281, 110)
        Me.txtAnz.Name = "txtAnz"
        Me.txtAnz.Size = New System.Drawing.Size(69, 20)
        Me.txtAnz.TabIndex = 29
        '
        'gbxZylinder
        '
        Me.gbxZylinder.Controls.Add(Me.Label2)
        Me.gbxZylinder.Controls.Add(Me.lblersteZeile)
        Me.gbxZylinder.Controls.Add(Me.txtErsteZeile)
        Me.gbxZylinder.Controls.Add(Me.lblLB)
        Me.gbxZylinder.Controls.Add(Me.LblLA)
        Me.gbxZylinder.Controls.Add(Me.txtLB)
        Me.gbxZylinder.Controls.Add(Me.Label10)
        Me.gbxZylinder.Controls.Add(Me.txtLA)
        Me.gbxZylinder.Controls.Add(Me.lblOF)
        Me.gbxZylinder.Controls.Add(Me.Label12)
        Me.gbxZylinder.Controls.Add(Me.lblSPos)
        Me.gbxZylinder.Controls.Add(Me.txtOF)
        Me.gbxZylinder.Controls.Add(Me.txtSchliessungsNummer)
        Me.gbxZylinder.Controls.Add(Me.txtSPos)
        Me.gbxZylinder.Controls.Add(Me.LblSobezZ)
        Me.gbxZylinder.Controls.Add(Me.txtSobezZ)
        Me.gbxZylinder.Controls.Add(Me.lblArtikel)
        Me.gbxZylinder.Controls.Add(Me.lblSobezS)
        Me.gbxZylinder.Controls.Add(Me.txtArtikel)
        Me.gbxZylinder.Controls.Add(Me.txtSobezS)
        Me.gbxZylinder.Controls.Add(Me.LblAnzS)
        Me.gbxZylinder.Controls.Add(Me.LblBez2)
        Me.gbxZylinder.Controls.Add(Me.txtAnzS)
        Me.gbxZylinder.Controls.Add(Me.txtBez2)
        Me.gbxZylinder.Controls.Add(Me.LblAnzZ)
        Me.gbxZylinder.Controls.Add(Me.txtAnzZ)
        Me.gbxZylinder.Controls.Add(Me.LblBez1)
        Me.gbxZylinder.Controls.Add(Me.txtBez1)
        Me.gbxZylinder.Location = New System.Drawing.Point(27, 273)
        Me.gbxZylinder.Name = "gbxZylinder"
        Me.gbxZylinder.Size = New System.Drawing.Size(429, 271)
        Me.gbxZylinder.TabIndex = 4
        Me.gbxZylinder.TabStop = False
        Me.gbxZylinder.Text = "Zylinder"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(99, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Bitte die entsprechenden Excel-Spalten eingeben"
        '
        'lblersteZeile
        '
        Me.lblersteZeile.AutoSize = True
        Me.lblersteZeile.Location = New System.Drawing.Point(153, 25)
        Me.lblersteZeile.Name = "lblersteZeile"
        Me.lblersteZeile.Size = New System.Drawing.Size(42, 13)
        Me.lblersteZeile.TabIndex = 6
        Me.lblersteZeile.Text = "1. Zeile"
        '
        'txtErsteZeile
        '
        Me.txtErsteZeile.Location = New System.Drawing.Point(201, 22)
        Me.txtErsteZeile.Name = "txtErsteZeile"
        Me.txtErsteZeile.Size = New System.Drawing.Size(46, 20)
        Me.txtErsteZeile.TabIndex = 10
        '
        'lblLB
        '
        Me.lblLB.AutoSize = True
        Me.lblLB.Location = New System.Drawing.Point(240, 171)
        Me.lblLB.Name = "lblLB"
        Me.lblLB.Size = New System.Drawing.Size(20, 13)
        Me.lblLB.TabIndex = 6
        Me.lblLB.Text = "LB"
        '
        'LblLA
        '
        Me.LblLA.AutoSize = True
        Me.LblLA.Location = New System.Drawing.Point(240, 141)
        Me.LblLA.Name = "LblLA"
        Me.LblLA.Size = New System.Drawing.Size(20, 13)
        Me.LblLA.TabIndex = 6
        Me.LblLA.Text = "LA"
        '
        'txtLB
        '
        Me.txtLB.Location = New System.Drawing.Point(316, 170)
        Me.txtLB.Name = "txtLB"
        Me.txtLB.Size = New System.Drawing.Size(69, 20)
        Me.txtLB.TabIndex = 22
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(240, 197)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 13)
        Me.Label10.TabIndex = 6
        '
        'txtLA
        '
        Me.txtLA.Location = New System.Drawing.Point(316, 140)
        Me.txtLA.Name = "txtLA"
        Me.txtLA.Size = New System.Drawing.Size(69, 20)
        Me.txtLA.TabIndex = 21
        '
        'lblOF
        '
        Me.lblOF.AutoSize = True
        Me.lblOF.Location = New System.Drawing.Point(240, 111)
        Me.lblOF.Name = "lblOF"
        Me.lblOF.Size = New System.Drawing.Size(21, 13)
        Me.lblOF.TabIndex = 6
        Me.lblOF.Text = "OF"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(25, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "SchlNr"
        '
        'lblSPos
        '
        Me.lblSPos.AutoSize = True
        Me.lblSPos.Location = New System.Drawing.Point(25, 201)
        Me.lblSPos.Name = "lblSPos"
        Me.lblSPos.Size = New System.Drawing.Size(32, 13)
        Me.lblSPos.TabIndex = 6
        Me.lblSPos.Text = "SPos"
        '
        'txtOF
        '
        Me.txtOF.Location = New System.Drawing.Point(316, 110)
        Me.txtOF.Name = "txtOF"
        Me.txtOF.Size = New System.Drawing.Size(69, 20)
        Me.txtOF.TabIndex = 20
        '
        'txtSchliessungsNummer
        '
        Me.txtSchliessungsNummer.Location = New System.Drawing.Point(101, 227)
        Me.txtSchliessungsNummer.Name = "txtSchliessungsNummer"
        Me.txtSchliessungsNummer.Size = New System.Drawing.Size(69, 20)
        Me.txtSchliessungsNummer.TabIndex = 15
        '
        'txtSPos
        '
        Me.txtSPos.Location = New System.Drawing.Point(101, 200)
        Me.txtSPos.Name = "txtSPos"
        Me.txtSPos.Size = New System.Drawing.Size(69, 20)
        Me.txtSPos.TabIndex = 15
        '
        'LblSobezZ
        '
        Me.LblSobezZ.AutoSize = True
        Me.LblSobezZ.Location = New System.Drawing.Point(25, 171)
        Me.LblSobezZ.Name = "LblSobezZ"
        Me.LblSobezZ.Size = New System.Drawing.Size(44, 13)
        Me.LblSobezZ.TabIndex = 6
        Me.LblSobezZ.Text = "SobezZ"
        '
        'txtSobezZ
        '
        Me.txtSobezZ.Location = New System.Drawing.Point(101, 170)
        Me.txtSobezZ.Name = "txtSobezZ"
        Me.txtSobezZ.Size = New System.Drawing.Size(69, 20)
        Me.txtSobezZ.TabIndex = 14
        '
        'lblArtikel
        '
        Me.lblArtikel.AutoSize = True
        Me.lblArtikel.Location = New System.Drawing.Point(240, 81)
        Me.lblArtikel.Name = "lblArtikel"
        Me.lblArtikel.Size = New System.Drawing.Size(36, 13)
        Me.lblArtikel.TabIndex = 6
        Me.lblArtikel.Text = "Artikel"
        '
        'lblSobezS
        '
        Me.lblSobezS.AutoSize = True
        Me.lblSobezS.Location = New System.Drawing.Point(25, 141)
        Me.lblSobezS.Name = "lblSobezS"
        Me.lblSobezS.Size = New System.Drawing.Size(44, 13)
        Me.lblSobezS.TabIndex = 6
        Me.lblSobezS.Text = "SobezS"
        '
        'txtArtikel
        '
        Me.txtArtikel.Location = New System.Drawing.Point(316, 80)
        Me.txtArtikel.Name = "txtArtikel"
        Me.txtArtikel.Size = New System.Drawing.Size(69, 20)
        Me.txtArtikel.TabIndex = 18
        '
        'txtSobezS
        '
        Me.txtSobezS.Location = New System.Drawing.Point(101, 140)
        Me.txtSobezS.Name = "txtSobezS"
        Me.txtSobezS.Size = New System.Drawing.Size(69, 20)
        Me.txtSobezS.TabIndex = 13
        '
        'LblAnzS
        '
        Me.LblAnzS.AutoSize = True
        Me.LblAnzS.Location = New System.Drawing.Point(240, 227)
        Me.LblAnzS.Name = "LblAnzS"
        Me.LblAnzS.Size = New System.Drawing.Size(32, 13)
        Me.LblAnzS.TabIndex = 6
        Me.LblAnzS.Text = "AnzS"
        '
        'LblBez2
        '
        Me.LblBez2.AutoSize = True
        Me.LblBez2.Location = New System.Drawing.Point(25, 111)
        Me.LblBez2.Name = "LblBez2"
        Me.LblBez2.Size = New System.Drawing.Size(31, 13)
        Me.LblBez2.TabIndex = 6
        Me.LblBez2.Text = "Bez2"
        '
        'txtAnzS
        '
        Me.txtAnzS.Location = New System.Drawing.Point(316, 226)
        Me.txtAnzS.Name = "txtAnzS"
        Me.txtAnzS.Size = New System.Drawing.Size(69, 20)
        Me.txtAnzS.TabIndex = 17
        '
        'txtBez2
        '
        Me.txtBez2.Location = New System.Drawing.Point(101, 110)
        Me.txtBez2.Name = "txtBez2"
        Me.txtBez2.Size = New System.Drawing.Size(69, 20)
        Me.txtBez2.TabIndex = 12
        '
        'LblAnzZ
        '
        Me.LblAnzZ.AutoSize = True
        Me.LblAnzZ.Location = New System.Drawing.Point(240, 197)
        Me.LblAnzZ.Name = "LblAnzZ"
        Me.LblAnzZ.Size = New System.Drawing.Size(32, 13)
        Me.LblAnzZ.TabIndex = 6
        Me.LblAnzZ.Text = "AnzZ"
        '
        'txtAnzZ
        '
        Me.txtAnzZ.Location = New System.Drawing.Point(316, 196)
        Me.txtAnzZ.Name = "txtAnzZ"
        Me.txtAnzZ.Size = New System.Drawing.Size(69, 20)
        Me.txtAnzZ.TabIndex = 16
        '
        'LblBez1
        '
        Me.LblBez1.AutoSize = True
        Me.LblBez1.Location = New System.Drawing.Point(25, 81)
        Me.LblBez1.Name = "LblBez1"
        Me.LblBez1.Size = New System.Drawing.Size(31, 13)
        Me.LblBez1.TabIndex = 6
        Me.LblBez1.Text = "Bez1"
        '
        'txtBez1
        '
        Me.txtBez1.Location = New System.Drawing.Point(101, 80)
        Me.txtBez1.Name = "txtBez1"
        Me.txtBez1.Size = New System.Drawing.Size(69, 20)
        Me.txtBez1.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(478, 507)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(173, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Verbundene Zellen mit +, etwa C+F"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(478, 531)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(305, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Teilen Zellen mit  - 'Trennzeichen' und Pos, etwa sobezS= G-/0"
        '
        'btnSpeichernUnter
        '
        Me.btnSpeichernUnter.Location = New System.Drawing.Point(734, 128)
        Me.btnSpeichernUnter.Name = "btnSpeichernUnter"
        Me.btnSpeichernUnter.Size = New System.Drawing.Size(121, 23)
        Me.btnSpeichernUnter.TabIndex = 5
        Me.btnSpeichernUnter.Text = "speichern unter"
        Me.btnSpeichernUnter.UseVisualStyleBackColor = True
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Location = New System.Drawing.Point(734, 86)
        Me.btnSpeichern.Name = "btnSpeichern"
        Me.btnSpeichern.Size = New System.Drawing.Size(121, 23)
        Me.btnSpeichern.TabIndex = 5
        Me.btnSpeichern.Text = "speichern"
        Me.btnSpeichern.UseVisualStyleBackColor = True
        '
        'txtTabellenblatt
        '
        Me.txtTabellenblatt.Location = New System.Drawing.Point(82, 40)
        Me.txtTabellenblatt.Name = "txtTabellenblatt"
        Me.txtTabellenblatt.Size = New System.Drawing.Size(69, 20)
        Me.txtTabellenblatt.TabIndex = 32
        '
        'lbltabellenblatt
        '
        Me.lbltabellenblatt.AutoSize = True
        Me.lbltabellenblatt.Location = New System.Drawing.Point(6, 41)
        Me.lbltabellenblatt.Name = "lbltabellenblatt"
        Me.lbltabellenblatt.Size = New System.Drawing.Size(68, 13)
        Me.lbltabellenblatt.TabIndex = 10
        Me.lbltabellenblatt.Text = "Tabellenblatt"
        '
        'gbxSonstiges
        '
        Me.gbxSonstiges.Controls.Add(Me.lblTabelenBlattPlus)
        Me.gbxSonstiges.Controls.Add(Me.lbltabellenblatt)
        Me.gbxSonstiges.Controls.Add(Me.txtTabellenblatt)
        Me.gbxSonstiges.Location = New System.Drawing.Point(480, 19)
        Me.gbxSonstiges.Name = "gbxSonstiges"
        Me.gbxSonstiges.Size = New System.Drawing.Size(220, 100)
        Me.gbxSonstiges.TabIndex = 12
        Me.gbxSonstiges.TabStop = False
        Me.gbxSonstiges.Text = "Sonstiges"
        '
        'lblTabelenBlattPlus
        '
        Me.lblTabelenBlattPlus.AutoSize = True
        Me.lblTabelenBlattPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!)
        Me.lblTabelenBlattPlus.Location = New System.Drawing.Point(7, 54)
        Me.lblTabelenBlattPlus.Name = "lblTabelenBlattPlus"
        Me.lblTabelenBlattPlus.Size = New System.Drawing.Size(53, 12)
        Me.lblTabelenBlattPlus.TabIndex = 33
        Me.lblTabelenBlattPlus.Text = "PositionsNr"
        '
        'frmExcelVorlagen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(893, 566)
        Me.Controls.Add(Me.gbxSonstiges)
        Me.Controls.Add(Me.btnSpeichern)
        Me.Controls.Add(Me.btnSpeichernUnter)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.gbxZylinder)
        Me.Controls.Add(Me.gbxSchluessel)
        Me.Controls.Add(Me.gbxKopfdaten)
        Me.Controls.Add(Me.LblVorlage)
        Me.Controls.Add(Me.cbxVorlagenName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmExcelVorlagen"
        Me.Text = "ExcelVorlagen"
        Me.gbxKopfdaten.ResumeLayout(False)
        Me.gbxKopfdaten.PerformLayout()
        Me.gbxSchluessel.ResumeLayout(False)
        Me.gbxSchluessel.PerformLayout()
        Me.gbxZylinder.ResumeLayout(False)
        Me.gbxZylinder.PerformLayout()
        Me.gbxSonstiges.ResumeLayout(False)
        Me.gbxSonstiges.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbxVorlagenName As System.Windows.Forms.ComboBox
    Friend WithEvents LblVorlage As System.Windows.Forms.Label
    Friend WithEvents gbxKopfdaten As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHinweis As System.Windows.Forms.TextBox
    Friend WithEvents txtHBN As System.Windows.Forms.TextBox
    Friend WithEvents txtSVA As System.Windows.Forms.TextBox
    Friend WithEvents txtFuerKunde As System.Windows.Forms.TextBox
    Friend WithEvents txtKommission As System.Windows.Forms.TextBox
    Friend WithEvents txtAnlagenart As System.Windows.Forms.TextBox
    Friend WithEvents txtProfausf As System.Windows.Forms.TextBox
    Friend WithEvents txtSystem As System.Windows.Forms.TextBox
    Friend WithEvents LblHinweis As System.Windows.Forms.Label
    Friend WithEvents lblHBN As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LblFuerKunde As System.Windows.Forms.Label
    Friend WithEvents LblKommission As System.Windows.Forms.Label
    Friend WithEvents LblAnlagenart As System.Windows.Forms.Label
    Friend WithEvents LblProfilausf As System.Windows.Forms.Label
    Friend WithEvents lblSystem As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAnlNr As System.Windows.Forms.TextBox
    Friend WithEvents LblAnlNr As System.Windows.Forms.Label
    Friend WithEvents gbxSchluessel As System.Windows.Forms.GroupBox
    Friend WithEvents gbxZylinder As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblersteZeile As System.Windows.Forms.Label
    Friend WithEvents txtErsteZeile As System.Windows.Forms.TextBox
    Friend WithEvents LblLA As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLA As System.Windows.Forms.TextBox
    Friend WithEvents lblOF As System.Windows.Forms.Label
    Friend WithEvents lblSPos As System.Windows.Forms.Label
    Friend WithEvents txtOF As System.Windows.Forms.TextBox
    Friend WithEvents txtSPos As System.Windows.Forms.TextBox
    Friend WithEvents LblSobezZ As System.Windows.Forms.Label
    Friend WithEvents txtSobezZ As System.Windows.Forms.TextBox
    Friend WithEvents lblArtikel As System.Windows.Forms.Label
    Friend WithEvents lblSobezS As System.Windows.Forms.Label
    Friend WithEvents txtArtikel As System.Windows.Forms.TextBox
    Friend WithEvents txtSobezS As System.Windows.Forms.TextBox
    Friend WithEvents LblAnzS As System.Windows.Forms.Label
    Friend WithEvents LblBez2 As System.Windows.Forms.Label
    Friend WithEvents txtAnzS As System.Windows.Forms.TextBox
    Friend WithEvents txtBez2 As System.Windows.Forms.TextBox
    Friend WithEvents LblAnzZ As System.Windows.Forms.Label
    Friend WithEvents txtAnzZ As System.Windows.Forms.TextBox
    Friend WithEvents LblBez1 As System.Windows.Forms.Label
    Friend WithEvents txtBez1 As System.Windows.Forms.TextBox
    Friend WithEvents lblLB As System.Windows.Forms.Label
    Friend WithEvents txtLB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtErsteSpalte As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblSArtikel As System.Windows.Forms.Label
    Friend WithEvents txtSArtikel As System.Windows.Forms.TextBox
    Friend WithEvents lblBez As System.Windows.Forms.Label
    Friend WithEvents txtSBez As System.Windows.Forms.TextBox
    Friend WithEvents lblSSPos As System.Windows.Forms.Label
    Friend WithEvents lblSSobez As System.Windows.Forms.Label
    Friend WithEvents txtSSPos As System.Windows.Forms.TextBox
    Friend WithEvents txtSobez As System.Windows.Forms.TextBox
    Friend WithEvents lblAnz As System.Windows.Forms.Label
    Friend WithEvents txtAnz As System.Windows.Forms.TextBox
    Friend WithEvents lblSobez As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSpeichernUnter As System.Windows.Forms.Button
    Friend WithEvents btnSpeichern As System.Windows.Forms.Button
    Friend WithEvents txtTabellenblatt As System.Windows.Forms.TextBox
    Friend WithEvents lbltabellenblatt As System.Windows.Forms.Label
    Friend WithEvents gbxSonstiges As System.Windows.Forms.GroupBox
    Friend WithEvents lblTabelenBlattPlus As System.Windows.Forms.Label
    Friend WithEvents txtAngebotsNummer As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtSonderausfuehrung As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents txtSchliessungsNummer As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtSSchlNr As TextBox
End Class
