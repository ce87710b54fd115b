' Supplies the colours used to paint position lines, status backgrounds and page backgrounds.
' Plain colours are shared properties that can be changed at run time and affect every reader in
' the process. Some colours also have a String twin that reads the colour as an HTML colour string
' and writes it back when a non-empty value is given.
Imports System.Drawing

Public Class PositionLineColors
    '   Standardfarben für MenuItem rot, grün, blau, gelb, orange und pink.
    Public Const LineColorRed As String = "#FFB5B5"
    Public Const LineColorGreen As String = "#C1FFC1"
    Public Const LineColorBlue As String = "#B8EDFF"
    Public Const LineColorYellow As String = "#FFFFB7"
    Public Const LineColorOrange As String = "#FFC7A9"
    Public Const LineColorPink As String = "#FFA9FF"

    ''' <summary>
    ''' Seeds the initial value of PageBackColor.
    ''' </summary>
    Public Const PageBackColorLinen As String = "#FAF0E6"


    ''' <summary>
    ''' Shared and writable, so an assignment anywhere changes the colour for all later readers.
    ''' </summary>
    Public Shared Property Errorbackgroundcolor As Color = Color.FromArgb(255, 180, 180)
    Public Shared Property Hinweisbackgroundcolor As Color = Color.FromArgb(255, 255, 204)
    Public Shared Property AnSLBbackgroundcolor As Color = Color.FromArgb(102, 204, 255)
    Public Shared Property AnErfassungbackgroundcolor As Color = Color.FromArgb(0, 255, 102)
    Public Shared Property RueckfragenBackgroundcolor As Color = Color.FromArgb(170, 170, 170)
    Public Shared Property ViewInPDFbrowserBackgroundcolor As Color = Color.FromArgb(255, 255, 153)
    Public Shared Property OnHoldBackgroundcolor As Color = Color.FromArgb(51, 0, 102)
    Public Shared Property AllreadyPrintedBackgroundcolor As Color = Color.FromArgb(153, 153, 0)
    Public Shared Property SolriRexLogoBlau As Color = Color.FromArgb(0, 160, 208)
    Public Shared Property BearbeitungssperreColor As Color = Color.CornflowerBlue
    Public Shared Property PapierAuftragColor As Color = Color.DarkSeaGreen
    Public Shared Property DelegiertColor As Color = Color.LightSkyBlue
    Public Shared Property HeimdalColor As Color = Color.FromArgb(245, 232, 191)
    Public Shared Property FactoryAESColor As Color = Color.FromArgb(219, 247, 198)
    Public Shared Property FactoryDESColor As Color = Color.FromArgb(212, 245, 250)
    ''' <summary>Werte als String als ARGB, z.B. "#FFB5B5"</summary>
    Public Shared Property ErrorbackgroundcolorString As String
        Get
            ' ToHtml drops the alpha channel; this default of FromArgb(255, 180, 180) reads as
            ' "#FFB4B4".
            Return ColorTranslator.ToHtml(Errorbackgroundcolor)
        End Get
        Set(value As String)
            ' A null or empty value leaves the colour unchanged; an unparsable one makes FromHtml
            ' throw before the assignment, so the colour is also kept.
            If Not String.IsNullOrEmpty(value) Then _
           Errorbackgroundcolor = ColorTranslator.FromHtml(value)
        End Set
    End Property

    Public Shared Property Warningbackgroundcolor As Color = Color.FromArgb(255, 220, 150)
    ''' <summary>
    ''' Follows the Windows system window colour rather than a fixed RGB value.
    ''' </summary>
    Public Shared Property StandardBackgroundColour As Color = SystemColors.Window

    Public Shared Property StandardBackgroundColourString As String
        Get
            Return ColorTranslator.ToHtml(StandardBackgroundColour)
        End Get
        Set(value As String)
            If Not String.IsNullOrEmpty(value) Then _
               StandardBackgroundColour = ColorTranslator.FromHtml(value)
        End Set
    End Property

    Public Shared Property CylinderGroupBackgroundColour As Color = Color.FromArgb(200, 200, 255)

    Public Shared Property CylinderGroupBackgroundColourString As String
        Get
            Return ColorTranslator.ToHtml(CylinderGroupBackgroundColour)
        End Get
        Set(value As String)
            If Not String.IsNullOrEmpty(value) Then _
               CylinderGroupBackgroundColour = ColorTranslator.FromHtml(value)
        End Set
    End Property

    ''' <summary>
    ''' "#FAF0E6" parses to red 250, green 240 and blue 230 at full opacity.
    ''' </summary>
    Public Shared Property PageBackColor As Color = ColorTranslator.FromHtml(PageBackColorLinen)
    Public Shared Property PageBackColorString As String
        Get
            Return ColorTranslator.ToHtml(PageBackColor)
        End Get
        Set(value As String)
            If Not String.IsNullOrEmpty(value) Then _
               PageBackColor = ColorTranslator.FromHtml(value)
        End Set
    End Property

    Public Shared Property FilterSetBackgroundColor As Color = Color.PaleTurquoise

End Class
