' Shows a dialog that captures a card string typed into a text box by a reader device and decides
' whether it arrived as one fast stream or by hand. On load the state is reset and Timer3 starts;
' its tick hands over to Timer2, which reveals five picture boxes, one per tick, and closes the
' form on the sixth. Each keystroke is counted and timed, and Timer1, armed by the first key,
' judges the input once its window ends. Accepted input goes through Verarbeitung, which trims it
' into SikaString and closes the dialog; the shared functions show the dialog modally and read OK
' and SikaString afterward.
Option Explicit On
Option Strict On

Imports PRIDARIX.CyriVik.InformationManager

Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.DataAccessLayer

Imports PRIDARIX.CyriVik.ApplicationContext

Public Class KartenLeser
    Inherits CyriVikFormBase

#Region "Class Level Declarations"

    ''' <summary>
    ''' Time window in milliseconds: it is Timer1's interval after the first key and also the
    ''' longest allowed gap between the first and the last keystroke.
    ''' </summary>
    Const ZeitFenster As Integer = 2500

    Private _firstPress As Integer
    Private _lastPress As Integer
    Private _pressed As Boolean
    Private _isValidated As Boolean = False
    ''' <summary>
    ''' Number of KeyPress events since the reset; Timer1 compares it with the final text length to
    ''' tell a device stream from hand typing.
    ''' </summary>
    Private _count As Integer

    ''' <summary>
    ''' Backs OK; it is set true only in txtSika_KeyPress when the length and time checks pass, and
    ''' Timer1 can clear it again.
    ''' </summary>
    Private _isValid As Boolean = False
    Private _errTxt As String
    Private _ticker As Integer = 0
    ''' <summary>
    ''' Backs IstGepr; Verarbeitung sets it only when the trimmed string is longer than 50
    ''' characters.
    ''' </summary>
    Private _isOk As Boolean = False

    Private _sikaString As String = Nothing
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Properties"
    'Lässt sich die Prüfung bestehen
    Public ReadOnly Property OK() As Boolean
        Get
            Return _isValid
        End Get
    End Property

    Public ReadOnly Property IstGepr() As Boolean
        Get
            Return _isOk
        End Get
    End Property


    'Fehlerbeschreibung, falls OK = False
    Public ReadOnly Property ErrDescr() As String
        Get
            Return _errTxt
        End Get
    End Property


    Public ReadOnly Property SikaString() As String
        Get
            Return _sikaString
        End Get
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns the trimmed string after the modal dialog closes, or Nothing when the input was
    ''' rejected.
    ''' </summary>
    Public Shared Function GetSikaString() As String
        Using live As New KartenLeser
            live.ShowDialog()
            If live.OK Then
                Return live.SikaString
            Else
                Return Nothing
            End If
        End Using
    End Function


    ''' <summary>
    ''' On acceptance writes the string into the row's SiKaString column and returns True; on
    ''' rejection the row is left unchanged and False is returned.
    ''' </summary>
    Public Shared Function AddSikaToOrder(ByVal sikaRow As DataAccessLayer.DsAuftrag.SikaStringsRow) As Boolean
        Using live As New KartenLeser
            live.ShowDialog()
            If live.OK Then
                sikaRow.SiKaString = live.SikaString
                Return True
            Else
                Return False
            End If
        End Using
    End Function

#End Region



