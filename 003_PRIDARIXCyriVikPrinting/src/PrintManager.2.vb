' Holds the settings and result state of a print job, the entry points that build a PDF and pass
' it to the print action, and shared helpers that merge PDF files, map legacy print task names and
' send a PDF to an installed reader. PrintOrder stores the order, views and action on the instance
' before calling the parameterless SamplePDF, whose document then goes to DoPrintAction. Failures
' are collected in _fehlertext and _exception and read back through Fehlertext and Exception. The
' private lookup properties are built from Order on first access and then reused.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.IO.Path
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports Syncfusion.Drawing
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Tables
Imports PRIDARIX.CyriVik.Common.Data
Imports Syncfusion.Pdf.Parsing
Imports PRIDARIX.Mappe
Imports PRIDARIX.CyriVik.Printing.ALR.ALRPrint
Imports PRIDARIX.CyriVik.BaseSyncfusion
Imports PRIDARIX.CyriVik.Printing.Configuration
Imports Syncfusion.Pdf.Security
Imports PRIDARIX.CyriVik.Common.Services.MarkenBilder
Imports PRIDARIX.CyriVik.Common.Services
Imports PRIDARIX.CyriVik.InformationManager

Partial Public Class PrintManager

  Private _HeadlineForErrorList As String
  Private _DeckblattRtf As String
  Private _PridarixIntern As Boolean
  Private _AX_Manuell As Boolean
  Private _PdfSavePath As String
  Private _PdfFileName As String

