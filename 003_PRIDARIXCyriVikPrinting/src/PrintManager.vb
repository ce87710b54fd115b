' Builds printable PDF output for one order using the Syncfusion PDF library. Assigning an order
' (through the constructor) fills a set of cached rows, addresses and flags that the drawing code
' uses. The caller picks what to produce by combining PrintTasks flags, and picks what to do with
' the result through PrintAction. Fonts, brushes, page-layout constants and running page and
' cursor counters are held as instance fields and shared by the drawing methods.
Option Strict On
Option Explicit On

Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports System.Collections
Imports System.Drawing
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.Database
Imports PRIDARIX.CyriVik.DataAccessLayer.Database.DsAnlagen
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.DataAccessLayer.Extensions
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports Syncfusion.Licensing


Partial Public Class PrintManager
    ''' <summary>
    ''' Passes a licence key to Syncfusion's licence provider, which registers it for the whole
    ''' process, so calling it once before any document is created is enough.
    ''' </summary>
    Public Shared Sub RegisterSyncfusionLicence()
        SyncfusionLicenseProvider.RegisterLicense("YOUR-SYNCFUSION-LICENSE-KEY")
    End Sub

#Region "Member varibales and Properties"

    ''' <summary>
    ''' A bare instance has no order set; only the print action gets a value here.
    ''' </summary>
    Public Sub New()
        PrintAction = PrintActions.Print
    End Sub
    ''' <summary>
    ''' Order is assigned first, so its setter fills every cached value before the print tasks and
    ''' action are stored.
    ''' </summary>
    Public Sub New(ByVal auftrag As DsAuftrag, ByVal druckansichten As PrintTasks,
                   ByVal druckaktionen As PrintActions)
        Order = auftrag
        DruckAnsichten = druckansichten
        PrintAction = druckaktionen

    End Sub

    ''' <summary>
    ''' PrintTasks is combined as bit flags, and Or adds the requested bits without touching the
    ''' others.
    ''' </summary>
    Public Function AddPrintTask(ByVal ansichten As PrintTasks) As PrintTasks
        DruckAnsichten = DruckAnsichten Or ansichten
    End Function

    ''' <summary>
    ''' And Not clears only the given bits; for example, flags holding 5 (bits 1 and 4) with 4
    ''' removed become 5 And Not 4 = 1.
    ''' </summary>
    Public Function RemovePrintTask(ByVal ansichten As PrintTasks) As PrintTasks
        DruckAnsichten = DruckAnsichten And (Not ansichten)
    End Function

    Public Property PrintAction() As PrintActions
    Public Property DruckAnsichten() As PrintTasks
    ''' <summary>
    ''' The setter is where all order-derived state is computed; the getter only returns the stored
    ''' data set.
    ''' </summary>
    Private Property Order() As DsAuftrag
        Get
            Return _dsOrder
        End Get
        Set(ByVal value As DsAuftrag)
            ' Clears cached lookups and addresses from any earlier order, so nothing from a
            ' previous assignment survives into the new one.
            _dsOrder = Nothing
            _auftragsKopfZeile = Nothing
            _lieferadresse = Nothing
            _objektAdresse = Nothing
            _bearbeiterAdresse = Nothing
            _senderAdresse = Nothing
            _senderGleichErsteller = True
            _plantType = Nothing
            _ySchlFunktionen = Nothing
            _yeschlFunktionenWithXeschl = Nothing
            _yeschlFunktionenWithXGroup = Nothing
            _cylGroupLookUp = Nothing
            _grundKerben = Nothing

            ' The order number is printed only for the three listed order types; reading
            ' AuftragsKopf(0) here means an order with no header row throws.
            _printAuftragsNummer = {CInt(Common.Enums.AuftragsArt.Auftrag), CInt(Common.Enums.AuftragsArt.Montageauftrag), CInt(Common.Enums.AuftragsArt.Rahmen)}.Contains(value.AuftragsKopf(0).AuftragsArt)

            ' Matches on the header ID against the application's current order; the flag is set to
            ' True only on a match and is never set back to False in this setter.
            If Not IsNothing(ApplicationContext.CyriVikContext.Current.CurrentOrder) AndAlso
            value.AuftragsKopf(0).ID = ApplicationContext.CyriVikContext.Current.CurrentOrder.AuftragsKopf(0).ID Then
                _onlyCurrentOrder = True
            End If

            ' For the current order the live position view is reused, so the printout follows what
            ' the user currently sees; any other order gets a fresh view over its own positions.
            If _onlyCurrentOrder Then
                _currentPositionView = ApplicationContext.CyriVikContext.Current.CurrentPositionView
            Else
                _currentPositionView = New InformationManager.PositionView(value.Positionen)
            End If

            ' Falls back to a fresh view when the context has no view yet.
            If IsNothing(_currentPositionView) Then
                _currentPositionView = New InformationManager.PositionView(value.Positionen)
            End If


            _dsOrder = value
            _auftragsKopfZeile = CType(value.AuftragsKopf.Rows(0), DsAuftrag.AuftragsKopfRow)
            ' Plant header and object address are optional: with no AnlagenKopf row, both stay
            ' Nothing, and a failed parent lookup also yields Nothing.
            If value.AnlagenKopf.Rows.Count > 0 Then
                _anlagenKopfZeile = CType(value.AnlagenKopf.Rows(0), DsAuftrag.AnlagenKopfRow)
                Try
                    _objektAdresse = CType(value.AnlagenKopf.Rows(0).GetParentRow("FK_AuftragsAdressen_AnlagenKopf"), DsAuftrag.AuftragsAdressenRow)
                Catch ex As Exception
                    _objektAdresse = Nothing
                End Try
            Else
                _anlagenKopfZeile = Nothing
                _objektAdresse = Nothing
            End If
            ' Each address relation is read in its own Try, so one missing or failing relation
            ' leaves only that address Nothing.
            Try
                _lieferadresse = value.AuftragsKopf(0).AuftragsAdressenRowByFK_ALAAdresse
            Catch ex As Exception
                _lieferadresse = Nothing
            End Try
            Try
                _bearbeiterAdresse = value.AuftragsKopf(0).AuftragsAdressenRowByFK_BearbeiterAdresse
            Catch ex As Exception
                _bearbeiterAdresse = Nothing
            End Try
            Try
                _senderAdresse = value.AuftragsKopf(0).AuftragsAdressenRowByFK_AbsenderAdresse
            Catch ex As Exception
                _senderAdresse = Nothing
            End Try
            ' Sender and creator count as equal unless one of the five fields differs while being
            ' non-null on both sides. For example, equal names and differing postcodes clear the
            ' flag, while a null street on either side is ignored. If an exception occurs, the
            ' flag keeps whatever value was reached.
            Try
                If Not IsNothing(_bearbeiterAdresse) AndAlso Not IsNothing(_senderAdresse) Then
                    If Not _bearbeiterAdresse.IsBenutzerFirmenname1Null AndAlso
                     Not _senderAdresse.IsBenutzerFirmenname1Null Then
                        If _bearbeiterAdresse.BenutzerFirmenname1 <> _senderAdresse.BenutzerFirmenname1 Then _senderGleichErsteller = False
                    End If
                    If Not _bearbeiterAdresse.IsBenutzerFirmenname2Null AndAlso
                     Not _senderAdresse.IsBenutzerFirmenname2Null Then
                        If _bearbeiterAdresse.BenutzerFirmenname2 <> _senderAdresse.BenutzerFirmenname2 Then _senderGleichErsteller = False
                    End If
                    If Not _bearbeiterAdresse.IsBenutzerStrasseNull AndAlso
                     Not _senderAdresse.IsBenutzerStrasseNull Then
                        If _bearbeiterAdresse.BenutzerStrasse <> _senderAdresse.BenutzerStrasse Then _senderGleichErsteller = False
                    End If
                    If Not _bearbeiterAdresse.IsBenutzerPLZNull AndAlso
                     Not _senderAdresse.IsBenutzerPLZNull Then
                        If _bearbeiterAdresse.BenutzerPLZ <> _senderAdresse.BenutzerPLZ Then _senderGleichErsteller = False
                    End If
                    If Not _bearbeiterAdresse.IsBenutzerOrtNull AndAlso
                     Not _senderAdresse.IsBenutzerOrtNull Then
                        If _bearbeiterAdresse.BenutzerOrt <> _senderAdresse.BenutzerOrt Then _senderGleichErsteller = False
                    End If
                End If

            Catch ex As Exception

            End Try
            ' Without a creator address and when not internal, a creator address is built from the
            ' current user's branch address.
            If Not PridarixIntern AndAlso IsNothing(_bearbeiterAdresse) Then
                If Not IsNothing(ApplicationContext.CyriVikContext.Current.CurrentUser?.FilialenRow?.AdressenRowByAdressen_FilialAdresse) Then
                    With ApplicationContext.CyriVikContext.Current.CurrentUser.FilialenRow.AdressenRowByAdressen_FilialAdresse()
                        ' Null fields of the branch address row are set to empty strings, which
                        ' changes that row itself, so that the copies below read strings instead
                        ' of throwing on null columns.
                        If .IsFirmenname2Null Then .Firmenname2 = String.Empty
                        If .IsFirmenname3Null Then .Firmenname3 = String.Empty
                        If .IsStrasseNull Then .Strasse = String.Empty
                        If .IsPLZNull Then .PLZ = String.Empty
                        If .IsOrtNull Then .Ort = String.Empty
                        ' NewAuftragsAdressenRow creates a row with the table's schema that is not
                        ' added to the table, so the order data gains no extra address row.
                        _bearbeiterAdresse = value.AuftragsAdressen.NewAuftragsAdressenRow
                        _bearbeiterAdresse.BenutzerFirmenname1 = .Firmenname1
                        _bearbeiterAdresse.BenutzerFirmenname2 = .Firmenname2
                        _bearbeiterAdresse.BenutzerFirmenname3 = .Firmenname3
                        _bearbeiterAdresse.BenutzerStrasse = .Strasse
                        _bearbeiterAdresse.BenutzerPLZ = .PLZ
                        _bearbeiterAdresse.BenutzerOrt = .Ort
                    End With
                End If
            End If

            ' An unset plant type (the enum's zero value) on a MultiSchliessung order is treated
            ' as a multi locking plant; a read failure leaves the type unset.
            Try
                _plantType = value.AuftragsKopf(0).AnlagenTyp
                If _plantType = Nothing AndAlso value.AuftragsKopf(0).AuftragsArt = AuftragsArt.MultiSchliessung Then
                    _plantType = AnlagenTyp.MultiSchliessanlage
                End If
            Catch ex As Exception
                _plantType = Nothing
            End Try
            ' Positions for the order header are the valid ones, excluding type 2, sorted by
            ' position number.
            _postionsForOrderhead = (From p In value.Positionen
                                     Where p.IsValid AndAlso p.PositionenArt <> 2
                                     Order By p.AuftragsPositionNr).ToList

        End Set
    End Property

    Public Property ZustaendigerSb() As String = String.Empty
    Public Property AuftragsArtZusatz() As String = String.Empty
    Public Property Barcodenummer() As String = String.Empty
    Private _additionaltexts As List(Of String)
    Private _aktionsprotokoll As List(Of String)
    Private _ShippingAdress As DsAuftrag.AuftragsAdressenRow
    Private _PdfFileInfo As System.IO.FileInfo
    Private _fehlertext As String = String.Empty
    Private _exception As Exception
    ''' <summary>
    ''' Public flag and attachment list read by other print code; the list starts empty, never
    ''' Nothing.
    ''' </summary>
    Public KompressFunktionMatrix As Boolean = False
    Public Attachements As List(Of String) = New List(Of String)

    ' Farben für den PDF-Druck
    Private _pageBackColor As System.Drawing.Color = PositionLineColors.PageBackColor

    Private _dsOrder As DsAuftrag
    Private _plantType As AnlagenTyp = Nothing
    Private _printAuftragsNummer As Boolean = False
    Private _auftragsKopfZeile As DsAuftrag.AuftragsKopfRow = Nothing
    Private _anlagenKopfZeile As DsAuftrag.AnlagenKopfRow = Nothing
    Private _objektAdresse As DsAuftrag.AuftragsAdressenRow = Nothing
    Private _lieferadresse As DsAuftrag.AuftragsAdressenRow = Nothing
    Private _bearbeiterAdresse As DsAuftrag.AuftragsAdressenRow = Nothing
    Private _senderAdresse As DsAuftrag.AuftragsAdressenRow = Nothing
    Private _currentPositionView As InformationManager.PositionView = Nothing
    Private _senderGleichErsteller As Boolean = True
    ''' <summary>
    ''' Lookups keyed by Guid are cleared to Nothing when an order is assigned and are built outside
    ''' this setter.
    ''' </summary>
    Private _ySchlFunktionen As ILookup(Of Guid, DsAuftrag.FunktionenRow)
    Private _yeschlFunktionenWithXeschl As ILookup(Of Guid, DsAuftrag.EFunktionenRow)
    Private _yeschlFunktionenWithXGroup As ILookup(Of Guid, DsAuftrag.EFunktionenRow)
    Private _cylGroupLookUp As ILookup(Of Guid, DsAuftrag.EGruppenRow)
    Private _auftragContainsKundenLieferDoku As Boolean?
    Private _onlyCurrentOrder As Boolean = False

    ''' <summary>
    ''' PDF fonts are created once per instance from GDI+ Verdana fonts, with sizes in points.
    ''' </summary>
    Private ReadOnly _fontSeitentitel As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 16.0F, FontStyle.Regular, GraphicsUnit.Point))
    Private ReadOnly _fontAnlagenNummer As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 22.0F, FontStyle.Regular, GraphicsUnit.Point))
    Private ReadOnly _fontNormal As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 8.0F, FontStyle.Regular, GraphicsUnit.Point))
    Private ReadOnly _fontNormalFett As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 8.0F, FontStyle.Bold, GraphicsUnit.Point))
    Private ReadOnly _fontNormalKlein As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 6.0F, FontStyle.Regular, GraphicsUnit.Point))
    Private ReadOnly _fontAuftragsdatenFett As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 11.0F, FontStyle.Bold, GraphicsUnit.Point))
    Private ReadOnly _fontColumnHeads As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 8.0F, FontStyle.Bold, GraphicsUnit.Point))
    Private ReadOnly _fontAuftragsKopfDaten As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 9.0F, FontStyle.Regular, GraphicsUnit.Point))
    Private ReadOnly _fontFunktionsSymbole As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 11.0F, FontStyle.Regular, GraphicsUnit.Point))
    Private ReadOnly _brushBgColor As PdfSolidBrush = New PdfSolidBrush(PageBackColor)
    Private ReadOnly _brushCylinderGroup As PdfSolidBrush = New PdfSolidBrush(Color.LightBlue)
    ''' <summary>
    ''' Page capacities in positions: the order-header page takes 14 and can be changed per
    ''' instance, while the list pages use fixed limits.
    ''' </summary>
    Private _maxPosAufKopfdruck As Integer = 14
    Private Const MaxPosAufPositionsListe As Integer = 30
    Private Const MaxPosAufSchlListe As Integer = 50
    Private Const MaxPosAufSpl As Integer = 20
    ''' <summary>
    ''' Running page and cursor state shared by the drawing methods; it is not reset when a new
    ''' order is assigned.
    ''' </summary>
    Private _aktXPage As Integer = 0
    Private _aktXPos As Integer = 0

    Private _aktYPage As Integer = 0
    Private _currentPoint As PointF = New PointF(0.0F, 0.0F)
    ''' <summary>
    ''' Layout values are in PDF points; CenterX is half of ContentWidth (550 / 2 = 275), and YEnde
    ''' marks the vertical limit used for page breaks.
    ''' </summary>
    Private Const _sbQuer As Integer = 783
    Private Const ContentWidth As Integer = 550
    Private Const CenterX As Integer = 275
    Private Const Tab As Integer = 90
    Private Const SpacerWidth As Integer = 13
    Private Const RowHeight As Integer = 10
    Private Const SplitRowHeight As Integer = 20
    Private Const YEnde As Integer = 790
    Private Const YSplGesamt As Integer = 530
    Private Const XStart As Integer = 0
    ''' <summary>
    ''' Left edges of the position-table columns, rising from 26 to 496 so each column starts right
    ''' of the one before it.
    ''' </summary>
    Private Const ColumnDescriptionX As Integer = 26
    Private Const ColumnSubDescriptionX As Integer = 116
    Private Const ColumnZaX As Integer = 161
    Private Const ColumnSlaX As Integer = 186
    Private Const ColumnTypeX As Integer = 211
    Private Const ColumnOfX As Integer = 341
    Private Const ColumnLengthX As Integer = 366
    Private Const XSPos As Integer = 401
    Private Const ColumnEmX As Integer = 426
    Private Const XOrg As Integer = 446
    Private Const XSika As Integer = 471
    Private Const XType As Integer = 496

    ''' <summary>
    ''' A second set of column edges, restarting at 0, for the key-list layout.
    ''' </summary>
    Private Const ColumnKeyNumberX As Integer = 0
    Private Const XKerben As Integer = 50
    Private Const XFillings As Integer = 230
    Private Const XProfil As Integer = 360
    Private Const ColumnSubDescriptionTwoX As Integer = 425
    Private Const XSilca As Integer = 490

    Private _funktionsTabelle As DataTable
    Private _twTable As DataTable

    Private _grundKerben As String()
    Private _grundWelle As String()
    Private _grundSAT As String()

    Private _postionsForOrderhead As List(Of DsAuftrag.PositionenRow) = New List(Of DsAuftrag.PositionenRow)
    Private _eSchliessungsArray As ArrayList

    ''' <summary>
    ''' Counters per profile string, created once and read-only as references, so sums must be
    ''' cleared rather than replaced between uses.
    ''' </summary>
    Private ReadOnly _sumProfilZ As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()
    Private ReadOnly _sumProfilS As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)()

    Private _logo As Bitmap


    ''' <summary>
    ''' Letter-style fonts at 10 pt, plus a large 38 pt font, with a 13 pt line step for text
    ''' written line by line.
    ''' </summary>
    Private ReadOnly _stdRegFont As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 10.0F, FontStyle.Regular, GraphicsUnit.Point))
    Private ReadOnly _stdBolFont As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 10.0F, FontStyle.Bold, GraphicsUnit.Point))
    Private ReadOnly _faxFont As PdfFont = New PdfTrueTypeFont(New Font("Verdana", 38.0F, FontStyle.Regular, GraphicsUnit.Point))
    Private Const LineHeight As Single = 13.0F

#End Region

End Class
