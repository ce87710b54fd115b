' Declares a private three-member display-mode enumeration inside the partial MainView_OrderItems
' class, so only this class's own code can name its values.
Imports PRIDARIX.DataAccessLayer.StblArtikelPreise
Imports PRIDARIX.DataAccessLayer.StblArtikelQuellen
Imports PRIDARIX.DataAccessLayer.StblArtikelZugaenge
Imports PRIDARIX.DataAccessLayer.StblJobs
Imports PRIDARIX.DataAccessLayer.StblKunden
Imports PRIDARIX.Dts
Imports PRIDARIX.Dts.Factories
Imports PRIDARIX.Globals
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.ExceptionHandler
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.InformationManager.ArticleConfigurator
Imports PRIDARIX.CyriVik.InformationManager.ClosureAccess
Imports PRIDARIX.Localisation
Imports log4net

Partial Public Class MainView_OrderItems
    Inherits PositionAndKeyFilterControl
    Implements ITriggerChanges


    ''' <summary>
    ''' With no explicit values, members count from zero in declaration order: Schliessplan is 0,
    ''' Nachbestellung 1, Serie 2; reordering or inserting members shifts these underlying integers.
    ''' </summary>
    Private Enum DisplayMode
        Schliessplan
        Nachbestellung
        Serie
    End Enum


End Class
