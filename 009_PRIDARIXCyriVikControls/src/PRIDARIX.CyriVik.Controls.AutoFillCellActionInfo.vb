Imports System.Windows.Forms

''' <summary>
''' Informationen rund um das Autoausfüllen der angezeigten Zelle
''' </summary>
''' <remarks></remarks>
Public Structure AutoFillCellActionInfo

    ''' <summary>
    ''' Spalte der Zelle
    ''' </summary>
    ''' <remarks></remarks>
    Public Column As DataGridViewColumn
    ''' <summary>
    ''' Zu füllender Text
    ''' </summary>
    ''' <remarks></remarks>
    Public Text As String
    ''' <summary>
    ''' Modus der Ausfüllung
    ''' </summary>
    ''' <remarks></remarks>
    Public Mode As AutoFillMode
    ''' <summary>
    ''' Soll oder darf hochgezählt werden?
    ''' </summary>
    ''' <remarks></remarks>
    Public Increment As Boolean
    ''' <summary>
    ''' Startwert für das Hochzählen
    ''' </summary>
    ''' <remarks></remarks>
    Public IncrementStart As Object
    ''' <summary>
    ''' Interval für das Hochzählen, will oft nicht 1 nehmen. siehe Buchstaben und Anzahl Türen in auftragsdef.
    ''' </summary>
    ''' <remarks></remarks>
    Public IncrementStep As Integer
    ''' <summary>
    ''' Position für das Hochzählen
    ''' </summary>
    ''' <remarks></remarks>
    Public IncrementPosition As AutoFillIncrementPosition
    ''' <summary>
    ''' Spezildaten, die unverändert einfach weitergegeben werden sollen
    ''' </summary>
    ''' <remarks></remarks>
    Public CustomData As Object

End Structure
