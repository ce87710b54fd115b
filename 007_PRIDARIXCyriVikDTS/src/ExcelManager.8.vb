' Declares, inside the partial ExcelManager class that derives from ExcelProxy, a nested delegate
' type for status-change notifications carrying StatusChangedEventArgs.
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag

Imports PRIDARIX.CyriVik.InformationManager.SharedInformationTypes
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.Drawing
Imports PRIDARIX.CyriVik.Common.Utilities.ExcelWorkbookSchlossliste
Imports PRIDARIX.CyriVik.Common.Types
Imports PRIDARIX.CyriVik.Common.Utilities
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.ApplicationContext
Imports system.reflection
Imports TORROFEN.Common


''' <summary>
''' Klasse verwaltet alle Operationen im Zusammenhang mit Excel
''' </summary>
Partial Public Class ExcelManager
    Inherits ExcelProxy

#Region "Types"
    ''' <summary>
    ''' The signature follows the usual .NET sender-plus-arguments pattern, so any matching handler
    ''' receives the calling object and a StatusChangedEventArgs instance.
    ''' </summary>
    Public Delegate Sub StatusChangedEventHandler(sender As Object, _
                                                  e As StatusChangedEventArgs)
#End Region

End Class
