Imports System.IO
Imports System.Diagnostics.CodeAnalysis

''' <summary>
''' Bereitet die Schlüssel für import aus WELRERIO auf
''' </summary>
Public Class SettingsImport

#Region " Felder "

    ''' <summary>
    ''' The default path lies below the user's local application data. A non-empty path passed
    ''' to the constructor replaces it.
    ''' </summary>
    Private _pfad As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "PRIDARIX GmbH\PRIDARIX Matrix\Settings.xml")
    Private _dsOldSettings As DataSet = Nothing

    Private _SettingsGefunden As Boolean = False
#End Region

#Region "Konstruktor"

    ''' <summary>
    ''' Standard-Konstruktor
    ''' </summary>
    Public Sub New()

        Me.New(Nothing)

    End Sub

    Public Sub New(SettingPath As String)

        If Not IsNothing(SettingPath) Then
            If SettingPath.Length <> 0 Then
                _pfad = SettingPath
            End If

        End If

        If (Not File.Exists(_pfad)) Then
            _SettingsGefunden = False
        End If

        ' The first read of dsOldSettings loads the file. A missing file yields an empty
        ' DataSet rather than Nothing.
        If (IsNothing(Me.dsOldSettings)) Then
            _SettingsGefunden = False
        End If

        ' A missing file ends here with no settings found.
        If (Me.dsOldSettings.Tables.Count = 0) Then
            _SettingsGefunden = False
            Return
        End If

        If (Me.dsOldSettings.Tables(0).Rows.Count = 0) Then
            _SettingsGefunden = False
        End If

        ' Once any table was read, a table named "SetTab" must exist, or no settings are found.
        If (IsNothing(Me.dsOldSettings.Tables("SetTab"))) Then
            _SettingsGefunden = False
            Return
        End If

        If (Me.dsOldSettings.Tables("SetTab").Rows.Count > 0) Then
            _SettingsGefunden = True
        End If


    End Sub
#End Region

#Region " Eigenschaften "

    ''' <summary>
    ''' Die Einstellungen aus der alten Settings.xml
    ''' </summary>
    Private ReadOnly Property dsOldSettings() As DataSet
        Get
            ' The settings are loaded once and cached. When the file is missing, the empty
            ' DataSet is cached and the file is never read again.
            If IsNothing(_dsOldSettings) Then

                _dsOldSettings = New DataSet()

                If File.Exists(_pfad) Then
                    _SettingsGefunden = True
                    _dsOldSettings.ReadXml(_pfad)

                Else
                    _SettingsGefunden = False

                End If

            End If

            Return Me._dsOldSettings
        End Get

    End Property

    ''' <summary>
    ''' Zeigt an ob die alte Settings.xml existiert 
    ''' </summary>
    Public ReadOnly Property SettingsXMLgefunden() As Boolean
        Get
            Return _SettingsGefunden
        End Get

    End Property

#End Region

#Region " Funktionen "


    ''' <summary>
    ''' holt den Wert des angegebnen Keys aus der Settings.xml, wenn die Settings.xml nicht existiert, wird der Default-Wert zurückgegeben
    ''' </summary>
    ''' <param name="Key">Key</param>
    ''' <param name="DefaultValue">Default - Wert</param>
    Public Function [GetSetting]([Key] As String, DefaultValue As String) As String
        If (IsNothing(Key)) Then
            Return DefaultValue
        End If

        If (Key.Length = 0) Then
            Return DefaultValue
        End If

        If (IsNothing(Me.dsOldSettings)) Then
            Return DefaultValue
        End If

        If (Me.dsOldSettings.Tables.Count = 0) Then
            Return DefaultValue
        End If

        If (Me.dsOldSettings.Tables(0).Rows.Count = 0) Then
            Return DefaultValue
        End If

        If (Me.dsOldSettings.Tables("SetTab").Rows.Count = 0) Then
            Return DefaultValue
        End If

        ' Single quotes are doubled for the DataTable filter, so O'Neil becomes 'O''Neil'.
        Dim SetKeys() As DataRow = Me.dsOldSettings.Tables(0).Select("Key='" & Key.Replace("'", "''") & "'")

        ' A missing key or a key found more than once yields the default.
        If (SetKeys.GetLength(0) <> 1) Then
            Return DefaultValue
        End If

        Return SetKeys(0)("Value").ToString()

    End Function


#End Region

End Class