#Region "Formevents"

    Private Sub KartenLeser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Tastaturlesen()
    End Sub

    'Für Streams
    Private Sub txtSika_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSika.KeyPress
        _count += 1

        If Not _isValidated Then
            ' The first key stamps the start time and arms Timer1 for one window; every later key
            ' only updates the end time.
            If Not _pressed Then
                'Zeitpunkt des Tastendruckes speichern
                _firstPress = Environment.TickCount
                _pressed = True
                Timer1.Interval = ZeitFenster
                Timer1.Start()
            Else
                _lastPress = Environment.TickCount
            End If

            'wenn string richtige laenge hat dann pruefen
            If txtSika.Text.Length > 50 Then
                ' KeyPress fires before the key's character is added to Text, so this runs once
                ' the box already holds 51 characters. Example: first key at tick 1000 and this
                ' key at tick 1900 give diff 900, which is within 2500, so the input is valid.
                Dim diff As Integer

                diff = _lastPress - _firstPress
                If diff <= ZeitFenster Then
                    'gültig
                    _isValid = True
                Else
                    'ungültig
                    _isValid = False
                End If
                'wir haben geprüft
                _isValidated = True
            End If

        End If
    End Sub


    ''' <summary>
    ''' Stops all three timers so no further tick runs while closing, then stores the trimmed text
    ''' and closes.
    ''' </summary>
    Private Sub Verarbeitung()
        Me.Timer1.Stop()
        Me.Timer2.Stop()
        Me.Timer3.Stop()

        _sikaString = Me.TrimSikaString(Me.txtSika.Text)

        If _sikaString.Length > 50 Then
            _isOk = True
        Else
            _isOk = False
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets every flag, counter and indicator before a read; Timer3 then starts the countdown and
    ''' focuses the box.
    ''' </summary>
    Private Sub Tastaturlesen()
        _isValidated = False
        _isValid = False
        _pressed = False
        _isOk = False

        Me.txtSika.Text = ""
        Me.lblSikaString.Text = ""
        Me.lblSikaString.BackColor = Nothing
        _count = 0
        _errTxt = ""
        _ticker = 0

        Me.PictureBox1.Visible = False
        Me.PictureBox2.Visible = False
        Me.PictureBox3.Visible = False
        Me.PictureBox4.Visible = False
        Me.PictureBox5.Visible = False
        Me.txtSika.Enabled = True

        Me.Timer3.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Keys that add no character still raise KeyPress, so a count more than two away from the
        ' length rejects the input; for example 64 events for 60 characters differ by 4 and fail.
        Me.Timer1.Stop()
        'Anhand der Anzahl der Ereignisse die bei Stream durch das Gerät auftreten, wird
        'entschieden, ob wir eine Stream oder Tastatur verarbeiten
        If Math.Abs(Me.txtSika.Text.Length - _count) > 2 Then
            _isValid = False
        ElseIf Me.txtSika.Text.Length <= 50 Then
            _isValid = False
        End If

        If _isValid Then
            Me.lblSikaString.Text = Me.txtSika.Text.Trim("%"c)
            Me.lblSikaString.BackColor = System.Drawing.Color.Green
            Verarbeitung()
        Else
            Me.lblSikaString.Text = _errTxt
            Me.lblSikaString.BackColor = System.Drawing.Color.Red
        End If

        ' The box is cleared and disabled either way, so further keys are ignored until the form
        ' closes.
        Me.txtSika.Text = ""
        Me.txtSika.Enabled = False
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        _ticker += 1

        Select Case _ticker
            Case 1
                Me.PictureBox1.Visible = True

            Case 2
                Me.PictureBox2.Visible = True

            Case 3
                Me.PictureBox3.Visible = True

            Case 4
                Me.PictureBox4.Visible = True

            Case 5
                Me.PictureBox5.Visible = True

            ' On the sixth tick the read ends: valid input is processed, otherwise IstGepr stays
            ' false before closing.
            Case 6
                Me.Timer2.Stop()
                _isValidated = True
                If _isValid Then
                    Verarbeitung()
                Else
                    _isOk = False
                End If
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Single-shot delay: starts the countdown and puts focus in the box so device keystrokes land
    ''' there.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Me.Timer3.Stop()
        Me.Timer2.Start()
        Me.txtSika.Focus()
    End Sub
#End Region

#Region "Transform String"
    ''' <summary>
    ''' Trims % and _ from both ends, keeps at most the first 76 characters, trims again because the
    ''' cut can expose new edge characters, then optionally swaps uppercase Y and Z. Example:
    ''' "%__ABZY__%" becomes "__ABZY__", then "ABZY", and with the setting on "ABYZ".
    ''' </summary>
    Private Function TrimSikaString(ByVal orgSikaString As String) As String
        Dim strOrg As String = orgSikaString
        'am anfang und am ende % und _ draussen, wenn welche da sind
        strOrg = strOrg.Trim("%"c)
        strOrg = strOrg.Trim("_"c)

        'auf die relevanten zeichen schmeissen
        If strOrg.Length > 76 Then
            strOrg = strOrg.Substring(0, 76)
        End If

        'am anfang und am ende % und _ draussen, wenn welche da sind
        strOrg = strOrg.Trim("%"c)
        strOrg = strOrg.Trim("_"c)

        If CyriVikConfig.Current.UserConfiguration.TranslateEngSikastring = True Then
            Dim x As Integer
            Dim newstring As String = String.Empty
            For x = 0 To strOrg.Length - 1
                If strOrg(x) = "Z" Then
                    newstring = newstring & "Y"
                ElseIf strOrg(x) = "Y" Then
                    newstring = newstring & "Z"
                Else
                    newstring = newstring & strOrg(x)
                End If
            Next
            strOrg = newstring
        End If

        Return strOrg
    End Function
#End Region

End Class
