' Checks and wraps lines read from an order file. KwdHeader accepts a header line only when fixed
' fields hold exact expected values and field 4 parses as a date, which it keeps as CreateDate.
' SposPositionsCollection holds a list of lines under a text key built from an installation number
' and a parsed SPos. Both address GenericFileLine fields by zero-based index. Every rejected field
' is reported as a UserErrorException that names the value, its index and the raw line.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports System.Globalization

Public Class KwdHeader

#Region " Felder "
    Public ReadOnly CreateDate As DateTime
#End Region

#Region " Konstruktor "

    ''' <summary>
    ''' erzeugt e neue Instanz
    ''' </summary>
    ''' <param name="line"></param>
    Public Sub New(line As GenericFileLine)

        Common.Logging.Helper.ValidationHelper.CheckObjectIsNotNull(line, "line")

        ' Indexes 3, 5 and 6 are not checked, and fields 15 and 16 must be empty strings.
        CheckValue(line, 0, "O")
        CheckValue(line, 1, "KWD")
        CheckValue(line, 2, "1")
        CheckValue(line, 7, "1")
        CheckValue(line, 8, "1")
        CheckValue(line, 9, "1")
        CheckValue(line, 10, "701")
        CheckValue(line, 11, "103")
        CheckValue(line, 12, "601")
        CheckValue(line, 13, "512")
        CheckValue(line, 14, "403")
        CheckValue(line, 15, "")
        CheckValue(line, 16, "")

        ' Field 4 must be year, month and day with no separators. A failed parse raises the same
        ' error resource as a wrong fixed value.
        If (Not (DateTime.TryParseExact(line.Fields(4), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, CreateDate))) Then
            Throw New Common.Exceptions.UserErrorException(String.Format(Resources.KWD_UnknownField, line.Fields(4), 4, line.OriginalLine))

        End If

    End Sub

#End Region

#Region " Private "
    ''' <summary>
    ''' The first mismatch throws, so later fields are never checked and the error names only that
    ''' one field.
    ''' </summary>
    Private Shared Sub CheckValue(line As GenericFileLine, index As Integer, expectedValue As String)

        If line.Fields(index) <> expectedValue Then
            Throw New Common.Exceptions.UserErrorException(String.Format(Resources.KWD_UnknownField, line.Fields(index), index, line.OriginalLine))

        End If

    End Sub

#End Region

End Class

Public Class SposPositionsCollection

#Region " Felder "

    Public ReadOnly InstallationNumber As String = Nothing
    Public ReadOnly SPos As Common.Logging.Helper.SPos = Nothing
    Public ReadOnly Lines As New List(Of GenericFileLine)

    Private _key As String = Nothing

#End Region

#Region " Konstruktoren "

    ''' <summary>
    ''' A null or empty argument leaves its field Nothing. The key is still computed, so ToString
    ''' never returns Nothing.
    ''' </summary>
    Public Sub New(anlNummer As String, sposText As String)

        If Not String.IsNullOrEmpty(anlNummer) Then
            InstallationNumber = anlNummer
        End If

        If Not String.IsNullOrEmpty(sposText) Then
            SPos = Common.Logging.Helper.SPos.Parse(sposText)
        End If

        CalculateKey()

    End Sub

#End Region

#Region " Private "

    ''' <summary>
    ''' The key is the installation number, a slash, then the SPos text, and either part may be
    ''' absent. For example, number "A7" with no SPos gives "A7/", and neither part gives "/".
    ''' </summary>
    Private Sub CalculateKey()

        _key = Nothing

        If InstallationNumber IsNot Nothing Then
            _key = InstallationNumber
        End If
        _key += "/"
        If SPos IsNot Nothing Then
            _key += SPos.ToString
        End If

    End Sub

#End Region

#Region " Overrides "

    Public Overrides Function ToString() As String
        Return _key
    End Function

#End Region

End Class
