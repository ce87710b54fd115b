Imports System.Data.Common
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAbstractionLayer
Imports PRIDARIX.CyriVik.Localisation.Properties

Public Class DbLanguageManager
	Inherits LogBase

	''' <summary>
	''' Reads all languages from the specified database and returns
	''' them in a new <see cref="Languages" /> object.
	''' </summary>
	''' <param name="connectionString">The connection string to read the languages from.</param>
	''' <returns>A new <see cref="Languages" /> object containing all languages from the specified database.</returns>
	Public Function ReadLanguagesFromDatabase(connectionString As String) As Languages
		' A Nothing or empty connection string is rejected before any connection or command is
		' set up.
		ValidationHelper.CheckStringNullOrEmpty(connectionString, NameOf(connectionString))

		Dim database As DataAbstractionLayer.Database = (New DatabaseFactory).Configure(connectionString)
		Dim reader As IDataReader = Nothing
		Dim languages As New Languages()

		Try
			Dim cmd As DbCommand = database.GetStoredProcCommand("dbo.Auftrag_Sprachen_Select")

			reader = database.ExecuteReader(cmd)

			If IsDebugEnabled Then
				Log.Debug("Languages read from the database.")
			End If

			' Ordinals are looked up once, outside the loop; a missing column throws here and
			' is wrapped below.
			Dim idOrdinal = reader.GetOrdinal("ID")
			Dim bzOrdinal = reader.GetOrdinal("Bezeichnung")
			Dim isoOrdinal = reader.GetOrdinal("ISOBezeichnung")

			While reader.Read()
				' ID has no NULL check, so a NULL ID throws; the two text columns map NULL to
				' Nothing.
				Dim id As Integer = CInt(reader(idOrdinal))
				Dim bz As String = Nothing
				Dim iso As String = Nothing

				If Not reader.IsDBNull(bzOrdinal) Then bz = reader(bzOrdinal).ToString()
				If Not reader.IsDBNull(isoOrdinal) Then iso = reader(isoOrdinal).ToString()

				Dim language As New Language(id, bz, iso)
				languages.List.Add(language)
			End While

		Catch ex As Exception
			' Every failure is rethrown as a UserErrorException with the original as inner
			' exception, so no partial list is returned.
			Throw New UserErrorException(Resources.LanguagesLoadError, ex)
		Finally
			If reader IsNot Nothing Then reader.Close()
		End Try

		Return languages
	End Function

End Class
