Imports System
Imports System.Security

Namespace Logging.Helper
    ''' <summary>
    ''' DoneFailed is 0, so an unset FunctionResult reads as failure.
    ''' </summary>
    Public Enum FunctionResult
        ''' <summary>
        ''' Aktion ist fehlgeschlagen
        ''' </summary>
        ''' <remarks></remarks>
        DoneFailed
        ''' <summary>
        ''' Aktion ist erfolgreich durchgeführt worden
        ''' </summary>
        ''' <remarks></remarks>
        DoneOk
        ''' <summary>
        ''' Aktion wurde vom Benutzer abgebrochen
        ''' </summary>
        ''' <remarks></remarks>
        Cancel
        ' The same results under the names the main window, its controller and the views use.
        Executed = DoneOk
        Success = DoneOk
        Succeed = DoneOk
        PartlyExecuted = Cancel
        CancelAction = Cancel
    End Enum

    ''' <summary>
    ''' Found is 0, so an unset ClosureSearchResult reads as Found.
    ''' </summary>
    Public Enum ClosureSearchResult
        ''' <summary>
        ''' Schliessung wurde gefunden
        ''' </summary>
        ''' <remarks></remarks>
        Found
        ''' <summary>
        ''' Schliessung wurde nicht gefunden
        ''' </summary>
        ''' <remarks></remarks>
        NotFound
        ''' <summary>
        ''' Gefundene Schliessung entspricht nicht der Anlage
        ''' </summary>
        ''' <remarks></remarks>
        InstallationMissmatch
        AlreadyExists
        AnlagenNrNotFoundWithinActualOrder
        ' Names the order logic (004) uses; a closure found under another installation is not compatible.
        Ok = Found
        NotCompatible = InstallationMissmatch
    End Enum

    ''' <summary>
    ''' None is 0 and is the default for an unassigned customer type.
    ''' </summary>
    Public Enum CutomerType
        None
        Customer
        EndCustomer
        Agent
        PridarixIntern
    End Enum

    ''' <summary>
    ''' The values are None = 0, DatabaseChanged = 1 and RightsChanged = 2, so both reasons together
    ''' combine to 3.
    ''' </summary>
    <Flags()> _
    Public Enum LogoutReason
        None
        DatabaseChanged
        RightsChanged
        NotSet = None
        NoNewsletterPost = 4
        NewFilialeAfterAccountUpdate = 8 Or RightsChanged
        LostAuthenticationKey = 16 Or RightsChanged
    End Enum
End Namespace
