Imports System.Globalization
Imports System.IO

' Stand-in for Gnet.SerialClient, the client of the security-card reader device on a serial port.
' The device can't be had here. Each port is a text file <port>.txt in the folder that the
' environment variable GNET_DEVICE_DIR names (default: %APPDATA%\Gnet); each line is one record
' as the device keeps it: the swipe date (ISO 8601), a tab, the card's track 1. The file's first
' line may be "password<TAB><pw>": then Login takes only that password.
Namespace Gnet
    Public Class SerialClient

        Private Const PasswordKey As String = "password"
        Private ReadOnly _portName As String
        Private _loggedIn As Boolean

        Public Sub New(portName As String)
            _portName = portName
        End Sub

        Public Shared ReadOnly Property DeviceFolder As String
            Get
                Dim dir = Environment.GetEnvironmentVariable("GNET_DEVICE_DIR")
                If String.IsNullOrEmpty(dir) Then dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Gnet")
                Return dir
            End Get
        End Property

        ''' <summary>The ports that a device answers on.</summary>
        Public Shared Function GetPortNames() As String()
            If Not Directory.Exists(DeviceFolder) Then Return New String() {}
            Return Directory.GetFiles(DeviceFolder, "*.txt").Select(Function(f) Path.GetFileNameWithoutExtension(f)).OrderBy(Function(n) n).ToArray()
        End Function

        Public Property IsConnected As Boolean

        Private ReadOnly Property DeviceFile As String
            Get
                Return Path.Combine(DeviceFolder, _portName & ".txt")
            End Get
        End Property

        Public Sub Connect()
            If String.IsNullOrEmpty(_portName) OrElse Not File.Exists(DeviceFile) Then
                Throw New IOException(String.Format("No device answers on port '{0}'.", _portName))
            End If
            IsConnected = True
        End Sub

        Public Sub Disconnect()
            _loggedIn = False
            IsConnected = False
        End Sub

        Public Sub Login(password As String)
            CheckConnected()
            Dim lines = File.ReadAllLines(DeviceFile)
            If lines.Length > 0 AndAlso lines(0).StartsWith(PasswordKey & vbTab) AndAlso lines(0).Substring(PasswordKey.Length + 1) <> password Then
                Throw New UnauthorizedAccessException("The device refused the password.")
            End If
            _loggedIn = True
        End Sub

        Public Sub Logout()
            _loggedIn = False
        End Sub

        Public Function GetNumberOfRecords() As Integer
            Return RecordLines().Count
        End Function

        Public Function ReadRecordByNumber(number As Integer) As Record
            Dim lines = RecordLines()
            If number < 0 OrElse number >= lines.Count Then Throw New ArgumentOutOfRangeException(NameOf(number))
            Dim parts = lines(number).Split(New Char() {ControlChars.Tab}, 2)
            If parts.Length < 2 Then Throw New InvalidDataException(String.Format("Record {0} is damaged.", number))
            Dim recordDate = DateTime.Parse(parts(0), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
            Return New Record(number, recordDate, parts(1))
        End Function

        Public Sub DeleteAllRecords()
            RecordLines()
            Dim lines = File.ReadAllLines(DeviceFile)
            File.WriteAllLines(DeviceFile, lines.Where(Function(l) l.StartsWith(PasswordKey & vbTab)).ToArray())
        End Sub

        Private Function RecordLines() As List(Of String)
            CheckConnected()
            If Not _loggedIn Then Throw New InvalidOperationException("Not logged in to the device.")
            Return File.ReadAllLines(DeviceFile).Where(Function(l) l.Length > 0 AndAlso Not l.StartsWith(PasswordKey & vbTab)).ToList()
        End Function

        Private Sub CheckConnected()
            If Not IsConnected Then Throw New InvalidOperationException(String.Format("Port '{0}' is not connected.", _portName))
        End Sub

    End Class
End Namespace
