' Holds per-user settings in one XML document, loaded from the given file when it exists or
' started as an empty UserConfiguration root. The document reaches disk only through Save, which
' Dispose and the three job-timestamp setters call. Three section properties lazily wrap child
' elements of the root, creating each child on first access and caching the wrapper so later edits
' land in that same element. The settings properties are backed by named entries in the ValuePairs
' section. Because that section's indexer adds any missing key, merely reading a setting inserts
' its entry, and the next save persists it.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Enums

Namespace Configuration.UserConfigNeu
Public Class UserConfig
  Implements IDisposable

  Private Const UserConfiguration As String = "UserConfiguration"


  ''' <summary>
  ''' A missing file is not an error: the instance starts with a bare root and creates nothing on
  ''' disk until Save runs. An existing file that is not well-formed XML makes XDocument.Load throw
  ''' here.
  ''' </summary>
  Sub New(fileName As String)
    _fileName = fileName
    If File.Exists(fileName) Then
      _xmlDoc = XDocument.Load(fileName)
    Else
      _xmlDoc = New XDocument
      _xmlDoc.Add(New XElement(UserConfiguration))
    End If
  End Sub


  ''' <summary>
  ''' This is the single tree that all section wrappers point into. Edits through any section change
  ''' it directly, and Save serialises it as a whole.
  ''' </summary>
  Private _xmlDoc As XDocument
  ''' <summary>
  ''' These cache fields stay Nothing until their property is first read. Clone leaves them Nothing
  ''' in the copy, so the copy's sections bind to its own document.
  ''' </summary>
  Private _articleShortcutCollectionField As ArticleShortcutCollection
  Private _valuePairCollectionField As ValuePairCollection
  Private _gridViewSectionField As GridConfigurationCollection

  Private ReadOnly _fileName As String

#Region "Sections"
  Public ReadOnly Property ArticleShortCutSection As ArticleShortcutCollection
    Get
      If Me._articleShortcutCollectionField Is Nothing Then
        ' The first read creates the ArticleShortCuts child under the root if it is absent. Even a
        ' read-only visit therefore adds an empty section, which the next Save writes out.
        Me._articleShortcutCollectionField = New ArticleShortcutCollection(BaseCollection.GetOrAddElement(_xmlDoc.Root, "ArticleShortCuts"))
      End If
      Return Me._articleShortcutCollectionField
    End Get
  End Property

  Public ReadOnly Property DataGridSection As GridConfigurationCollection
    Get
      If Me._gridViewSectionField Is Nothing Then
        Me._gridViewSectionField = New GridConfigurationCollection(BaseCollection.GetOrAddElement(_xmlDoc.Root, "GridViews"))
      End If
      Return Me._gridViewSectionField
    End Get
  End Property

  Public ReadOnly Property ValuePairSection As ValuePairCollection
    Get
      If Me._valuePairCollectionField Is Nothing Then
        ' The element name passed here must stay "ValuePairs", because the ValuePairCollection
        ' constructor throws ArgumentException for any other name.
        Me._valuePairCollectionField = New ValuePairCollection(BaseCollection.GetOrAddElement(_xmlDoc.Root, "ValuePairs"))
      End If
      Return Me._valuePairCollectionField
    End Get
  End Property

  Public Sub InitializeDataGridView(dataGridView As DataGridView)
    ' Reading DataGridSection here creates the GridViews section if needed before the grid is
    ' handed to it.
    DataGridSection.InitGrid(dataGridView)
  End Sub

  Public Sub Save()
    Dim fiConfigFile As New FileInfo(_fileName)
    ' The directory is created first because XDocument.Save does not create missing folders. The
    ' file itself is then overwritten with the whole in-memory document.
    If fiConfigFile.Directory.Exists = False Then
      IoHelper.CreateDirRecursive(fiConfigFile.Directory)
    End If
    _xmlDoc.Save(_fileName)
  End Sub

  Public Function Clone() As UserConfig
    ' The constructor first loads the file from disk, or builds an empty root. The initializer
    ' then replaces that tree with a parse of this instance's current XML text, so unsaved changes
    ' carry over and the two trees are independent. The copy keeps the same file name, so its Save
    ' or Dispose writes the same file.
    Dim uc = New UserConfig(_fileName) With {
        ._xmlDoc = XDocument.Parse(_xmlDoc.ToString())
    }
    Return uc
  End Function

#End Region

#Region "IDisposable Support"

  Private disposedValue As Boolean ' So ermitteln Sie überflüssige Aufrufe

  Private Sub Dispose(disposing As Boolean)
    ' Only the first call saves, and only with disposing True. Errors from Save are swallowed so
    ' disposal never throws, and disposedValue makes every later call do nothing.
    If Not Me.disposedValue Then
      If disposing Then
        Try
          Save()
        Catch
        End Try

        If disposing Then
          GC.SuppressFinalize(Me)
        End If
      End If

    End If
    Me.disposedValue = True
  End Sub


  ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Ändern Sie diesen Code nicht. Fügen Sie Bereinigungscode oben in der Methode "Dispose(disposing As Boolean)" ein.
    Dispose(True)
  End Sub

#End Region


#Region "Value Pairs"
  Public Property LanguageId As Integer
    Get
      ' Every entry getter follows this pattern: the indexer returns the entry for the key, adding
      ' it when the key is new, and GetValue is given the key's default, here -1.
      Return ValuePairSection("Language").GetValue(Of Integer)(-1)
    End Get
    Set
      ValuePairSection("Language").SetValue(Value)
    End Set
  End Property

  Public Property UserLoginName As String
    Get
      Return ValuePairSection("UserLoginName").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("UserLoginName").SetValue([Value])
    End Set
  End Property

  ''' <summary>
  ''' Kein Set vorhanden um das aufruefen von Dispose (Save) zu vermeiden das Default Value solange als nicht erstellt wird
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property DefaultOrderType As Integer
    Get
      Return ValuePairSection("DefaultOrderType").GetValue(Of Integer)(3)
    End Get
  End Property

#Region "Export/Import"
  Public Property ExcelExportDefaultOpenNewFile As Boolean
    Get
      Return ValuePairSection("ExcelExportDefaultOpenNewFile").GetValue(Of Boolean)(True)
    End Get
    Set
      ' The getter and the setter both pass True as the default, so the two must be changed
      ' together.
      ValuePairSection("ExcelExportDefaultOpenNewFile").SetValue([Value], True)
    End Set
  End Property
#End Region

#Region "MainWindow"
  Public Property ViewMenuColumnsSobezZ As Boolean
    Get
      ' The stored key differs from the property name. Existing files contain the key, not the
      ' name, so renaming the property is harmless but changing this string orphans values already
      ' saved.
      Return ValuePairSection("ViewMenuColumnsShowSobezZ").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("ViewMenuColumnsShowSobezZ").SetValue([Value])
    End Set
  End Property

  Public Property ViewMenuColumnsSobezS As Boolean
    Get
      Return ValuePairSection("ViewMenuColumnsShowSobezS").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("ViewMenuColumnsShowSobezS").SetValue([Value])
    End Set
  End Property

  Public Property ViewMenuColumnsMarking As Boolean
    Get
      Return ValuePairSection("ViewMenuColumnsShowMarking").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("ViewMenuColumnsShowMarking").SetValue([Value])
    End Set
  End Property

  Public Property ViewMenuColumnsDesignations As Boolean
    Get
      Return ValuePairSection("ViewMenuColumnsDesignations").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("ViewMenuColumnsDesignations").SetValue([Value])
    End Set
  End Property

  Public Property ViewMenuColumnsAltMarking As Boolean
    Get
      Return ValuePairSection("ViewMenuColumnsAltMarking").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("ViewMenuColumnsAltMarking").SetValue([Value])
    End Set
  End Property


  Public Property MainWindowRectangle As Rectangle
    Get
      Try
        ' The rectangle is stored as one converter-formatted string rather than four entries. An
        ' empty or missing value short-circuits to Rectangle.Empty.
        Dim sRectangle As String = ValuePairSection("MainWindowRectangle").GetValue(Of String)(String.Empty)
        If String.IsNullOrEmpty(sRectangle) Then
          Return Rectangle.Empty
        End If

        ' ConvertFrom without a culture uses the current culture, and so does ConvertTo in the
        ' setter (named there, as Mono's converter needs it given). Text saved as "10, 20, 800, 600" under one list separator may not parse under
        ' another, and then ends in the Catch.
        Dim circleArea = New Drawing.RectangleConverter()
        Dim area = circleArea.ConvertFrom(sRectangle)
        If TypeOf area Is Rectangle Then
          Dim rect = DirectCast(area, Rectangle)
          ' Negative coordinates are clamped to 0, leaving width and height untouched. For
          ' example, stored X -8 and Y 20 come back as X 0 and Y 20.
          If (rect.X < 0) Then rect.X = 0
          If (rect.Y < 0) Then rect.Y = 0

          Return rect
        End If
        ' A ConvertFrom result that is not a Rectangle, and any exception while parsing, both fall
        ' back to Rectangle.Empty, so Empty means there is no usable saved position.
        Return Rectangle.Empty
      Catch ex As Exception
        Return Rectangle.Empty
      End Try

    End Get
    Set
      ' Value is the setter's own copy of the structure, so clamping here changes only what is
      ' stored, not the caller's Rectangle.
      If Value.X < 0 Then Value.X = 0
      If Value.Y < 0 Then Value.Y = 0
      Dim circleArea = New Drawing.RectangleConverter()
      Dim area = circleArea.ConvertTo(Nothing, Globalization.CultureInfo.CurrentCulture, Value, GetType(String))
      ' Only a non-Nothing conversion result is written. Otherwise the previously stored text
      ' stays as it was.
      If (area IsNot Nothing) Then
        ValuePairSection("MainWindowRectangle").Value = area
      End If
    End Set
  End Property

  Public Property MainWindowState As Integer
    Get
      ' Only Normal and Maximized survive the read: a stored Minimized, or any number outside
      ' FormWindowState, reads as Maximized. Maximized is also the default when nothing is stored.
      ' For example, a stored 1 (Minimized) returns 2 (Maximized).
      Dim ws = ValuePairSection("MainWindowState").GetValue(Of Integer)(CInt(FormWindowState.Maximized))
      ' vermeiden das der Datentyp ausser Kraft gesetzt wird
      If ws = CInt(FormWindowState.Normal) OrElse ws = CInt(FormWindowState.Maximized) Then
        Return ws
      Else
        Return CInt(FormWindowState.Maximized)
      End If
    End Get
    Set
      ValuePairSection("MainWindowState").SetValue([Value], CInt(FormWindowState.Maximized))
    End Set
  End Property

#End Region

#Region "Order"
  Public Property NextOrderNumber As Integer
    Get
      ' Reading this property consumes a number: it returns the stored value and writes back that
      ' value plus one. Two reads from a stored 5 return 5 and then 6, leaving 7. The increment
      ' stays in memory until Save or Dispose, and a debugger watch on this property advances it
      ' too.
      Dim onr = ValuePairSection("NextOrderNumber").GetValue(Of Integer)(1)
      ValuePairSection("NextOrderNumber").Value = onr + 1
      Return onr
    End Get
    Set
      ValuePairSection("NextOrderNumber").SetValue([Value], 1)
    End Set
  End Property

  Public Property UseAutomaticHBN As Boolean
    Get
      Return ValuePairSection("UseAutomaticHBN").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("UseAutomaticHBN").SetValue([Value])
    End Set
  End Property

  Public Property HBNPrefix As String
    Get
      Return ValuePairSection("HBNPrefix").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("HBNPrefix").SetValue([Value])
    End Set
  End Property

  Public Property HBNSuffix As String
    Get
      Return ValuePairSection("HBNSuffix").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("HBNSuffix").SetValue([Value])
    End Set
  End Property

  Public Property HBNCreationRange As NutzerEbene
    Get
      ' The stored value is read as NutzerEbene, cast to Integer and passed through
      ' EnumHelper.ParseEnum, with Unbekannt used when nothing is stored.
      Return EnumHelper.ParseEnum(Of NutzerEbene)(CInt(ValuePairSection("HBNCreationRange").GetValue(Of NutzerEbene)(NutzerEbene.Unbekannt)))
    End Get
    Set
      ValuePairSection("HBNCreationRange").SetValue([Value], NutzerEbene.Unbekannt)
    End Set
  End Property

  Public Property PrintBackgroundColor As Color
    Get
      ' Colours are stored as HTML colour text: ColorTranslator.ToHtml writes a known colour's
      ' name or an #RRGGBB value and drops alpha. A colour with alpha 128 and RGB 255,0,0 is
      ' therefore written as #FF0000 and reads back as opaque red.
      Return ColorTranslator.FromHtml(ValuePairSection("PrintBackgroundColor").GetValue(Of String)(PositionLineColors.PageBackColorString))
    End Get
    Set
      ValuePairSection("PrintBackgroundColor").Value = ColorTranslator.ToHtml([Value])
    End Set
  End Property
#End Region

#Region "RueToolSettings"
  Public Property SendRuePerMail As Boolean
    Get
      Return ValuePairSection("SendRuePerMail").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("SendRuePerMail").SetValue([Value])
    End Set
  End Property

  Public Property SendRuePerMailTo As String
    Get
      Return ValuePairSection("SendRuePerMailTo").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("SendRuePerMailTo").SetValue([Value])
    End Set
  End Property

#End Region

#Region "Food tips"
  Public Property ShowTips As Boolean
    Get
      Return ValuePairSection("ShowTips").GetValue(Of Boolean)(True)
    End Get
    Set
      ValuePairSection("ShowTips").SetValue([Value], True)
    End Set
  End Property
  ''' <summary>
  ''' per default immer true, da diese funktion für andere wichtige prozesse benötigt wird
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property AutoErrorReports As Boolean
    Get
      Return ValuePairSection("AutoErrorReports").GetValue(Of Boolean)(True)
    End Get
    Set
      ValuePairSection("AutoErrorReports").SetValue([Value], True)
    End Set
  End Property
#End Region

#Region "News"

  Default Public Property ShowNews(url As String) As Boolean
    Get
      ' This is the default indexer, and the url argument itself is the entry key. Each distinct
      ' argument gets its own entry, which defaults to True.
      Return ValuePairSection(url).GetValue(Of Boolean)(True)
    End Get
    Set(Value As Boolean)
      ValuePairSection(url).SetValue(Value, True)
    End Set
  End Property

  Public Property ShowNewsAnz(url As String) As Integer
    Get
      ' The count entry sits beside the flag under the same key plus "_anz". A key K gives the
      ' entries K and K_anz, and both are found ignoring case.
      Return ValuePairSection(url & "_anz").GetValue(Of Integer)(0)
    End Get
    Set(Value As Integer)
      ValuePairSection(url & "_anz").SetValue(Value, 0)
    End Set
  End Property

#End Region

#Region "FunktionMatrix"


  Public Property TranslateEngSikastring As Boolean
    Get
      Return ValuePairSection("TranslateEngSikastring").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("TranslateEngSikastring").SetValue([Value])
    End Set
  End Property

  Public Property KompressFunktionMatrix As Boolean
    Get
      Return ValuePairSection("KompressFunktionMatrix").GetValue(Of Boolean)(True)
    End Get
    Set
      ValuePairSection("KompressFunktionMatrix").SetValue([Value], True)
    End Set
  End Property

  Public Property ApplyOwnAdressAsDeliveryAdress As Boolean
    Get
      Return ValuePairSection("ApplyOwnAdressAsDeliveryAdress").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("ApplyOwnAdressAsDeliveryAdress").SetValue([Value])
    End Set
  End Property

#End Region

#Region "Directories"

  Public Property LastExcelImportPath As String
    Get
      Return ValuePairSection("LastExcelImportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastExcelImportPath").SetValue([Value])
    End Set
  End Property

  Public Property LastIMDImportPath As String
    Get
      Return ValuePairSection("LastIMDImportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastIMDImportPath").SetValue([Value])
    End Set
  End Property

  Public Property LastAEimportPath As String
    Get
      Return ValuePairSection("LastAEimportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastAEimportPath").SetValue([Value])
    End Set
  End Property

  Public Property LastImportPath As String
    Get
      Return ValuePairSection("LastImportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastImportPath").SetValue([Value])
    End Set
  End Property
  Public Property LastSAMExportPath As String
    Get
      Return ValuePairSection("LastSAMExportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastSAMExportPath").SetValue([Value])
    End Set
  End Property

  Public Property LastTaldetraImportPath As String
    Get
      Return ValuePairSection("LastTaldetraImportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastTaldetraImportPath").SetValue([Value])
    End Set
  End Property

  Public Property LastKWDImportPath As String
    Get
      Return ValuePairSection("LastKWDImportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastKWDImportPath").SetValue([Value])
    End Set
  End Property

  ''' <summary>
  ''' Bei Auto Export als Basis angedacht.
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property LastIMDExportPath As String
    Get
      Return ValuePairSection("LastIMDExportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastIMDExportPath").SetValue([Value])
    End Set
  End Property
  Public Property LastCMatrixExportPath As String
    Get
      Return ValuePairSection("LastCMatrixExportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastCMatrixExportPath").SetValue([Value])
    End Set
  End Property
  Public Property LastFelicsExportPath As String
    Get
      Return ValuePairSection("LastFelicsExportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastFelicsExportPath").SetValue([Value])
    End Set
  End Property

  Public Property LastKWDExportPath As String
    Get
      Return ValuePairSection("LastKWDExportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastKWDExportPath").SetValue([Value])
    End Set
  End Property

  Public Property LastExcelExportPath As String
    Get
      Return ValuePairSection("LastExcelExportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastExcelExportPath").SetValue([Value])
    End Set
  End Property

#End Region

  <Obsolete("ohne Verwendung")>
  Public Property LastConnectionStrings As String
    Get
      Return ValuePairSection("LastConnectionStrings").GetValue(Of String)(String.Empty)
    End Get
    Set
      Dim value_ As String = ValuePairSection("LastConnectionStrings").GetValue(Of String)(String.Empty)
      ' The setter prepends rather than replaces: a value not already contained in the stored text
      ' goes in front with a "#" separator. Storing "B" over "A" gives "B#A", and storing "A"
      ' again leaves it unchanged. The check is an ordinal substring test, so a value occurring
      ' inside an existing entry also counts as present.
      If value_.IndexOf(Value, StringComparison.Ordinal) = -1 Then
        value_ = Value & "#" & value_
        ValuePairSection("LastConnectionStrings").Value = value_
      End If

    End Set
  End Property

  Public Property LastOrderFilter As String
    Get
      Return ValuePairSection("LastOrderFilter").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastOrderFilter").SetValue([Value])
    End Set
  End Property

  Public Property StartWithLastOrderFilter As Boolean
    Get
      Return ValuePairSection("StartWithLastOrderFilter").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("StartWithLastOrderFilter").SetValue([Value])
    End Set
  End Property

  Public Property LastNewInstallationConfig As String
    Get
      Return ValuePairSection("LastNewInstallationConfig").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastNewInstallationConfig").SetValue([Value])
    End Set
  End Property

  Public Property StartWithLastNewInstallationConfig As Boolean
    Get
      Return ValuePairSection("StartWithLastNewInstallationConfig").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("StartWithLastNewInstallationConfig").SetValue([Value])
    End Set
  End Property

  Public Property RueToolSetOutlookReminder As Boolean
    Get
      Return ValuePairSection("RueToolSetOutlookReminder").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("RueToolSetOutlookReminder").SetValue([Value])
    End Set
  End Property

  Public Property RueToolLanguage As String
    Get
      Return ValuePairSection("RueToolLanguage").GetValue(Of String)("de")
    End Get
    Set
      ValuePairSection("RueToolLanguage").SetValue([Value], "de")
    End Set
  End Property

  Public Property RueToolCloseAfterSend As Boolean
    Get
      Return ValuePairSection("RueToolCloseAfterSend").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("RueToolCloseAfterSend").SetValue([Value])
    End Set
  End Property

  Public Property MatrixShareTotal As Integer
    Get
      Return ValuePairSection("MatrixShareTotal").GetValue(Of Integer)(-1)
    End Get
    Set
      ValuePairSection("MatrixShareTotal").SetValue([Value])
    End Set
  End Property

  Public Property MatrixShareCliq As Integer
    Get
      Return ValuePairSection("MatrixShareCliq").GetValue(Of Integer)(-1)
    End Get
    Set
      ValuePairSection("MatrixShareCliq").SetValue([Value])
    End Set
  End Property
  Public Property CurrentProgramVersion As Version
    Get
      ' An unset entry yields version 0.0.0.0. Stored text that the Version constructor cannot
      ' parse makes this getter throw.
      Return New Version(ValuePairSection("CurrentProgramVersion").GetValue(Of String)("0.0.0.0"))
    End Get
    Set
      ValuePairSection("CurrentProgramVersion").SetValue([Value], "0.0.0.0")
    End Set
  End Property

  Public ReadOnly Property IsProgramVersionUpToDate As Boolean
    Get
      Return CurrentProgramVersion = New Version("0.0.0.0") OrElse CyriVikVersion.CompareWithoutRevision(CurrentProgramVersion, CyriVikVersion.ProductVersion) <> 1
    End Get
  End Property

  Public Property LastSupportedVersion As Version
    Get
      Return New Version(ValuePairSection("LastSupportedVersion").GetValue(Of String)("0.0.0.0"))
    End Get
    Set
      ValuePairSection("LastSupportedVersion").SetValue([Value], "0.0.0.0")
    End Set
  End Property

  Public ReadOnly Property IsSupportedVersion As Boolean
    Get
      Return LastSupportedVersion = New Version("0.0.0.0") OrElse CyriVikVersion.CompareWithoutRevision(LastSupportedVersion, CyriVikVersion.ProductVersion) <> 1
    End Get
  End Property


  Public ReadOnly Property CompanyLogoFullPath As String
    Get
      ' An empty logo name returns early, so a bare directory is never returned. If the stored
      ' name is a rooted path, Path.Combine returns it unchanged, because a rooted second argument
      ' wins.
      If CompanyLogo = String.Empty Then Return String.Empty
      Return Path.Combine(CyriVikPath.VersionIndependentMatrixUserPath, CompanyLogo)

    End Get
  End Property

  Public Property CompanyLogo As String
    Get
      Return ValuePairSection("CompanyLogo").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("CompanyLogo").SetValue([Value])
    End Set
  End Property

  Public Property CompressOnSend As Boolean
    Get
      Return ValuePairSection("CompressOnSend").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("CompressOnSend").SetValue([Value])
    End Set
  End Property

  Public Property XmlExport As Boolean
    Get
      ' GetChildElement matches keys ignoring case, so the key "XMLExport" also finds an element
      ' stored as "XmlExport". The property name has no effect on the stored key.
      Return ValuePairSection("XMLExport").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("XMLExport").SetValue([Value])
    End Set
  End Property

  Public Property XmlExportPath As String
    Get
      Return ValuePairSection("XMLExportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("XMLExportPath").SetValue([Value])
    End Set
  End Property

  Public Property CipExport As Boolean
    Get
      Return ValuePairSection("CIPExport").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("CIPExport").SetValue([Value])
    End Set
  End Property

  Public Property CipExportPath As String
    Get
      Return ValuePairSection("CIPExportPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("CIPExportPath").SetValue([Value])
    End Set
  End Property

  Public Property AutoBackup As Boolean
    Get
      Return ValuePairSection("AutoBackup").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("AutoBackup").SetValue([Value])
    End Set
  End Property

  Public Property AutoBackupPath As String
    Get
      Return ValuePairSection("AutoBackupPath").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("AutoBackupPath").SetValue([Value])
    End Set
  End Property

#Region "AppConfig"

  Private Const ClientWebServiceUrlDefault As String = "https://clientws2.vendorportal.example/ClientWS.asmx"
  Public Property MovedToUserSettings As Boolean
    Get
      Return ValuePairSection("MovedToUserSettings").GetValue(Of Boolean)(False)
    End Get
    Set
      ValuePairSection("MovedToUserSettings").SetValue([Value])
    End Set
  End Property

  Public Property ClientWebServiceUrl As String
    Get
      ' The built-in constant is used when the entry is absent, and the setter passes the same
      ' constant as the default.
      Return ValuePairSection("ClientWebServiceUrl").GetValue(Of String)(ClientWebServiceUrlDefault)
    End Get
    Set(Value As String)
      ValuePairSection("ClientWebServiceUrl").SetValue(Value, ClientWebServiceUrlDefault)
    End Set
  End Property

  Private Const TaldetraCatalogDownloadBasePathDefault As String = "https://clientws2.vendorportal.example/cataloges/"
  Public Property TaldetraCatalogDownloadBasePath As String
    Get
      Return ValuePairSection("TaldetraCatalogDownloadBasePath").GetValue(Of String)(TaldetraCatalogDownloadBasePathDefault)
    End Get
    Set(Value As String)
      ValuePairSection("TaldetraCatalogDownloadBasePath").SetValue(Value, TaldetraCatalogDownloadBasePathDefault)
    End Set
  End Property

#End Region
#Region "Tracking"

  Public ReadOnly Property DhlUrl As String
    Get
      ' There is no setter here, so a different address can come only from an entry already in the
      ' file. The built-in text contains a {0} placeholder meant to be filled through
      ' String.Format.
      Return ValuePairSection("DhlUrl").GetValue(Of String)("https://www.dhl.de/de/privatkunden/dhl-sendungsverfolgung.html?piececode={0}")
    End Get
  End Property

  Public ReadOnly Property DhlFreightUrl As String
    Get
      Return ValuePairSection("DhlFreightUrl").GetValue(Of String)("https://www.dhl.com/de-de/home/tracking/tracking-freight.html?submit=1&tracking-id={0}")
    End Get
  End Property

  Public ReadOnly Property UpsUrl As String
    Get
      Return ValuePairSection("UpsUrl").GetValue(Of String)("https://wwwapps.ups.com/WebTracking/processPOD?tracknum={0}")
    End Get
  End Property

#End Region
#Region "Kundenportal"
  Public ReadOnly Property UrlKundenportal As String
    Get
      ' Like the tracking addresses, the portal addresses have no setter, so only an entry already
      ' stored overrides the built-in default.
      Return ValuePairSection("UrlKundenportal").GetValue(Of String)("https://www.vendorportal.example/myportal/")
    End Get
  End Property
  Public ReadOnly Property UrlKundenportalWebshop As String
    Get
      Return ValuePairSection("UrlKundenportalWebshop").GetValue(Of String)("https://www.vendorportal.example/webshop/")
    End Get
  End Property
  Public ReadOnly Property UrlKundenportalReturnForm As String
    Get
      Return ValuePairSection("UrlKundenportalReturnForm").GetValue(Of String)("https://www.vendorportal.example/rma/")
    End Get
  End Property
  Public ReadOnly Property UrlKundenportalOrdertracking As String
    Get
      Return ValuePairSection("UrlKundenportalOrdertracking").GetValue(Of String)("https://www.vendorportal.example/ordertracking/")
    End Get
  End Property

#End Region
#Region "Zentralorder"
  Public Property AllOrdersFilterString() As String
    Get
      Return ValuePairSection("AllOrdersFilterString").GetValue(Of String)(String.Empty)
    End Get
    Set(Value As String)
      ValuePairSection("AllOrdersFilterString").SetValue(Value)
    End Set
  End Property
  Public Property UseAllOrdersFilterString() As Boolean
    Get
      Return ValuePairSection("UseAllOrdersFilterString").GetValue(Of Boolean)(False)
    End Get
    Set(Value As Boolean)
      ValuePairSection("UseAllOrdersFilterString").SetValue(Value)
    End Set
  End Property
#End Region
#Region "Catalog Update"
  ''' <summary>
  ''' Wie oft soll eine Arikelaktualisierung durchgeführt werden
  ''' </summary>
  Public Property CatalogUpdateFrequency As Frequency
    Get
      Return ValuePairSection("CatalogUpdateFrequency").GetValue(Of Frequency)(Frequency.Weekly)
    End Get
    Set
      ' The enum is stored as its name through ToString("g"), so Weekly is written as the text
      ' Weekly. An undefined numeric value would be written as its number instead.
      ValuePairSection("CatalogUpdateFrequency").SetValue([Value].ToString("g"), Frequency.Weekly)
    End Set
  End Property

  ''' <summary>
  ''' letzter Check der Artikelaktualisierung
  ''' </summary>
  Public Property CatalogUpdateLastCheck As Date
    Get
      ' Nothing for a Date is Date.MinValue, which is the default passed for an unset entry.
      Return ValuePairSection("CatalogUpdateLastCheck").GetValue(Of Date)(Nothing)
    End Get
    Set
      ValuePairSection("CatalogUpdateLastCheck").SetValue([Value])
    End Set
  End Property

#End Region

  Public Property LastUsedConnection As String
    Get
      Return ValuePairSection("LastUsedConnection").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastUsedConnection").SetValue([Value])
    End Set
  End Property

  Public Property LastSilcaExportDir As String
    Get
      Return ValuePairSection("LastSilcaExportDir").GetValue(Of String)(String.Empty)
    End Get
    Set
      ValuePairSection("LastSilcaExportDir").SetValue([Value])
    End Set
  End Property
#Region "Jobs"
  ''' <summary>
  ''' Zeitpunkt der letzten ausführung einer 5 minütigen Aufgabe
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property LastFiveMinuteJob As Date
    Get
      ' The stored text becomes a Date through VB's implicit String-to-Date conversion under the
      ' current culture, and text that does not parse throws InvalidCastException. With no entry,
      ' the fallback is yesterday at midnight, so an unset job time lies before today.
      Return ValuePairSection("LastFiveMinuteJob").GetValue(Of String)(Date.Today.AddDays(-1).ToString)
    End Get
    Set(Value As Date)
      ' Unlike the other setters, the job timestamps are written to disk at once through Save, so
      ' they persist even if the instance is never disposed. Any exception from Save reaches the
      ' caller here, unlike in Dispose.
      ValuePairSection("LastFiveMinuteJob").SetValue([Value])
      Save()
    End Set
  End Property
  ''' <summary>
  ''' Zeitpunkt der letzten ausführung einer 30 minütigen Aufgabe
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property LastThirtyMinuteJob As Date
    Get
      ' Uses the same culture-dependent conversion and yesterday-at-midnight fallback as
      ' LastFiveMinuteJob, and also saves immediately when set.
      Return ValuePairSection("LastThirtyMinuteJob").GetValue(Of String)(Date.Today.AddDays(-1).ToString)
    End Get
    Set(Value As Date)
      ValuePairSection("LastThirtyMinuteJob").SetValue([Value])
      Save()
    End Set
  End Property
  ''' <summary>
  ''' Zeitpunkt der letzten ausführung einer Taeglichen aufgabe
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property LastDailyJob As Date
    Get
      ' Uses the same conversion and fallback as the other job timestamps, and its setter likewise
      ' saves at once.
      Return ValuePairSection("LastDailyJob").GetValue(Of String)(Date.Today.AddDays(-1).ToString)
    End Get
    Set(Value As Date)
      ValuePairSection("LastDailyJob").SetValue([Value])
      Save()
    End Set
  End Property

#End Region

#End Region



End Class
End Namespace