#Region "Public Properties && variables"
  Public Property HeadlineForErrorList As String
    Get
      Return _HeadlineForErrorList
    End Get
    Set(value As String)
      _HeadlineForErrorList = value
    End Set
  End Property

  Public Property DeckblattRtf As String
    Get
      Return _DeckblattRtf
    End Get
    Set(value As String)
      _DeckblattRtf = value
    End Set
  End Property

  Public Property PridarixIntern As Boolean
    Get
      Return _PridarixIntern
    End Get
    Set(value As Boolean)
      _PridarixIntern = value
    End Set
  End Property

  Public Property AX_Manuell As Boolean
    Get
      Return _AX_Manuell
    End Get
    Set(value As Boolean)
      _AX_Manuell = value
    End Set
  End Property

  ''' <summary>
  ''' The private getter creates an empty list on first read, so code inside the class never sees
  ''' Nothing here. Storing Nothing through the setter just makes the next read start a fresh list.
  ''' ErrorListFitOnOrderHead counts these texts against the head page space.
  ''' </summary>
  Public Property AdditionalTexts As List(Of String)
    Private Get
      If IsNothing(_additionaltexts) Then _additionaltexts = New List(Of String)
      Return _additionaltexts
    End Get
    Set(value As List(Of String))
      _additionaltexts = value
    End Set
  End Property

  ''' <summary>
  ''' Lazily created like AdditionalTexts, so reading it never yields Nothing, even after Nothing
  ''' was assigned.
  ''' </summary>
  Public Property Aktionsprotokoll As List(Of String)
    Private Get
      If IsNothing(_aktionsprotokoll) Then _aktionsprotokoll = New List(Of String)
      Return _aktionsprotokoll
    End Get
    Set(value As List(Of String))
      _aktionsprotokoll = value
    End Set
  End Property

  Public Property ShippingAdress As DsAuftrag.AuftragsAdressenRow
    Get
      Return _ShippingAdress
    End Get
    Set(value As DsAuftrag.AuftragsAdressenRow)
      _ShippingAdress = value
    End Set
  End Property

  ''' <summary>
  ''' Gibt den Speicherpfad an, falls bewußt eine PDF erstellt werden soll 
  ''' </summary>
  Public Property PdfSavePath As String
    Get
      Return _PdfSavePath
    End Get
    Set(value As String)
      _PdfSavePath = value
    End Set
  End Property

  ''' <summary>
  ''' Gibt den Namen der gleichzeitig erstellten PDF an
  ''' </summary>
  Public Property PdfFileName As String
    Get
      Return _PdfFileName
    End Get
    Set(value As String)
      _PdfFileName = value
    End Set
  End Property

  ''' <summary>
  ''' enthält die Infos der zu Erstellenden PDF
  ''' </summary>
  Public Property PdfFileInfo As FileInfo
    Get
      Return _PdfFileInfo
    End Get
    Set(value As FileInfo)
      _PdfFileInfo = value
    End Set
  End Property


  Public ReadOnly Property Fehlertext As String
    Get
      Return _fehlertext
    End Get
  End Property

  Public ReadOnly Property Exception As Exception
    Get
      Return _exception
    End Get
  End Property


  Private _AZStatus As Dictionary(Of String, String)
  ''' <summary>
  ''' Gibt die Status für die unterschiedlichen Allgemeinen Zertifikate zurück die 
  ''' </summary>
  ''' <remarks>
  ''' Die informationen zu den Allgemeinen Zertifikaten sind im TDB Kopf gespeichert
  ''' Die Information ist als Obsolete Kzeichnet, da diese nicht mehr in TDB verwendet wird
  ''' </remarks>
  <Obsolete("Die Information CALCDOCUMENTATION im TDB Kopf wird nicht mehr korrekt gepflegt.")>
  Public Property AZStatus() As Dictionary(Of String, String)
    Set(ByVal Value As Dictionary(Of String, String))
      _AZStatus = Value
    End Set
    Get
      Return _AZStatus
    End Get
  End Property


  ''' <summary>
  ''' Starts as an empty dictionary, unlike _Zertifikat and _SikaChecks, which stay Nothing until a
  ''' caller assigns them.
  ''' </summary>
  Private _TechnicalStatus As Dictionary(Of String, String) = New Dictionary(Of String, String)
  Public Property TechnicalStatus() As Dictionary(Of String, String)
    Set(ByVal Value As Dictionary(Of String, String))
      _TechnicalStatus = Value
    End Set
    Get
      Return _TechnicalStatus
    End Get
  End Property

  Private _Zertifikat As Dictionary(Of String, String)
  Public Property Zertifikat() As Dictionary(Of String, String)
    Set(ByVal Value As Dictionary(Of String, String))
      _Zertifikat = Value
    End Set
    Get
      Return _Zertifikat
    End Get
  End Property

  Private _LaenderKennzeichen As Dictionary(Of String, String) = New Dictionary(Of String, String)
  Public Property LaenderKennzeichen() As Dictionary(Of String, String)
    Set(ByVal Value As Dictionary(Of String, String))
      _LaenderKennzeichen = Value
    End Set
    Get
      Return _LaenderKennzeichen
    End Get
  End Property

  Private _SikaChecks As Dictionary(Of String, Boolean)
  Public Property SikaChecks() As Dictionary(Of String, Boolean)
    Set(ByVal Value As Dictionary(Of String, Boolean))
      _SikaChecks = Value
    End Set
    Get
      Return _SikaChecks
    End Get
  End Property

  ''' <summary>
  ''' Only Color.Empty is replaced by white. A transparent or any other explicit color is kept as
  ''' given.
  ''' </summary>
  Public Property PageBackColor As Color
    Set(ByVal value As Color)
      If value.IsEmpty Then
        value = Color.White
      End If
      _pageBackColor = value
    End Set
    Get
      Return _pageBackColor
    End Get
  End Property

#End Region

#Region "[new 'PrintOrder' method]"
  ''' <summary>
  ''' Main print method
  ''' With sikaenable checking: Only start this task, if Sika 
  ''' (else pseudo task, nothing happens)
  ''' </summary>
  ''' <param name="auftrag">B2b can send custom decoractions having no customer id - see Dts Methomem</param>
  ''' <returns>true -> no error, false -> function run into errors, see "Fehlertext" property</returns>
  Public Function PrintOrder(auftrag As DsAuftrag,
                             druckAnsicht As PrintTasks, druckAktion As PrintActions) As Boolean

    ' SamplePDF takes no arguments, so the order, views and action must be on the instance before
    ' it runs.
    Order = auftrag
    DruckAnsichten = druckAnsicht
    PrintAction = druckAktion

    Dim pdfdoc = SamplePDF()

    If IsNothing(pdfdoc) Then
      ' The message is appended with &=, so text left from an earlier run of the same instance
      ' stays in front of it.
      _fehlertext &= CyriVik.Localisation.Properties.Resources.Drucken_Error_DocumentNotCreated
      Return False
    End If

    Try
      ' Only exceptions from DoPrintAction are caught here. The message is appended and the
      ' exception is kept for the Exception property.
      DoPrintAction(pdfdoc)
    Catch ex As Exception
      _fehlertext &= ex.Message
      _exception = ex
      Return False
    End Try

    Return True

  End Function

  ''' <summary>
  ''' This overload sets only Order, so DruckAnsichten and PrintAction keep whatever values the
  ''' instance already holds.
  ''' </summary>
  Public Function PrintOrder(auftrag As DsAuftrag) As Boolean

    Order = auftrag

    Dim pdfdoc = SamplePDF()
    If IsNothing(pdfdoc) Then
      ' Here the error text is assigned rather than appended, which discards earlier messages,
      ' unlike the other overload.
      _fehlertext = "[SamplePDF] Das Dokument konnte nicht erstellt werden."
      Return False
    End If

    Try
      DoPrintAction(pdfdoc)
    Catch ex As Exception
      _fehlertext &= ex.Message
      _exception = ex
      Return False
    End Try

    Return True

  End Function
  ''' <summary>
  ''' Erstellt und Druck die Errorlist
  ''' </summary>
  ''' <param name="errorlist"></param>
  Public Sub PrintErrorList(errorlist As List(Of String))
    ' The errorlist task is added to the tasks already set, and the list becomes AdditionalTexts
    ' before the document is built. Unlike PrintOrder, exceptions from building or printing reach
    ' the caller.
    AddPrintTask(PrintTasks.errorlist)
    Me.AdditionalTexts = errorlist

    Dim pdfdoc = SamplePDF()
    DoPrintAction(pdfdoc)

  End Sub

  Public Shared Sub MergePdfs(ByVal sourceFileName As String, filesToMerge As List(Of String))
    ' Uses the source file as the destination, so the merged result overwrites the source.
    MergePdfs(sourceFileName, filesToMerge, sourceFileName)
  End Sub

  Public Shared Sub MergePdfs(ByVal sourceFileName As String, filesToMerge As List(Of String), ByVal destinationFileName As String)

    Dim sourcePdfInfo As New FileInfo(sourceFileName)
    ' The backup goes to the temp print folder as Name plus "_backup" plus Extension. Name already
    ' includes the extension, so "plan.pdf" gives "plan.pdf_backup.pdf".
    Dim sourcePdfBackupInfo As New FileInfo(Path.Combine(CyriVikPath.CyriVikTempPrintPath, String.Format("{0}_backup{1}", sourcePdfInfo.Name, sourcePdfInfo.Extension)))

    Dim sourcePdf As PdfDocumentBase

    If sourcePdfInfo.Exists Then

      ' The backup is copied, overwriting any older one, before the file is opened. This lets the
      ' original be restored if the save fails after the destination, possibly the source itself,
      ' has been touched.
      File.Copy(sourcePdfInfo.FullName, sourcePdfBackupInfo.FullName, True)
      sourcePdf = New PdfLoadedDocument(sourceFileName)

    Else

      ' With no source file, an empty document is used, so the result holds only the pages of
      ' filesToMerge.
      sourcePdf = New PdfDocument()

    End If

    Try
      Dim mergedPdf As PdfDocumentBase = Nothing
      Try
        ' The merged document is checked against sourcePdf so the same object is not closed twice.
        ' sourcePdf is closed in every case.
        mergedPdf = PdfDocumentBase.Merge(sourcePdf, filesToMerge.ToArray())
        mergedPdf.Save(destinationFileName)
      Finally
        If mergedPdf IsNot Nothing AndAlso mergedPdf IsNot sourcePdf Then mergedPdf.Close(True)
        sourcePdf.Close(True)
      End Try
      ' The backup is removed only after a successful save. FileInfo.Delete does not throw when
      ' the file is absent, which covers the branch where no backup was made.
      sourcePdfBackupInfo.Delete()

    Catch ex As Exception

      ' Both FileInfo objects cache state from before the save, so they are refreshed before the
      ' existence checks.
      sourcePdfInfo.Refresh()
      sourcePdfBackupInfo.Refresh()

      ' The original is restored only when the source file is gone and a backup exists. If the
      ' source still exists, the backup is left in the temp folder. Throw then rethrows the
      ' original exception to the caller.
      If Not sourcePdfInfo.Exists AndAlso sourcePdfBackupInfo.Exists Then

        sourcePdfBackupInfo.CopyTo(sourcePdfInfo.FullName)
        sourcePdfBackupInfo.Delete()

      End If

      Throw

    End Try

  End Sub

  ''' <summary>
  ''' Legacy names are lowercased, and every "print" and "preview" is removed wherever it appears
  ''' before matching. For example, "PrintPreviewOrderHead" becomes "orderhead" and maps to
  ''' orderhead. Names that match no case return keine.
  ''' </summary>
  Public Shared Function TranslateDruckAnsichten(ByVal printtask As String) As PrintTasks

    'Wenn Printtask einem älteren Printmodul Wert entspricht, diesen in einen Neuen Namen übersetzen
    If String.IsNullOrEmpty(printtask) Then Return PrintTasks.keine
    printtask = printtask.ToLower()
    printtask = printtask.Replace("print", "")
    printtask = printtask.Replace("preview", "")

    Dim IKO_Prints As PrintTasks
    Select Case printtask

      Case "orderhead"
        IKO_Prints = PrintTasks.orderhead
      Case "installationchart", "mchart"
        IKO_Prints = PrintTasks.mchart
      Case "positionlist"
        IKO_Prints = PrintTasks.positionlist
      Case "functionsummary"
        IKO_Prints = PrintTasks.functionsummary
      Case "productsummary"
        IKO_Prints = PrintTasks.productsummary
      Case "productsummarytyp2"
        IKO_Prints = PrintTasks.productsummarytyp2
      Case "masterkeylist"
        IKO_Prints = PrintTasks.masterkeylist
      Case "electronickeylist", "eKeys", "ekeys"
        IKO_Prints = PrintTasks.ekeys
      Case "keybook"
        IKO_Prints = PrintTasks.keybook
      Case "all"
        IKO_Prints = PrintTasks.all
      Case "electronicinstallationchart", "echart"
        IKO_Prints = PrintTasks.echart
      Case "egrouplist"
        IKO_Prints = PrintTasks.egrouplist
      Case "egroupchart"
        IKO_Prints = PrintTasks.egroupchart
      Case "techvalues"
        IKO_Prints = PrintTasks.techvalues
      Case "shippinglist"
        IKO_Prints = PrintTasks.shippinglist
      Case "functionchart"
        IKO_Prints = PrintTasks.functionchart
      ' The older "productionpapers2" name maps to the same task as "productionpapers".
      Case "productionpapers", "productionpapers2"
        IKO_Prints = PrintTasks.productionpapers
      Case "deckblatt"
        IKO_Prints = PrintTasks.deckblatt
      Case Else
        IKO_Prints = PrintTasks.keine
    End Select

    Return IKO_Prints

  End Function

  ''' <summary>
  ''' Looks up the App Paths registry entries for Acrobat Reader, then Acrobat, then Foxit Reader,
  ''' and runs the first one found with print arguments. If none is found, or its default value is
  ''' not an existing file, the PDF is opened with the shell's default handler instead.
  ''' </summary>
  Public Shared Sub PrintPDF(fileName As String)

    Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(
      "Software\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe")

    If IsNothing(key) Then
      key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(
        "Software\Microsoft\Windows\CurrentVersion\App Paths\Acrobat.exe")
    End If

    ' "/p /h" is used for the Adobe readers. It is replaced by "/p" only when the Foxit key is
    ' tried.
    Dim additionalArguments = "/p /h"

    If IsNothing(key) Then
      key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(
          "Software\Microsoft\Windows\CurrentVersion\App Paths\foxitreader.exe")
      additionalArguments = "/p"
    End If

    Try
    If IsNothing(key) OrElse Not System.IO.File.Exists(key.GetValue(String.Empty)) Then
      Process.Start(fileName)
      Exit Sub
    End If

    Dim acrobat As String = key.GetValue(String.Empty)
    ' The reader path and file name are wrapped in quotes so that paths with spaces stay single
    ' arguments. UseShellExecute False starts the executable directly.
    Dim surroundedAcrobat = String.Format("""{0}""", acrobat)
    Dim surroundedFileName = String.Format("""{0}""", fileName)

    Dim command = String.Format("{0} {1}", additionalArguments, surroundedFileName)

    Dim myPrinter As ProcessStartInfo = New ProcessStartInfo(surroundedAcrobat)
    myPrinter.UseShellExecute = False
    myPrinter.Arguments = command
    Process.Start(myPrinter)
    Finally
      ' The registry key is closed on both paths, including the early Exit Sub.
      If key IsNot Nothing Then key.Close()
    End Try

  End Sub
