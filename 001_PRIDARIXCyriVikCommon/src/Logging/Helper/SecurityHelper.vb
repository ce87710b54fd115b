Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Cryptography
Imports System.StringComparer
Imports System.Security.Principal
Imports log4net

Namespace Logging.Helper
''' <summary>
''' Stellt Hilfsmethoden für Sicherheitsfunktionen bereit.
''' </summary>
Public Class SecurityHelper
    Private Shared _Log As ILog = LoggingManager.GetLogger(GetType(SecurityHelper))

    ''' <summary>
    ''' Berechnet den Hash für eine Zeichenfolge.
    ''' </summary>
    ''' <param name="str">Zeichenfolge, für die ein Hash berechnet werden soll.</param>
    ''' <returns>Hashwert der Zeichenfolge</returns>
    ''' <remarks>Es wird der MD5-Algorithmus verwendet.</remarks>
    Public Shared Function ComputeHash(str As String) As String
        If String.IsNullOrEmpty(str) Then Return String.Empty
        Return ComputeHash(System.Text.Encoding.UTF8.GetBytes(str))
    End Function

    ''' <summary>
    ''' Berechnet den Hash für ein Byte-Array.
    ''' </summary>
    ''' <param name="bytes">Daten, für die ein Hash berechnet werden soll.</param>
    ''' <returns>Hashwert der Daten</returns>
    ''' <remarks>Es wird der MD5-Algorithmus verwendet.</remarks>
    Public Shared Function ComputeHash(bytes As Byte()) As String
        Return Convert.ToBase64String(MD5.Create().ComputeHash(bytes))
    End Function

    ''' <summary>
    ''' Gibt an, ob der aktuelle Benutzer Administratorenrechte besitzt.
    ''' </summary>
    ''' <returns>Wenn der Benutzer Administratorenrechte besitzt, true, andernfalls false.</returns>
    Public Shared ReadOnly Property IsCurrentUserAdmin() As Boolean
        Get
            Try
                Dim id As WindowsIdentity = WindowsIdentity.GetCurrent()
                Dim principal As New WindowsPrincipal(id)

                Return principal.IsInRole(WindowsBuiltInRole.Administrator)
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Berechnet einen Aktivierungsschlüssel basierend auf der übergebenen Kundennummer.
    ''' </summary>
    ''' <param name="customerId">Der Kundenname.</param>
    ''' <param name="installationId">Die eindeutige Identifikationsnummer der Installation.</param>
    ''' <returns>Errechneter Aktivierungsschlüssel.</returns>
    ''' <remarks>
    ''' <list type="number">
    ''' <item>Die Groß-/Kleinschreibung der Kunden- und Installationsdaten wird ignoriert.</item>
    ''' <item>Für die Aktivierung wird TripleDES verwendet.<para/>
    ''' Als Init-Vektor wird dazu ein Array von Nullbytes verwendet.</item>
    ''' <item>Resultat ist die Base64-Kodierung der verschlüsselten Kundennummer; der Schlüssel wird aus der Installations-ID abgeleitet.</item>
    ''' </list>
    ''' </remarks>
    Public Shared Function CalculateActivationKey(ByVal customerId As String, ByVal installationId As Guid) As String
        If String.IsNullOrEmpty(customerId) OrElse installationId = Guid.Empty Then
            Return String.Empty
        End If

        Dim cid As String = customerId.ToLower()
        Dim iid As String = installationId.ToString().ToLower()

        ' Kryptografie
        Dim des As New TripleDESCryptoServiceProvider()
        ' Kein Init Vektor
        des.IV = New Byte(7) {}
        ' Über die Installations-ID wird der Schlüssel gebildet.
        Dim pdb As New PasswordDeriveBytes(iid, New Byte(0) {})
        des.Key = pdb.CryptDeriveKey("RC2", "MD5", 128, New Byte(7) {})

        Using ms As New MemoryStream(cid.Length * 2)
            Using cs As New CryptoStream(ms, des.CreateEncryptor(), CryptoStreamMode.Write)
                ' Die Kundennummer wird verschlüsselt.
                Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(cid)
                cs.Write(bytes, 0, bytes.Length)
                cs.FlushFinalBlock()

                ' Das Ergebnis wird base64-kodiert und zurückgegeben
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
    End Function


End Class
End Namespace
