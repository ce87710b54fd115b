''' <summary>
''' Splits a fixed-layout QR code string into AnlNummer, PositionsTyp, Marking and a two-letter
''' CreateDate, all within the constructor. A failed parse does not throw. Callers check
''' CorrectCliqQrcode and read Fehlertext instead. HerstellDatum turns CreateDate into the first day
''' of a month on each read, falling back to Date.MinValue. The two DataRow properties only carry
''' rows a caller attaches, and the shared properties give property names as strings.
''' </summary>
<Serializable()>
Public Class QrCodeInfo
    ''' <summary>
    ''' Holds the raw input as given, so it is Nothing when the constructor got Nothing, even though
    ''' the field starts as String.Empty.
    ''' </summary>
    Private _QrCodeString As String = String.Empty
    Public Property QrCodeString() As String
        Get
            Return _QrCodeString
        End Get
        Set(value As String)
            _QrCodeString = value
        End Set
    End Property

    Private _AnlNummer As String = String.Empty
    Public Property AnlNummer() As String
        Get
            Return _AnlNummer
        End Get
        Set(value As String)
            _AnlNummer = value
        End Set
    End Property

    Private _PositionsTyp As String = String.Empty
    Public Property PositionsTyp() As String
        Get
            Return _PositionsTyp
        End Get
        Set(value As String)
            _PositionsTyp = value
        End Set
    End Property

    Private _Marking As String = String.Empty
    Public Property Marking() As String
        Get
            Return _Marking
        End Get
        Set(value As String)
            _Marking = value
        End Set
    End Property


    ''' <summary>
    ''' Only the constructor writes this, as two upper-case characters on success. After a failed
    ''' parse it stays empty, and HerstellDatum then falls into its Catch.
    ''' </summary>
    Private _CreateDate As String = String.Empty
    Public ReadOnly Property CreateDate() As String
        Get
            Return _CreateDate
        End Get
    End Property

    ''' <summary>
    ''' Only length is checked, so any input of 19 or more characters, whatever its content, sets
    ''' this to True.
    ''' </summary>
    Private _CorrectCliqQrcode As Boolean = False
    Public ReadOnly Property CorrectCliqQrcode() As Boolean
        Get
            Return _CorrectCliqQrcode
        End Get
    End Property

    ''' <summary>
    ''' Stays empty after a successful parse; otherwise it holds the message of the exception that
    ''' stopped it.
    ''' </summary>
    Private _Fehlertext As String = String.Empty
    Public ReadOnly Property Fehlertext() As String
        Get
            Return _Fehlertext
        End Get
    End Property

    Public ReadOnly Property HerstellDatum() As Date
        Get
            Try
                Dim monat As Integer
                Dim jahr As Integer
                ' Asc("A") is 65, so month letters A to L give 1 to 12 and year letter A gives
                ' 2014. "CB" is March 2015.
                monat = Asc(CreateDate.Substring(0, 1)) - 64
                ' Characters below "A" are not rejected for the year: a digit "0" (code 48) gives
                ' 48 - 65 + 2014 = 1997, which is below 2028 and is returned as is.
                jahr = Asc(CreateDate.Substring(1, 1)) - 65 + 2014
                ' Years after 2028 move back 26, so "Q" gives 2004 instead of 2030.
                If jahr > 2028 Then jahr = jahr - 26

                ' The day is always 1, so the result carries only month and year.
                Return New Date(jahr, monat, 1)
            Catch ex As Exception
                ' A short CreateDate or a month letter past L lands here. Nothing for a Date
                ' is Date.MinValue.
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Nothing in this class sets this, so it stays Nothing until a caller assigns a row.
    ''' </summary>
    Private _TdbInstallationLinesRow As DataRow

    Public Property TdbInstallationLinesRow() As DataRow
        Get
            Return _TdbInstallationLinesRow
        End Get
        Set(value As DataRow)
            _TdbInstallationLinesRow = value
        End Set
    End Property

    Private _SPL_PositionRow As DataRow
    Public Property SPL_PositionRow() As DataRow
        Get
            Return _SPL_PositionRow
        End Get
        Set(value As DataRow)
            _SPL_PositionRow = value
        End Set
    End Property

    ''' <summary>
    ''' Layout: characters 0-7 are AnlNummer, 8 is PositionsTyp, 9-16 are Marking (trimmed) and
    ''' 17-18 are CreateDate; later characters are ignored. Input under 19 characters or Nothing
    ''' sets CorrectCliqQrcode to False and puts the exception text in Fehlertext. QrCodeString
    ''' and any fields set before the failing Substring keep their values.
    ''' </summary>
    Public Sub New(ByVal qrCode As String)
        QrCodeString = qrCode
        Try
            ' The Substring calls run in order, so with a 12-character input AnlNummer and
            ' PositionsTyp are set and Marking stays empty when Substring(9, 8) throws.
            AnlNummer = qrCode.Substring(0, 8).ToUpper
            PositionsTyp = qrCode.Substring(8, 1).ToUpper
            ' Trim runs before ToUpper, so a marking padded with spaces, such as "ab12" plus four
            ' spaces, is stored as the four characters "AB12".
            Marking = qrCode.Substring(9, 8).Trim().ToUpper
            _CreateDate = qrCode.Substring(17, 2).ToUpper
            ' Set last inside the Try, so it becomes True only after every Substring above has
            ' succeeded.
            _CorrectCliqQrcode = True
        Catch ex As Exception
            _CorrectCliqQrcode = False
            _Fehlertext = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' These shared properties return property names as plain strings.
    ''' </summary>
    Private Shared _QrCodeStringPropertyName As String = "QrCodeString"

    Public Shared ReadOnly Property QrCodeStringPropertyName() As String
        Get
            Return _QrCodeStringPropertyName
        End Get
    End Property

    Private Shared _AnlNummerPropertyName As String = "AnlNummer"

    Public Shared ReadOnly Property AnlNummerPropertyName() As String
        Get
            Return _AnlNummerPropertyName
        End Get
    End Property

    Private Shared _PositionsTypPropertyName As String = "PositionsTyp"

    Public Shared ReadOnly Property PositionsTypPropertyName() As String
        Get
            Return _PositionsTypPropertyName
        End Get
    End Property

    Private Shared _MarkingPropertyName As String = "Marking"

    Public Shared ReadOnly Property MarkingPropertyName() As String
        Get
            Return _MarkingPropertyName
        End Get
    End Property

    Private Shared _CreateDatePropertyName As String = "CreateDate"

    Public Shared ReadOnly Property CreateDatePropertyName() As String
        Get
            Return _CreateDatePropertyName
        End Get
    End Property

    Private Shared _HerstellDatumPropertyName As String = "HerstellDatum"

    Public Shared ReadOnly Property HerstellDatumPropertyName() As String
        Get
            Return _HerstellDatumPropertyName
        End Get
    End Property

    Private Shared _FehlertextPropertyName As String = "Fehlertext"

    Public Shared ReadOnly Property FehlertextPropertyName() As String
        Get
            Return _FehlertextPropertyName
        End Get
    End Property

    Private Shared _TDBArtikelPropertyName As String = "TDBArtikel"

    Public Shared ReadOnly Property TDBArtikelPropertyName() As String
        Get
            Return _TDBArtikelPropertyName
        End Get
    End Property

End Class
