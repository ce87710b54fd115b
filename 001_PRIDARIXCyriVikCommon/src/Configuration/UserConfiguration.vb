' Exposes one user's settings as typed properties over the string-keyed store inherited from
' ConfigurationBase. Each getter calls GetValue with a key and a default, and each setter calls
' SetValue, mostly with the value turned into text. Nothing touches disk until Load or Save is
' called on the base, except the three job-timestamp setters at the end, which save the whole file
' at once. GetValue records the default when a key is missing, so reading a property also adds its
' key, and a later Save writes defaults for every setting that was read. A few getters do more
' than read: NextOrderNumber advances a counter, MainWindowRectangle and MainWindowState adjust
' what they return, and the thumbprint getter fills in a built-in value.
Option Infer Off

Imports System.Drawing
Imports System.ComponentModel

Namespace Configuration
Public Class UserConfiguration
	Inherits ConfigurationBase

#Region "Ctor"

	''' <summary>
	''' Runs the base parameterless constructor, which turns logging on. The store stays empty until
	''' Load is called, so until then every getter returns its default.
	''' </summary>
	Public Sub New(ByVal fileName As String)
		MyBase.FileName = fileName
	End Sub

	''' <summary>
	''' With withLogging False the base never fetches a logger, and every log call in Load and Save
	''' is skipped by its flag.
	''' </summary>
	Public Sub New(ByVal fileName As String, ByVal withLogging As Boolean)
		MyBase.New(withLogging)
		MyBase.FileName = fileName
	End Sub

	''' <summary>
	''' Builds a second instance bound to the same file and copies every key into it, with nested
	''' sections rebuilt as new dictionaries. Adding or removing keys on the clone does not affect
	''' this instance. The clone always has logging on, because it is built with the one-argument
	''' constructor.
	''' </summary>
	Public Function Clone() As UserConfiguration
		Dim clonedInstance As New UserConfiguration(MyBase.FileName)
		Me.CloneInternal(clonedInstance)

		Return clonedInstance
	End Function

#End Region 'Ctor

