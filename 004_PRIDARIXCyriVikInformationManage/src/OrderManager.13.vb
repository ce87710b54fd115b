' Part of OrderManager that declares a delegate for certificate confirmation events, a public enum
' of save outcomes with alias names, and two private enums for sort flags and technical-value
' check results.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.ClientModules
Imports PRIDARIX.CyriVik.WSProxy
Imports PRIDARIX.CyriVik.Common
Imports System.Data.SqlClient
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.InformationManager.OrderManager

Partial Public Class OrderManager
    Inherits ManagerBase
    Public Delegate Sub ConfirmCertificateEventEventHandler(sender As Object, e As ShowCertEventArgs)

    Public Enum SaveResult
        Unknown
        Abort
        AlreadyExist
        LockchartObsolete
        Ok
        ' Other names of the same results, as the order imports of the screens (008, 009) write them.
        NotSet = Unknown
        NOTHINGTODO = Unknown
        Escaped = Abort
        AlreadyExists = AlreadyExist
        ROREXISTS = AlreadyExist
        NewerSplExists = LockchartObsolete
        LATERSPL = LockchartObsolete
        Success = Ok
        UPDATED = Ok
    End Enum

    Private Enum SortType As Short
        ''' <summary>
        ''' The values are distinct powers of two, so they combine as bits, e.g. Zylinder Or
        ''' Schlüssel gives 5.
        ''' </summary>
        Zylinder = 1
        Merkmale = 2
        Schlüssel = 4
        Summen = 8
        Endsumme = 16
    End Enum

    Private Enum CheckForTechValsResult
        ''' <summary>
        ''' Ok is zero, so an unassigned variable of this enum reads as Ok.
        ''' </summary>
        Ok = 0
        NoLockChart = 1
        NoTechVals = 2
        NoAccordingLocking = 3
        NoTechValsLocking = 4
    End Enum


End Class 'OrderManager
