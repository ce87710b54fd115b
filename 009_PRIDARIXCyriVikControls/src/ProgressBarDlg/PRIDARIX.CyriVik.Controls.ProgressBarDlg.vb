' Result codes for database worker jobs: connection string checks, version comparison, user
' installation, order moves and loads, and SQL Server checks. The Flags enums name precomposed
' combinations that share bits, so callers test members with And masks or equality, not one bit
' per member. The other enums are sequential codes from 0. A module adds Friend zip file names.
Imports PRIDARIX.CyriVik.[AdvancedControls]
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.[Gnet]
Imports System.Security.Cryptography
Imports System.IO.Path

Namespace ProgressBarDlg

    Public Enum ConnectionStringWorkerResult
        None
        Success
        Failure
        ' Other names of the same results, as the main window and the dialog's result check write them.
        Connected = Success
        ConnectionFailed = Failure
    End Enum

    ''' <summary>
    ''' None is 0, the default value before any comparison has run.
    ''' </summary>
    Public Enum CompareDbVersionResult
        None
        ConnectionFailed
        VersionsEqual
        TargetVersionHigher
        TargetVersionLower
    End Enum

    <Flags()> _
    Public Enum DbUserInstallationResult
        None = 0
        ConnectionFailed = 1
        DbMissing = 2
        DbExists = 4
        UserMissing = 8
        UserExists = 16
        ' Other names of the same states, as the user installation worker writes them.
        DatabaseNew = DbMissing
        DatabaseExists = DbExists
        UserNew = UserMissing
        UserOtherDb = 32
        ''' <summary>
        ''' UserDbFailure is 48 (16 Or 32) and UserDbCheckMask is 56 (8 Or 16 Or 32), so masking a
        ''' result with 56 isolates the user state.
        ''' </summary>
        UserDbFailure = UserExists Or UserOtherDb
        UserDbCheckMask = UserMissing Or _
                        UserExists Or UserOtherDb
        'only dbcreator is allowed to create user 
        UserNoDbCreator = 64
    End Enum

    <Flags()> _
    Public Enum MoveOrdersResult
        ''' <summary>
        ''' Bit 2 marks failure, and every error member below includes it; for example,
        ''' NoTargetConnection is 34. Success is 0, so only equality detects it.
        ''' </summary>
        Failure = 2
        Success = 0
        SuccsessIncomplete = 1
        IncompleteRollback = 4
        OrdersReadOnly = 8 + 2
        NoOrdersLocked = 16 + 2
        NoTargetConnection = 32 + 2
        TargetOrderLoaded = 64 + 2
        TargetOrderUnlocked = 128 + 2
        ''' <summary>
        ''' 386 contains all the bits of TargetOrderUnlocked's 130, so an And test for
        ''' TargetOrderUnlocked also matches this value.
        ''' </summary>
        SourceOrderNotRemoved = 256 + 128 + 2
        TargetVersionHigh = 512 + 2
        TargetVersionLow = 1024 + 2
        LoadOrdersFailure = 2048 + 2
        Warning = SuccsessIncomplete
        ''' <summary>
        ''' TargetVersionFailure is 1538 (1026 Or 514).
        ''' </summary>
        TargetVersionFailure = TargetVersionLow Or TargetVersionHigh

    End Enum

    <Flags()> _
    Public Enum MoveOrdersWorkerResult
        Failure = MoveOrdersResult.Failure
        Success = MoveOrdersResult.Success
        SuccsessIncomplete = MoveOrdersResult.SuccsessIncomplete
        IncompleteRollback = MoveOrdersResult.IncompleteRollback
        OrdersReadOnly = MoveOrdersResult.OrdersReadOnly
        NoOrdersLocked = MoveOrdersResult.NoOrdersLocked
        NoTargetConnection = MoveOrdersResult.NoTargetConnection
        TargetOrderLoaded = MoveOrdersResult.TargetOrderLoaded
        TargetOrderUnlocked = MoveOrdersResult.TargetOrderUnlocked
        SourceOrderNotRemoved = MoveOrdersResult.SourceOrderNotRemoved
        ''' <summary>
        ''' Max is 256, which is &amp;H80 shifted left once; the other members copy MoveOrdersResult
        ''' values, so casts between the two enums keep the number.
        ''' </summary>
        [Max] = (&H80 << 1)
    End Enum

    Public Enum LoadOrdersResult
        Success
        Failure
    End Enum

    Public Enum SQLServerCheckResult
        None
        IsRemote
        IsPresent
        Missing
    End Enum


    <Flags()> _
    Public Enum CheckSqlInstallationResult
        None = 0
        ActionCreateServer = 1
        ActionCreateDatabase = 2
        ActionCreateUser = 4
        WarningDb = 8
        WarningUser = &H40
        Warning = WarningDb Or WarningUser
        ServerMissing = 1 Or 2 Or 4
        ServerExisting = 16
        ServerRemote = &H400 Or 32
        Server = ServerExisting Or ServerRemote Or 7
        SaUserFailed = &H80
        DbUserConnected = 16 Or 256
        DbUserMissing = 4
        DbUserPresent = 64 Or 4
        DbUserCannotCreateDatabase = 1024 Or 64 Or 128 Or 16 Or 2 Or DbUserPresent
        DatabaseMissing = 2 Or 4
        DatabasePresent = 8 Or 16
        Message = 1024 Or Warning
        ''' <summary>
        ''' Fatal is bit 1024, which ServerRemote (1056), DbUserCannotCreateDatabase (1238), Message
        ''' (1096), ServerCheckError (3072) and ServerAccessDenied (1156) also carry, so an And test
        ''' for Fatal matches all of them.
        ''' </summary>
        Fatal = 1024
        ServerCheckError = 2048 Or Fatal
        ServerAccessDenied = 128 Or Fatal Or 4
        ''' <summary>
        ''' FullAccess is 280: DbUserConnected 272 Or DatabasePresent 24.
        ''' </summary>
        FullAccess = DbUserConnected Or DatabasePresent
    End Enum

    Module DatabaseWorkerModule

        ''' <summary>
        ''' Friend constants, visible only within this assembly.
        ''' </summary>
        Friend Const FilenameAddressbook = "adressBook.zip"
        Friend Const FilenameUser = "user.zip"
        Friend Const FilenameSikas = "sikas.zip"
        Friend Const FilenameMksAdresses = "mksAdresses.zip"

    End Module

End Namespace
