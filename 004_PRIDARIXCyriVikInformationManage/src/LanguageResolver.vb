Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer

''' <summary>
''' Provides access to the Language context used in the current throad.
''' </summary>
Public Class LanguageResolver
    Inherits LogBase

    Private ReadOnly _connectionString As String

    Public Sub New(ByVal connectionString As String)
        ValidationHelper.CheckStringNullOrEmpty(connectionString, "connectionString")
        _connectionString = connectionString
    End Sub


    ''' <summary>
    ''' Each access creates a new manager and reads the languages from the database again.
    ''' Nothing is cached.
    ''' </summary>
    Public ReadOnly Property KnownLanguages() As Languages
        Get
            Dim manager As New DbLanguageManager
            Return manager.ReadLanguagesFromDatabase(_connectionString)
        End Get
    End Property


    ''' <summary>
    ''' Gets the current language.
    ''' </summary>
    Public Function ResolveCurrentLanguage(ByVal languageId As Integer) As Language
        If (IsDebugEnabled) Then Log.DebugFormat("Start looking for language with the id '{0}' in the database.", languageId)
        ' The lookup order is the given id, then the full culture name, then the two-letter
        ' language name. Each KnownLanguages access rereads the database, so this can take
        ' three reads.
        Dim currentLanguage As Language = KnownLanguages.Item(languageId, False)
        If (currentLanguage Is Nothing) Then
            'If no language is found with the current language id, then try to get the default language for the windows culture.
            currentLanguage = KnownLanguages.Item(My.Application.Culture.Name, False)
            ' Only this last lookup passes True; the earlier ones pass False.
            If (currentLanguage Is Nothing) Then currentLanguage = KnownLanguages.Item(My.Application.Culture.TwoLetterISOLanguageName, True)
        End If
        Return currentLanguage
    End Function

End Class