#End Region

#Region "Private Properties"
  ''' <summary>
  ''' Valid function rows grouped by YSchlID. The lookup is built once from the Order present at
  ''' first access.
  ''' </summary>
  Private ReadOnly Property YSchlFunktionen As ILookup(Of Guid, DsAuftrag.FunktionenRow)
    Get
      If _ySchlFunktionen Is Nothing Then
        _ySchlFunktionen = Order.Funktionen.Where(Function(ef) ef.IsValid()).ToLookup(Function(ef) ef.YSchlID)
      End If
      Return _ySchlFunktionen
    End Get
  End Property

  ''' <summary>
  ''' Valid electronic function rows that have an XESchlissungenID, grouped by YESchliessungenID.
  ''' </summary>
  Private ReadOnly Property YeschlFunktionenWithXeschl As ILookup(Of Guid, DsAuftrag.EFunktionenRow)
    Get
      If _yeschlFunktionenWithXeschl Is Nothing Then
        _yeschlFunktionenWithXeschl = Order.EFunktionen.Where(Function(ef) ef.IsValid() AndAlso Not ef.IsXESchlissungenIDNull()).ToLookup(Function(ef) ef.YESchliessungenID)
      End If
      Return _yeschlFunktionenWithXeschl
    End Get
  End Property

  ''' <summary>
  ''' Same grouping as above, but keeps rows that have an XEGruppenID set.
  ''' </summary>
  Private ReadOnly Property YeschlFunktionenWithXGroup As ILookup(Of Guid, DsAuftrag.EFunktionenRow)
    Get
      If _yeschlFunktionenWithXGroup Is Nothing Then
        _yeschlFunktionenWithXGroup = Order.EFunktionen.Where(Function(ef) ef.IsValid() AndAlso Not ef.IsXEGruppenIDNull()).ToLookup(Function(ef) ef.YESchliessungenID)
      End If
      Return _yeschlFunktionenWithXGroup
    End Get
  End Property

  ''' <summary>
  ''' Valid groups flagged as cylinder groups, keyed by their own ID.
  ''' </summary>
  Private ReadOnly Property CylGroupLookUp As ILookup(Of Guid, DsAuftrag.EGruppenRow)
    Get
      If _cylGroupLookUp Is Nothing Then
        _cylGroupLookUp = Order.EGruppen.Where(Function(eg) eg.IsValid() AndAlso eg.IsCylinderGroup).ToLookup(Function(eg) eg.ID)
      End If
      Return _cylGroupLookUp
    End Get
  End Property

  ''' <summary>
  ''' The nullable field caches the head row's value on first read. Later changes to the head row
  ''' are not picked up.
  ''' </summary>
  Private ReadOnly Property AuftragContainsKundenLieferDoku As Boolean
    Get
      If Not _auftragContainsKundenLieferDoku.HasValue Then
        _auftragContainsKundenLieferDoku = _auftragsKopfZeile.ContainsKundenLieferDoku
      End If
      Return _auftragContainsKundenLieferDoku.Value
    End Get
  End Property

  ''' <summary>
  ''' Built once with Nothing as the page argument. If the call returns Nothing, it is tried again
  ''' on the next access.
  ''' </summary>
  Private ReadOnly Property FunktionsTabelle As DataTable
    Get
      If IsNothing(_funktionsTabelle) Then
        _funktionsTabelle = GetFunktionsMatrixForCurrentPage(Nothing)
      End If
      Return _funktionsTabelle
    End Get
  End Property

  ''' <summary>
  ''' The checks run in order, and the first match decides. A Nachbestellung with three head
  ''' positions and no positionlist flag gives True. Any other kind not excluded gives True only
  ''' when the order has no valid function rows.
  ''' </summary>
  Private ReadOnly Property PrintAdditionalPositionList As Boolean
    Get
      If DruckAnsichten.HasFlag(PrintTasks.positionlist) Then
        Return False
      ElseIf {AuftragsArt.Reklamation, AuftragsArt.Angebot, AuftragsArt.Unbekannt}.Contains(_auftragsKopfZeile.AuftragsArt) Then
        Return False
      ElseIf _postionsForOrderhead.Count = 0 Then
        Return False
      ElseIf {AuftragsArt.Nachbestellung, AuftragsArt.Erweiterung}.Contains(_auftragsKopfZeile.AuftragsArt) Then
        Return True
      ElseIf Order.Funktionen.Where(Function(f) f.IsValid()).Count() = 0 Then
        Return True
      Else
        Return False
      End If
    End Get
  End Property

  ''' <summary>
  ''' The boundary counts as fitting: with a maximum of 10, exactly 10 positions fit.
  ''' </summary>
  Private ReadOnly Property PositionsFitOnOrderHead As Boolean
    Get
      Return _postionsForOrderhead.Count <= _maxPosAufKopfdruck
    End Get
  End Property

  Private ReadOnly Property ErrorListFitOnOrderHead As Boolean
    Get
      ' When the positions also go on the head page, they share its space with the error texts.
      ' With a maximum of 10, 6 positions plus 4 texts fit, but 6 plus 5 do not.
      If PrintAdditionalPositionList And PositionsFitOnOrderHead Then
        Return _postionsForOrderhead.Count + AdditionalTexts.Count <= _maxPosAufKopfdruck
      Else
        Return AdditionalTexts.Count <= _maxPosAufKopfdruck
      End If
    End Get
  End Property
#End Region

End Class