#Region "General"

	''' <summary>
	''' Returns -1 and records it until a language is set. After Load the value is text that
	''' GetValue converts back to Integer.
	''' </summary>
	Public Property LanguageID() As Integer
		Get
			Return MyBase.GetValue("Language", -1)
		End Get
		Set(ByVal value As Integer)
			MyBase.SetValue("Language", value.ToString())
		End Set
	End Property

	Public Property UserLoginName() As String
		Get
			Return MyBase.GetValue("UserLoginName", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("UserLoginName", value)
		End Set
	End Property

	''' <summary>
	''' The default 3 stays in the store as an Integer object until the setter replaces it with
	''' text. GetValue turns either form back into an Integer.
	''' </summary>
	Public Property DefaultOrderType() As Integer 'Orders.AuftragType
		Get
			Return MyBase.GetValue("DefaultOrderType", 3)
		End Get
		Set(ByVal value As Integer)
			MyBase.SetValue("DefaultOrderType", value.ToString())
		End Set
	End Property

	''' <summary>
	''' Booleans are written as "True" or "False" by ToString and converted back by GetValue. Stored
	''' text that does not convert makes the getter return the default instead of throwing.
	''' </summary>
	Public Property ExcelExportDefaultOpenNewFile() As Boolean
		Get
			Return MyBase.GetValue("ExcelExportDefaultOpenNewFile", True)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("ExcelExportDefaultOpenNewFile", value.ToString())
		End Set
	End Property

	''' <summary>
	''' Here and in the next two properties, the stored key carries "Show" while the property name
	''' does not, so the key string is what appears in the file.
	''' </summary>
	Public Property ViewMenuColumnsSobezZ() As Boolean
		Get
			Return MyBase.GetValue("ViewMenuColumnsShowSobezZ", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("ViewMenuColumnsShowSobezZ", value.ToString())
		End Set
	End Property

	Public Property ViewMenuColumnsSobezS() As Boolean
		Get
			Return MyBase.GetValue("ViewMenuColumnsShowSobezS", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("ViewMenuColumnsShowSobezS", value.ToString())
		End Set
	End Property

	Public Property ViewMenuColumnsMarking() As Boolean
		Get
			Return MyBase.GetValue("ViewMenuColumnsShowMarking", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("ViewMenuColumnsShowMarking", value.ToString())
		End Set
	End Property


	Public Property ViewMenuColumnsDesignations() As Boolean
		Get
			Return MyBase.GetValue("ViewMenuColumnsDesignations", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("ViewMenuColumnsDesignations", value.ToString())
		End Set
	End Property

	Public Property ViewMenuColumnsAltMarking() As Boolean
		Get
			Return MyBase.GetValue("ViewMenuColumnsAltMarking", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("ViewMenuColumnsAltMarking", value.ToString())
		End Set
	End Property

	''' <summary>
	''' Stored as RectangleConverter text: four numbers joined by the current culture's list
	''' separator. A parse failure or a non-Rectangle result yields Rectangle.Empty rather than an
	''' exception.
	''' </summary>
	Public Property MainWindowRectangle() As Rectangle
		Get
			Try
				Dim savedString As String = MyBase.GetValue("MainWindowRectangle", String.Empty)

				' A missing key has just been stored as String.Empty by GetValue, so a fresh store
				' reports Rectangle.Empty here.
				If String.IsNullOrEmpty(savedString) Then
					Return Rectangle.Empty
				End If

				Dim rConverter As New RectangleConverter()
				Dim rectangleObject As Object = rConverter.ConvertFrom(savedString)

				If TypeOf rectangleObject Is Rectangle Then
					Dim rect As Rectangle = CType(rectangleObject, Rectangle)
					' Negative positions are clamped to 0 on read as well as on write. For
					' example, saved "-8, -8, 1296, 1000" returns X=0 and Y=0 with the size
					' unchanged.
					If rect.X < 0 Then
						rect.X = 0
					End If
					If rect.Y < 0 Then
						rect.Y = 0
					End If
					Return rect
				Else
					Return Rectangle.Empty
				End If

			Catch ex As Exception
				Return Rectangle.Empty
			End Try
		End Get
		Set(ByVal value As Rectangle)
			' Clamping before conversion means the stored text never holds a negative X or Y.
			If value.X < 0 Then
				value.X = 0
			End If
			If value.Y < 0 Then
				value.Y = 0
			End If
			Dim rConverter As New RectangleConverter()
			Dim result As Object = rConverter.ConvertTo(value, GetType(String))

			If result IsNot Nothing Then
				MyBase.SetValue("MainWindowRectangle", result.ToString())
			End If
		End Set
	End Property

	Public Property MainWindowState() As Integer ' Normal:0 , Maximized:2
		Get
			' Only 0 and 2 pass through. Any other stored value, such as 1 or 5, is reported as 2.
			Dim _res As Integer = MyBase.GetValue(Of Integer)("MainWindowState", 2)
			If _res = 0 OrElse _res = 2 Then
				Return _res
			End If
			Return 2
		End Get
		Set(ByVal value As Integer)
			MyBase.SetValue("MainWindowState", value.ToString())
		End Set
	End Property

	Public Property NextOrderNumber() As Integer
		Get
			' Each read hands out a number and stores the next one. On a fresh store two reads
			' return 1 and then 2. The advance lives only in memory until Save is called.
			Dim number As Integer = MyBase.GetValue("NextOrderNumber", 1)
			MyBase.SetValue("NextOrderNumber", (number + 1))
			Return number
		End Get
		Set(ByVal value As Integer)
			' Setting restarts the sequence: after setting 100, the next read returns 100 and
			' leaves 101.
			MyBase.SetValue("NextOrderNumber", value.ToString())
		End Set
	End Property

	Public Property UseAutomaticHBN() As Boolean
		Get
			Return MyBase.GetValue("UseAutomaticHBN", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("UseAutomaticHBN", value.ToString())
		End Set
	End Property

	Public Property HBNPrefix() As String
		Get
			Return MyBase.GetValue("HBNPrefix", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("HBNPrefix", value)
		End Set
	End Property

	Public Property HBNSuffix() As String
		Get
			Return MyBase.GetValue("HBNSuffix", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("HBNSuffix", value)
		End Set
	End Property

	Public Property HBNCreationRange() As NutzerEbene
		Get
			' Stored as the enum's integer. The Integer default means GetValue's enum branch is
			' bypassed, so any stored integer, defined or not, is cast to NutzerEbene.
			Return CType(MyBase.GetValue("HBNCreationRange", 0), NutzerEbene)
		End Get
		Set(ByVal value As NutzerEbene)
			MyBase.SetValue("HBNCreationRange", CInt(value))
		End Set
	End Property

	Public Property PrintBackgroundColor() As Color
		Get
			' Stored as HTML color text: ToHtml writes a color name where one exists and "#RRGGBB"
			' otherwise, and FromHtml parses either form.
			Return ColorTranslator.FromHtml(MyBase.GetValue("PrintBackgroundColor", PositionLineColors.PageBackColorString))
		End Get
		Set(ByVal value As Color)
			MyBase.SetValue("PrintBackgroundColor", ColorTranslator.ToHtml(value).ToString())
		End Set
	End Property

	Public Property SendRuePerMail() As Boolean
		Get
			Return MyBase.GetValue("SendRuePerMail", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("SendRuePerMail", value.ToString())
		End Set
	End Property

	Public Property SendRuePerMailTo() As String
		Get
			Return MyBase.GetValue("SendRuePerMailTo", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("SendRuePerMailTo", value)
		End Set
	End Property

	Public Property ShowTips() As Boolean
		Get
			Return MyBase.GetValue("ShowTips", True)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("ShowTips", value.ToString())
		End Set
	End Property

	Public Property AutoErrorReports() As Boolean
		Get
			Return MyBase.GetValue("AutoErrorReports", True)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("AutoErrorReports", value.ToString())
		End Set
	End Property

	''' <summary>
	''' Default indexed property where the url itself is the store key. config(url) reads a per-url
	''' flag that defaults to True, and assigning False records it.
	''' </summary>
	Default Public Property ShowNews(ByVal url As String) As Boolean
		Get
			Return MyBase.GetValue(url, True)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue(url, value.ToString())
		End Set
	End Property

	Public Property ShowNewsAnz(ByVal url As String) As Integer
		Get
			' Keeps a counter next to the flag under the url with "_anz" appended, so url "x" uses
			' key "x_anz". The default is 0.
			Return MyBase.GetValue(url & "_anz", 0)
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetValue(url & "_anz", Value)
		End Set
	End Property

#End Region 'General

#Region "Debug"

	Public Property TranslateEngSikastring() As Boolean
		Get
			Return MyBase.GetValue("TranslateEngSikastring", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("TranslateEngSikastring", value.ToString())
		End Set
	End Property

	Public Property KompressFunktionMatrix() As Boolean
		Get
			Return MyBase.GetValue("KompressFunktionMatrix", True)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("KompressFunktionMatrix", value.ToString())
		End Set
	End Property

#End Region

    Public Property ApplyOwnAdressAsDeliveryAdress() As Boolean
        Get
            Return MyBase.GetValue("ApplyOwnAdressAsDeliveryAdress", False)
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetValue("ApplyOwnAdressAsDeliveryAdress", value.ToString())
        End Set
    End Property

#Region "Files"

	''' <summary>
	''' Like every Last...Path property here, this returns String.Empty until set. Setting Nothing
	''' removes the key, so the next read returns and stores String.Empty again.
	''' </summary>
	Public Property LastExcelImportPath() As String
		Get
			Return MyBase.GetValue("LastExcelImportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastExcelImportPath", value)
		End Set
	End Property

	Public Property LastIMDImportPath() As String
		Get
			Return MyBase.GetValue("LastIMDImportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastIMDImportPath", value)
		End Set
	End Property

	Public Property LastAEimportPath() As String
		Get
			Return MyBase.GetValue("LastAEimportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastAEimportPath", value)
		End Set
	End Property


	Public Property LastImportPath() As String
		Get
			Return MyBase.GetValue("LastImportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastImportPath", value)
		End Set
	End Property

	Public Property LastSAMExportPath() As String
		Get
			Return MyBase.GetValue("LastSAMExportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastSAMExportPath", value)
		End Set
	End Property

	Public Property LastTaldetraImportPath() As String
		Get
			Return MyBase.GetValue("LastTaldetraImportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastTaldetraImportPath", value)
		End Set
	End Property

	Public Property LastKWDImportPath() As String
		Get
			Return MyBase.GetValue("LastKWDImportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastKWDImportPath", value)
		End Set
	End Property

	Public Property LastIMDExportPath() As String
		Get
			Return MyBase.GetValue("LastIMDExportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastIMDExportPath", value)
		End Set
	End Property

	Public Property LastCMatrixExportPath() As String
		Get
			Return MyBase.GetValue("LastCMatrixExportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastCMatrixExportPath", value)
		End Set
	End Property

	Public Property LastFelicsExportPath() As String
		Get
			Return MyBase.GetValue("LastFelicsExportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("LastFelicsExportPath", value)
		End Set
	End Property

    Public Property LastKWDExportPath() As String
        Get
            Return MyBase.GetValue("LastKWDExportPath", String.Empty)
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("LastKWDExportPath", value)
        End Set
    End Property

    <Obsolete("ohne Verwendung")>
	Public Property LastConnectionStrings() As String
		Get
			Return MyBase.GetValue("LastConnectionStrings", String.Empty)
		End Get
		Set(ByVal value As String)
			' The setter adds to the list rather than replacing it, prepending value and "#". For
			' example, stored "B#" and value "A" give "A#B#". The check is an ordinal substring
			' search, so a value already contained anywhere in the list is not added again. The
			' getter returns the whole joined list.
			Dim str As String = MyBase.GetValue("LastConnectionStrings", String.Empty)
			If str.IndexOf(value, StringComparison.Ordinal) = -1 Then
				str = value + "#" + str
				MyBase.SetValue("LastConnectionStrings", str)
			End If
		End Set
	End Property

#End Region 'Files

#Region "AuftragsListe"

	''' <summary>
	''' The filter text is stored verbatim. The flag below it defaults to False.
	''' </summary>
	Public Property LastOrderFilter() As String
		Get
			Return MyBase.GetValue("LastOrderFilter", String.Empty)
		End Get
		Set(value As String)
			MyBase.SetValue("LastOrderFilter", value)
		End Set
	End Property

	Public Property StartWithLastOrderFilter() As Boolean
		Get
			Return MyBase.GetValue("StartWithLastOrderFilter", False)
		End Get
		Set(value As Boolean)
			MyBase.SetValue("StartWithLastOrderFilter", value.ToString())
		End Set
	End Property

	Public Property LastNewInstallationConfig() As String
		Get
			Return MyBase.GetValue("LastNewInstallationConfig", String.Empty)
		End Get
		Set(value As String)
			MyBase.SetValue("LastNewInstallationConfig", value)
		End Set
	End Property

	Public Property StartWithLastNewInstallationConfig() As Boolean
		Get
			Return MyBase.GetValue("StartWithLastNewInstallationConfig", False)
		End Get
		Set(value As Boolean)
			MyBase.SetValue("StartWithLastNewInstallationConfig", value.ToString())
		End Set
	End Property
#End Region

#Region "RueToolGeneral"

	Public Property RueToolSetOutlookReminder() As Boolean
		Get
			Return MyBase.GetValue("RueToolSetOutlookReminder", False)
		End Get
		Set(value As Boolean)
			MyBase.SetValue("RueToolSetOutlookReminder", value.ToString())
		End Set
	End Property

	Public Property RueToolLanguage() As String
		Get
			' Defaults to "de" rather than an empty string.
			Return MyBase.GetValue("RueToolLanguage", "de")
		End Get
		Set(value As String)
			MyBase.SetValue("RueToolLanguage", value.ToString())
		End Set
	End Property

	Public Property RueToolCloseAfterSend() As Boolean
		Get
			Return MyBase.GetValue("RueToolCloseAfterSend", False)
		End Get
		Set(value As Boolean)
			MyBase.SetValue("RueToolCloseAfterSend", value.ToString())
		End Set
	End Property

#End Region

	<Obsolete("KontextKonfigurator.HeimdalClientCertThumbprint verwenden")>
	Public Property CurrentHeimdalClientCertThumbprint() As String
		Get
			' A missing or empty stored value is replaced by a fixed built-in value, which is also
			' written to the store so a later Save persists it.
			Dim s As String = MyBase.GetValue("CurrentHeimdalClientCertThumbprint", "")
			If String.IsNullOrEmpty(s) Then
				s = "81e4fdf941a693a16291fa49907fbff7fc6b7112"
				MyBase.SetValue("CurrentHeimdalClientCertThumbprint", "81e4fdf941a693a16291fa49907fbff7fc6b7112")
			End If
			Return s
		End Get
		Set(value As String)
			MyBase.SetValue("CurrentHeimdalClientCertThumbprint", value.ToString())
		End Set
	End Property

	Public Property MatrixShareTotal() As Integer
		Get
			' Both share values default to -1 until set.
			Return MyBase.GetValue("MatrixShareTotal", -1)
		End Get
		Set(ByVal value As Integer)
			MyBase.SetValue("MatrixShareTotal", value.ToString())
		End Set
	End Property

	Public Property MatrixShareCliq() As Integer
		Get
			Return MyBase.GetValue("MatrixShareCliq", -1)
		End Get
		Set(ByVal value As Integer)
			MyBase.SetValue("MatrixShareCliq", value.ToString())
		End Set
	End Property

	''' <summary>
	''' aktuelle Programmversion, folgt der Matrix-Version
	''' </summary>
	Public Property CurrentProgramVersion() As System.Version
		Get
			Return New Version(MyBase.GetValue("CurrentProgramVersion", "0.0.0.0"))
		End Get
		Set(ByVal value As System.Version)
			' Version.ToString writes only the components the value defines, e.g. a two-part
			' version is saved as "1.2".
			MyBase.SetValue("CurrentProgramVersion", value.ToString())
		End Set
	End Property


	Public Property LastSupportedVersion() As System.Version
		Get
			Return New Version(MyBase.GetValue("LastSupportedVersion", "0.0.0.0"))
		End Get
		Set(ByVal value As System.Version)
			MyBase.SetValue("LastSupportedVersion", value.ToString())
		End Set
	End Property
	''' <summary>
	''' CompanyLogo 
	''' </summary>
	Public Property CompanyLogo() As String
		Get
			Return MyBase.GetValue("CompanyLogo", "")
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("CompanyLogo", value)
		End Set
	End Property

	Public Property CompressOnSend() As Boolean
		Get
			Return MyBase.GetValue("CompressOnSend", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("CompressOnSend", value.ToString())
		End Set
	End Property

	Public Property XMLExport() As Boolean
		Get
			Return MyBase.GetValue("XMLExport", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("XMLExport", value.ToString())
		End Set
	End Property

	Public Property XMLExportPath() As String
		Get
			Return MyBase.GetValue("XMLExportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("XMLExportPath", value)
		End Set
	End Property

	Public Property CIPExport() As Boolean
		Get
			Return MyBase.GetValue("CIPExport", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("CIPExport", value.ToString())
		End Set
	End Property

	Public Property CIPExportPath() As String
		Get
			Return MyBase.GetValue("CIPExportPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("CIPExportPath", value)
		End Set
	End Property

	Public Property AutoBackup() As Boolean
		Get
			Return MyBase.GetValue("AutoBackup", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("AutoBackup", value.ToString())
		End Set
	End Property

	Public Property AutoBackupPath() As String
		Get
			Return MyBase.GetValue("AutoBackupPath", String.Empty)
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("AutoBackupPath", value)
		End Set
	End Property

	Public Property MovedToUserSettings() As Boolean
		Get
			Return MyBase.GetValue("MovedToUserSettings", False)
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetValue("MovedToUserSettings", value.ToString())
		End Set
	End Property

	Public Property ClientWebServiceUrl() As String
		Get
			Return MyBase.GetValue("ClientWebServiceUrl", "")
		End Get
		Set(ByVal value As String)
			MyBase.SetValue("ClientWebServiceUrl", value)
		End Set
	End Property

	Public ReadOnly Property DhlUrl() As String
		Get
			' Read-only with no setter, so the value can only come from the file. Because GetValue
			' stores the default when the key is missing, a Save writes this {0} format string
			' into the file.
			Return MyBase.GetValue("DhlUrl", "https://www.dhl.de/de/privatkunden/dhl-sendungsverfolgung.html?piececode={0}")
		End Get
	End Property

	Public ReadOnly Property UpsUrl() As String
		Get
			Return MyBase.GetValue("UpsUrl", "https://wwwapps.ups.com/WebTracking/processPOD?tracknum={0}")
		End Get
	End Property

	Public Property AllOrdersFilterString() As String
		Get
			Return MyBase.GetValue("AllOrdersFilterString", String.Empty)
		End Get
		Set(value As String)
			MyBase.SetValue("AllOrdersFilterString", value)
		End Set

	End Property

	Public Property UseAllOrdersFilterString() As Boolean
		Get
			Return MyBase.GetValue("UseAllOrdersFilterString", False)
		End Get
		Set(value As Boolean)
			MyBase.SetValue("UseAllOrdersFilterString", value.ToString())
		End Set
	End Property

	Public Property CatalogUpdateFrequency() As PRIDARIX.CyriVik.Common.Enums.Frequency
		Get
			' The setter's "g" format stores the member name, e.g. "Weekly". GetValue's enum
			' branch accepts a stored name only if Enum.IsDefined recognises it; otherwise Weekly
			' is returned.
			Return MyBase.GetValue("CatalogUpdateFrequency", PRIDARIX.CyriVik.Common.Enums.Frequency.Weekly)
		End Get
		Set(value As PRIDARIX.CyriVik.Common.Enums.Frequency)
			MyBase.SetValue("CatalogUpdateFrequency", value.ToString("g"))
		End Set
	End Property

	Public Property CatalogUpdateLastCheck() As DateTime
		Get
			' The setter writes DateTime.ToString in the current culture and the getter converts
			' that text back. Text that fails to convert yields DateTime.MinValue.
			Return MyBase.GetValue("CatalogUpdateLastCheck", DateTime.MinValue)
		End Get
		Set(value As DateTime)
			MyBase.SetValue("CatalogUpdateLastCheck", value.ToString())
		End Set
	End Property

	Public Property LastFiveMinuteJob() As System.DateTime
		Get
			' The default is text for yesterday at midnight, so T is String here and the text is
			' converted to DateTime on return. A fresh store therefore reports a time one day old.
			Return MyBase.GetValue("LastFiveMinuteJob", System.DateTime.Today.AddDays(-1).ToString())
		End Get
		Set(value As DateTime)
			' Each set writes the whole configuration to FileName at once, including any other
			' unsaved changes in memory.
			MyBase.SetValue("LastFiveMinuteJob", value)
			MyBase.Save()
		End Set
	End Property

	Public Property LastThirtyMinuteJob() As System.DateTime
		Get
			' Same day-old default and immediate Save as LastFiveMinuteJob.
			Return MyBase.GetValue("LastThirtyMinuteJob", System.DateTime.Today.AddDays(-1).ToString())
		End Get
		Set(value As DateTime)
			MyBase.SetValue("LastThirtyMinuteJob", value)
			MyBase.Save()
		End Set
	End Property

	Public Property LastDailyJob() As System.DateTime
		Get
			' Same day-old default and immediate Save as LastFiveMinuteJob.
			Return MyBase.GetValue("LastDailyJob", System.DateTime.Today.AddDays(-1).ToString())
		End Get
		Set(value As DateTime)
			MyBase.SetValue("LastDailyJob", value)
			MyBase.Save()
		End Set
	End Property
End Class
End Namespace
