' Reads and writes a set of related DsBenutzer tables through stored procedures, and offers a few
' single-call operations such as login, password change and granting rights. Each table has a Fill
' method that takes its default commands or a procedure filtered by a user Guid, and an Update
' method that saves only the row states it is asked for. GetAllUsers and GetUser run a fixed
' sequence of Fill calls on one open connection that they close themselves. UpdateUser runs the
' Update methods inside one transaction: a pass for added and modified rows, then a pass for
' deleted rows in reverse table order. Merge copies users, customer numbers and permission links
' from one DsBenutzer into another in memory, without touching the database.
Imports System.Data.Common
Imports PRIDARIX.CyriVik.DataAccessLayer.Database

''' <summary>
''' Inherits FillTable, UpdateTable, command creation and the Database object from DbManagerBase;
''' most methods here only choose the procedure and parameters and hand the work to those base
''' routines.
''' </summary>
Public Class DbUserManager
    Inherits DbManagerBase

    'used as template for column names and default commands
    Private Shared _dsUserTemplate As New DsBenutzer()

#Region "Constructor"
    ''' <summary>
    ''' Friend, so instances are created only inside this assembly; database and languageId go
    ''' straight to the base class.
    ''' </summary>
    Friend Sub New(ByVal database As PRIDARIX.CyriVik.DataAbstractionLayer.Database, ByVal languageId As Integer)
        MyBase.New(database, languageId)
    End Sub
#End Region

#Region "FillXX Functions"

    ''' <summary>
    ''' Creates a new, empty dataset on every access, so each result of GetAllUsers or GetUser is a
    ''' separate object that callers can change without affecting other results.
    ''' </summary>
    Public ReadOnly Property NewDataSet() As DsBenutzer
        Get
            Return New DsBenutzer()
        End Get
    End Property

    ''' <summary>
    ''' The Friend overload takes a connection so that GetAllUsers and GetUser can run every fill
    ''' over one connection they opened; the False flag is the same one used by all tables except
    ''' Berechtigungen and Laender.
    ''' </summary>
    Friend Sub FillBenutzer(ByVal table As DsBenutzer.BenutzerDataTable, ByVal connection As DbConnection)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, False)
        FillTable(table, commands, connection)
    End Sub

    ''' <summary>
    ''' Public entry point for callers outside the assembly, who cannot supply a connection; it
    ''' forwards Nothing instead.
    ''' </summary>
    Public Sub FillBenutzer(ByVal table As DsBenutzer.BenutzerDataTable)
        FillBenutzer(table, Nothing)
    End Sub

    ''' <summary>
    ''' Unlike the default fill, this builds its commands from a named procedure and adds a single
    ''' Guid parameter, so only the rows the procedure returns for that user reach the table.
    ''' </summary>
    Friend Sub FillBenutzerByUserId(ByVal id As Guid, ByVal table As DsBenutzer.BenutzerDataTable, ByVal connection As DbConnection)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Benutzer_SelectById")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        ' The parameter name comes from the ID column of the given table, so renaming that column
        ' in DsBenutzer also renames the parameter sent to the procedure.
        Me.Database.AddInParameter(commands.SelectCommand, table.IDColumn.ColumnName, DbType.Guid, id)

        Me.FillTable(table, commands, connection)
    End Sub

    Friend Sub FillBenutzer_Berechtigung(ByVal table As DsBenutzer.Benutzer_BerechtigungDataTable, ByVal connection As DbConnection)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, False)
        FillTable(table, commands, connection)
    End Sub

    Public Sub FillBenutzer_Berechtigung(ByVal table As DsBenutzer.Benutzer_BerechtigungDataTable)
        FillBenutzer_Berechtigung(table, Nothing)
    End Sub

    Friend Sub FillBenutzer_BerechtigungByUserId(ByVal id As Guid, ByVal table As DsBenutzer.Benutzer_BerechtigungDataTable, ByVal connection As DbConnection)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Benutzer_Berechtigung_SelectByUserId")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        ' Here the name comes from the link table's BenutzerID column rather than from an ID
        ' column, since this table is filtered by its user reference.
        Me.Database.AddInParameter(commands.SelectCommand, table.BenutzerIDColumn.ColumnName, DbType.Guid, id)
        Me.FillTable(table, commands, connection)
    End Sub

    Friend Sub FillBerechtigungen(ByVal table As DsBenutzer.BerechtigungenDataTable, ByVal connection As DbConnection)
        ' Passes True, as FillLaender and UpdateBerechtigungen do; every other table in this class
        ' passes False.
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, True)
        Me.FillTable(table, commands, connection)
    End Sub

    Public Sub FillBerechtigungen(ByVal table As DsBenutzer.BerechtigungenDataTable)
        FillBerechtigungen(table, Nothing)
    End Sub

    ''' <summary>
    ''' The only ByUserId fill that also adds the language parameter, and it adds it before the user
    ''' ID.
    ''' </summary>
    Friend Sub FillBerechtigungenByUserId(ByVal id As Guid, ByVal table As DsBenutzer.BerechtigungenDataTable, ByVal connection As DbConnection)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Berechtigungen_SelectByUserId")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        AddLanguageParameter(commands.SelectCommand)
        ' The parameter is named after the ID column of the template Benutzer table, not a column
        ' of the Berechtigungen table, because the filter value is a user key; the ByUserId fills
        ' that follow use the same name.
        Me.Database.AddInParameter(commands.SelectCommand, _dsUserTemplate.Benutzer.IDColumn.ColumnName, DbType.Guid, id)
        Me.FillTable(table, commands, connection)
    End Sub

    Friend Sub FillFilialen(ByVal table As DsBenutzer.FilialenDataTable, ByVal connection As DbConnection)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, False)
        FillTable(table, commands, connection)
    End Sub

    Public Sub FillFilialen(ByVal table As DsBenutzer.FilialenDataTable)
        FillFilialen(table, Nothing)
    End Sub

    ''' <summary>
    ''' Same pattern as the other ByUserId fills: named procedure plus one Guid parameter named
    ''' after the template Benutzer ID column.
    ''' </summary>
    Friend Sub FillFilialenByUserId(ByVal id As Guid, ByVal table As DsBenutzer.FilialenDataTable, ByVal connection As DbConnection)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Filialen_SelectByUserId")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, _dsUserTemplate.Benutzer.IDColumn.ColumnName, DbType.Guid, id)
        Me.FillTable(table, commands, connection)
    End Sub

    Friend Sub FillAdressen(ByVal table As DsBenutzer.AdressenDataTable, ByVal connection As DbConnection)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, False)
        FillTable(table, commands, connection)
    End Sub

    Public Sub FillAdressen(ByVal table As DsBenutzer.AdressenDataTable)
        FillAdressen(table, Nothing)
    End Sub

    Friend Sub FillAdressenByUserId(ByVal id As Guid, ByVal table As DsBenutzer.AdressenDataTable, ByVal connection As DbConnection)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Adressen_SelectByUserId")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, _dsUserTemplate.Benutzer.IDColumn.ColumnName, DbType.Guid, id)
        Me.FillTable(table, commands, connection)
    End Sub

    Friend Sub FillFirmierungen(ByVal table As DsBenutzer.FirmierungenDataTable, ByVal connection As DbConnection)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, False)
        FillTable(table, commands, connection)
    End Sub

    Public Sub FillFirmierungen(ByVal table As DsBenutzer.FirmierungenDataTable)
        FillFirmierungen(table, Nothing)
    End Sub

    Friend Sub FillFirmierungenByUserId(ByVal id As Guid, ByVal table As DsBenutzer.FirmierungenDataTable, ByVal connection As DbConnection)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Firmierungen_SelectByUserId")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, _dsUserTemplate.Benutzer.IDColumn.ColumnName, DbType.Guid, id)
        Me.FillTable(table, commands, connection)
    End Sub

    Friend Sub FillKundennummern(ByVal table As DsBenutzer.KundennummernDataTable, ByVal connection As DbConnection)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, False)
        FillTable(table, commands, connection)
    End Sub

    Public Sub FillKundennummern(ByVal table As DsBenutzer.KundennummernDataTable)
        FillKundennummern(table, Nothing)
    End Sub

    ''' <summary>
    ''' Called by GetUser, so the Kundennummern that GetUser returns are limited to the given user.
    ''' </summary>
    Friend Sub FillKundennummernByUserId(ByVal id As Guid, ByVal table As DsBenutzer.KundennummernDataTable, ByVal connection As DbConnection)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Kundennummern_SelectByUserId")
        Dim selectCmd As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(selectCmd.SelectCommand, _dsUserTemplate.Benutzer.IDColumn.ColumnName, DbType.Guid, id)
        Me.FillTable(table, selectCmd, connection)
    End Sub

    Friend Sub FillLand(ByVal table As DsBenutzer.LandDataTable, ByVal connection As DbConnection)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, False)
        FillTable(table, commands, connection)
    End Sub

    Public Sub FillLand(ByVal table As DsBenutzer.LandDataTable)
        FillLand(table, Nothing)
    End Sub

    Friend Sub FillLandByUserId(ByVal id As Guid, ByVal table As DsBenutzer.LandDataTable, ByVal connection As DbConnection)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Land_SelectByUserId")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, _dsUserTemplate.Benutzer.IDColumn.ColumnName, DbType.Guid, id)
        Me.FillTable(table, commands, connection)
    End Sub

    Friend Sub FillLaender(ByVal table As DsBenutzer.LaenderDataTable, ByVal connection As DbConnection)
        ' True here, matching FillBerechtigungen; no Update method exists for Laender, so this
        ' table is only ever read from the database.
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, True)
        Me.FillTable(table, commands, connection)
    End Sub

    Public Sub FillLaender(ByVal table As DsBenutzer.LaenderDataTable)
        FillLaender(table, Nothing)
    End Sub

    ''' <summary>
    ''' Shared and independent of the database: fills the table from a fixed list of code and name
    ''' pairs, for use when the Laender table cannot or need not be loaded from the server.
    ''' </summary>
    Public Shared Sub FillLeanderWithDefaultValues(ByVal table As DsBenutzer.LaenderDataTable)
        ' Clearing first means repeated calls leave exactly one copy of the list instead of
        ' appending duplicate codes.
        table.Clear()
        table.AddLaenderRow("DEU", "DEUTSCHLAND")
        table.AddLaenderRow("BEL", "BELGIUM")
        table.AddLaenderRow("NLD", "NETHERLANDS")
        table.AddLaenderRow("AUT", "ÖSTERREICH")
        table.AddLaenderRow("CHE", "SCHWEIZ")
        table.AddLaenderRow("DNK", "DENMARK")
        table.AddLaenderRow("LUX", "LUXEMBOURG")
        table.AddLaenderRow("CZE", "CZECH REPUBLIC")
        table.AddLaenderRow("ALB", "ALBANIA")
        table.AddLaenderRow("AND", "ANDORRA")
        table.AddLaenderRow("ANT", "NETHERLANDS ANTILLES")
        table.AddLaenderRow("ARE", "UNITED ARAB EMIRATES")
        table.AddLaenderRow("ARG", "ARGENTINA")
        table.AddLaenderRow("AUS", "AUSTRALIA")
        table.AddLaenderRow("BEN", "BENIN")
        table.AddLaenderRow("BGR", "BULGARIA")
        table.AddLaenderRow("BHR", "BAHRAIN")
        table.AddLaenderRow("BHS", "BAHAMAS")
        table.AddLaenderRow("BLR", "BELARUS")
        table.AddLaenderRow("BMU", "BERMUDA")
        table.AddLaenderRow("BOL", "BOLIVIA")
        table.AddLaenderRow("BRA", "BRAZIL")
        table.AddLaenderRow("BRB", "BARBADOS")
        table.AddLaenderRow("CAN", "CANADA")
        table.AddLaenderRow("CHL", "CHILE")
        table.AddLaenderRow("CHN", "CHINA")
        table.AddLaenderRow("COL", "COLUMBIA")
        table.AddLaenderRow("CRI", "COSTA RICA")
        table.AddLaenderRow("CUB", "CUBA")
        table.AddLaenderRow("CYP", "CYPRUS")
        table.AddLaenderRow("DZA", "ALGERIA")
        table.AddLaenderRow("EGY", "EGYPT")
        table.AddLaenderRow("ESA", "EL SALVADOR")
        table.AddLaenderRow("ESP", "SPAIN")
        table.AddLaenderRow("EST", "ESTONIA")
        table.AddLaenderRow("FIN", "FINLAND")
        table.AddLaenderRow("FRA", "FRANCE")
        table.AddLaenderRow("FRO", "FÄRÖER")
        table.AddLaenderRow("GBR", "GREAT BRITAIN")
        table.AddLaenderRow("GEO", "GEORGIA")
        table.AddLaenderRow("GHA", "GHANA")
        table.AddLaenderRow("GIB", "GIBRALTAR")
        table.AddLaenderRow("GRC", "GREECE")
        table.AddLaenderRow("GUY", "GUYANA")
        table.AddLaenderRow("HKG", "HONGKONG")
        table.AddLaenderRow("HRV", "CROATIA")
        table.AddLaenderRow("HUN", "HUNGARY")
        table.AddLaenderRow("IDN", "INDONESIA")
        table.AddLaenderRow("IND", "INDIA")
        table.AddLaenderRow("IRL", "IRELAND")
        table.AddLaenderRow("IRN", "IRAN")
        table.AddLaenderRow("IRQ", "IRAK")
        table.AddLaenderRow("ISL", "ICELAND")
        table.AddLaenderRow("ISR", "ISRAEL")
        table.AddLaenderRow("ITA", "ITALY")
        table.AddLaenderRow("JAM", "JAMAIKA")
        table.AddLaenderRow("JEY", "JERSEY")
        table.AddLaenderRow("JOR", "JORDAN")
        table.AddLaenderRow("JPN", "JAPAN")
        table.AddLaenderRow("KAZ", "KASACHSTAN")
        table.AddLaenderRow("KEN", "KENYA")
        table.AddLaenderRow("KOR", "SOUTH KOREA")
        table.AddLaenderRow("KWT", "KUWAIT")
        table.AddLaenderRow("LBN", "LEBANON")
        table.AddLaenderRow("LBR", "LIBERIA")
        table.AddLaenderRow("LIE", "LIECHTENSTEIN")
        table.AddLaenderRow("LKA", "SRI LANKA")
        table.AddLaenderRow("LTU", "LITHUANIA")
        table.AddLaenderRow("LVA", "LATVIA")
        table.AddLaenderRow("MAR", "MOROCCO")
        table.AddLaenderRow("MCO", "MONACO")
        table.AddLaenderRow("MDA", "MOLDAWIEN")
        table.AddLaenderRow("MEX", "MEXICO")
        table.AddLaenderRow("MLT", "MALTA")
        table.AddLaenderRow("MMR", "MYANMAR")
        table.AddLaenderRow("MYS", "MALAYSIA")
        table.AddLaenderRow("NAM", "NAMIBIA")
        table.AddLaenderRow("NGA", "NIGERIA")
        table.AddLaenderRow("NOR", "NORWAY")
        table.AddLaenderRow("NZL", "NEW ZEALAND")
        table.AddLaenderRow("OMN", "OMAN")
        table.AddLaenderRow("PAK", "PAKISTAN")
        table.AddLaenderRow("PER", "PERU")
        table.AddLaenderRow("PHL", "PHILIPPINES")
        table.AddLaenderRow("PNG", "PAPUA NEW GUINEA")
        table.AddLaenderRow("POL", "POLAND")
        table.AddLaenderRow("PRT", "PORTUGAL")
        table.AddLaenderRow("RDW", "Rest-der-Welt")
        table.AddLaenderRow("ROU", "ROMANIA")
        table.AddLaenderRow("RUS", "RUSSIA")
        table.AddLaenderRow("SAU", "SAUDI-ARABIA")
        table.AddLaenderRow("SGP", "SINGAPORE")
        table.AddLaenderRow("SVK", "SLOWAKIA")
        table.AddLaenderRow("SVN", "SLOWENIA")
        table.AddLaenderRow("SWE", "SWEDEN")
        table.AddLaenderRow("SYR", "SYRIA")
        table.AddLaenderRow("THA", "THAILAND")
        table.AddLaenderRow("TUN", "TUNESIA")
        table.AddLaenderRow("TUR", "TÜRKEY")
        table.AddLaenderRow("TWN", "TAIWAN")
        table.AddLaenderRow("UGA", "UGANDA")
        table.AddLaenderRow("UKR", "UKRAINE")
        table.AddLaenderRow("URY", "URUGUAY")
        table.AddLaenderRow("USA", "USA")
        table.AddLaenderRow("VAT", "VATIKANSTADT")
        table.AddLaenderRow("VNM", "VIETNAM")
        table.AddLaenderRow("YEM", "YEMEN")
    End Sub

    ''' <summary>
    ''' Same default-fill pattern as the other tables; GetAllUsers and GetUser both load
    ''' Vertreter_Haendler in full.
    ''' </summary>
    Friend Sub FillVertreter_Haendler(ByVal table As DsBenutzer.Vertreter_HaendlerDataTable, ByVal connection As DbConnection)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(table, False)
        FillTable(table, commands, connection)
    End Sub

    Public Sub FillVertreter_Haendler(ByVal table As DsBenutzer.Vertreter_HaendlerDataTable)
        FillVertreter_Haendler(table, Nothing)
    End Sub

    ''' <summary>
    ''' Same single-Guid filter as the other ByUserId fills, passed to its own procedure.
    ''' </summary>
    Friend Sub FillVertreter_HaendlerByUserId(ByVal id As Guid, ByVal table As DsBenutzer.Vertreter_HaendlerDataTable, ByVal connection As DbConnection)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Vertreter_Haendler_SelectByUserID")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, _dsUserTemplate.Benutzer.IDColumn.ColumnName, DbType.Guid, id)
        Me.FillTable(table, commands, connection)
    End Sub

#End Region

#Region "UpdateXX Functions"
    ''' <summary>
    ''' Each Update method follows this pattern: commands come from the template table, while the
    ''' rows come from the caller's table; rowState tells UpdateTable which changes to send, and
    ''' trans ties the statements to the caller's transaction.
    ''' </summary>
    Friend Sub UpdateBenutzer(ByVal table As DsBenutzer.BenutzerDataTable, ByVal trans As DbTransaction, ByVal rowState As RowChangeState)
        ' Using the shared template rather than the passed table gives identical commands
        ' whichever DsBenutzer instance the rows belong to.
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(_dsUserTemplate.Benutzer, False)
        Me.UpdateTable(table, commands, rowState, trans)
    End Sub

    Friend Sub UpdateBenutzer_Berechtigungen(ByVal table As DsBenutzer.Benutzer_BerechtigungDataTable, ByVal trans As DbTransaction, ByVal rowState As RowChangeState)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(_dsUserTemplate.Benutzer_Berechtigung, False)
        Me.UpdateTable(table, commands, rowState, trans)
    End Sub

    Friend Sub UpdateFilialen(ByVal table As DsBenutzer.FilialenDataTable, ByVal trans As DbTransaction, ByVal rowState As RowChangeState)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(_dsUserTemplate.Filialen, False)
        Me.UpdateTable(table, commands, rowState, trans)
    End Sub

    Friend Sub UpdateAdressen(ByVal table As DsBenutzer.AdressenDataTable, ByVal trans As DbTransaction, ByVal rowState As RowChangeState)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(_dsUserTemplate.Adressen, False)
        Me.UpdateTable(table, commands, rowState, trans)
    End Sub

    Friend Sub UpdateFirmierungen(ByVal table As DsBenutzer.FirmierungenDataTable, ByVal trans As DbTransaction, ByVal rowState As RowChangeState)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(_dsUserTemplate.Firmierungen, False)
        Me.UpdateTable(table, commands, rowState, trans)
    End Sub

    Friend Sub UpdateKundennummern(ByVal table As DsBenutzer.KundennummernDataTable, ByVal trans As DbTransaction, ByVal rowState As RowChangeState)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(_dsUserTemplate.Kundennummern, False)
        Me.UpdateTable(table, commands, rowState, trans)
    End Sub

    Friend Sub UpdateLand(ByVal table As DsBenutzer.LandDataTable, ByVal trans As DbTransaction, ByVal rowState As RowChangeState)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(_dsUserTemplate.Land, False)
        Me.UpdateTable(table, commands, rowState, trans)
    End Sub

    Friend Sub UpdateVertreter_Haendler(ByVal table As DsBenutzer.Vertreter_HaendlerDataTable, ByVal trans As DbTransaction, ByVal rowState As RowChangeState)
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(_dsUserTemplate.Vertreter_Haendler, False)
        Me.UpdateTable(table, commands, rowState, trans)
    End Sub

    Friend Sub UpdateBerechtigungen(ByVal table As DsBenutzer.BerechtigungenDataTable, ByVal trans As DbTransaction, ByVal rowState As RowChangeState)
        ' True, matching the flag used by FillBerechtigungen.
        Dim commands As CommandCollection = Me.GetDefaultCommandCollection(_dsUserTemplate.Berechtigungen, True)
        Me.UpdateTable(table, commands, rowState, trans)
    End Sub
#End Region

#Region "Special Database Calls"

#Region "Get/Update"
    ''' <summary>
    ''' Loads every table in full, with no user filter, into a new dataset over one connection; the
    ''' connection is opened here and closed in Finally, whether the fills succeed or throw.
    ''' </summary>
    Public Function GetAllUsers() As DsBenutzer
        If IsDebugEnabled Then Log.Debug("Start loading all users...")
        Dim ds As DsBenutzer = Me.NewDataSet
        Dim connection As DbConnection = Nothing
        Try
            connection = Me.Database.GetNewOpenConnection()
            ' Lookup tables come first and Benutzer comes after Filialen; Benutzer_Berechtigung
            ' comes after both Benutzer and Berechtigungen, the same parent-first order UpdateUser
            ' uses for inserts.
            FillLaender(ds.Laender, connection)
            FillLand(ds.Land, connection)
            FillAdressen(ds.Adressen, connection)
            FillFirmierungen(ds.Firmierungen, connection)
            FillKundennummern(ds.Kundennummern, connection)
            FillVertreter_Haendler(ds.Vertreter_Haendler, connection)
            FillFilialen(ds.Filialen, connection)
            FillBenutzer(ds.Benutzer, connection)
            FillBerechtigungen(ds.Berechtigungen, connection)
            FillBenutzer_Berechtigung(ds.Benutzer_Berechtigung, connection)
            If IsDebugEnabled Then Log.Debug("All users loaded.")
            ' Returning from inside Try still runs Finally, so the connection is closed before the
            ' caller receives the dataset.
            Return ds
        Finally
            If Not connection Is Nothing Then connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same sequence as GetAllUsers, except that Kundennummern, Benutzer and Benutzer_Berechtigung
    ''' are filtered by userId; every other table is loaded in full so the user's references can be
    ''' resolved against it.
    ''' </summary>
    Public Function GetUser(ByVal userId As Guid) As DsBenutzer
        If IsDebugEnabled Then Log.DebugFormat("Start loading data for user '{0}'...", userId.ToString())
        Dim ds As DsBenutzer = Me.NewDataSet
        Dim connection As DbConnection = Nothing
        Try
            connection = Me.Database.GetNewOpenConnection()
            FillLaender(ds.Laender, connection)
            FillLand(ds.Land, connection)
            FillAdressen(ds.Adressen, connection)
            FillFirmierungen(ds.Firmierungen, connection)
            FillKundennummernByUserId(userId, ds.Kundennummern, connection)
            FillVertreter_Haendler(ds.Vertreter_Haendler, connection)
            FillFilialen(ds.Filialen, connection)
            FillBenutzerByUserId(userId, ds.Benutzer, connection)
            ' Berechtigungen is loaded in full rather than by user, so the dataset carries every
            ' right, including ones the user does not hold.
            FillBerechtigungen(ds.Berechtigungen, connection)
            FillBenutzer_BerechtigungByUserId(userId, ds.Benutzer_Berechtigung, connection)
            If IsDebugEnabled Then Log.DebugFormat("User '{0}' loaded.", userId.ToString())
            Return ds
        Finally
            If Not connection Is Nothing Then connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Saves all changed rows of the dataset, except those in Laender, in one ReadCommitted
    ''' transaction: it commits only if all eighteen Update calls succeed, and otherwise rolls back
    ''' and rethrows.
    ''' </summary>
    Public Sub UpdateUser(ByVal dsBenutzer As DsBenutzer)
        If IsDebugEnabled Then Log.Debug("Start saving DsBenutzer.")
        Dim connection As DbConnection = Nothing
        Dim trans As DbTransaction = Nothing
        Try
            connection = Me.Database.GetNewOpenConnection()
            ' The transaction is started on the connection opened here; every Update call receives
            ' it, so all statements run on this one connection.
            trans = connection.BeginTransaction(IsolationLevel.ReadCommitted)
            ' First pass, added and modified rows, in parent-first order: Land, Adressen,
            ' Firmierungen, Vertreter_Haendler and Filialen, then Benutzer, then Kundennummern,
            ' Berechtigungen and Benutzer_Berechtigung.
            Me.UpdateLand(dsBenutzer.Land, trans, RowChangeState.Added Or RowChangeState.Modified)
            Me.UpdateAdressen(dsBenutzer.Adressen, trans, RowChangeState.Added Or RowChangeState.Modified)
            Me.UpdateFirmierungen(dsBenutzer.Firmierungen, trans, RowChangeState.Added Or RowChangeState.Modified)
            Me.UpdateVertreter_Haendler(dsBenutzer.Vertreter_Haendler, trans, RowChangeState.Added Or RowChangeState.Modified)
            Me.UpdateFilialen(dsBenutzer.Filialen, trans, RowChangeState.Added Or RowChangeState.Modified)
            Me.UpdateBenutzer(dsBenutzer.Benutzer, trans, RowChangeState.Added Or RowChangeState.Modified)
            Me.UpdateKundennummern(dsBenutzer.Kundennummern, trans, RowChangeState.Added Or RowChangeState.Modified)
            Me.UpdateBerechtigungen(dsBenutzer.Berechtigungen, trans, RowChangeState.Added Or RowChangeState.Modified)
            Me.UpdateBenutzer_Berechtigungen(dsBenutzer.Benutzer_Berechtigung, trans, RowChangeState.Added Or RowChangeState.Modified)

            ' Second pass, deleted rows, in exactly the reverse order, so a row is written after
            ' the rows it refers to and removed before them; swapping entries in one pass without
            ' mirroring the change in the other would break that symmetry.
            Me.UpdateBenutzer_Berechtigungen(dsBenutzer.Benutzer_Berechtigung, trans, RowChangeState.Deleted)
            Me.UpdateKundennummern(dsBenutzer.Kundennummern, trans, RowChangeState.Deleted)
            Me.UpdateBerechtigungen(dsBenutzer.Berechtigungen, trans, RowChangeState.Deleted)
            Me.UpdateBenutzer(dsBenutzer.Benutzer, trans, RowChangeState.Deleted)
            Me.UpdateFilialen(dsBenutzer.Filialen, trans, RowChangeState.Deleted)
            Me.UpdateVertreter_Haendler(dsBenutzer.Vertreter_Haendler, trans, RowChangeState.Deleted)
            Me.UpdateFirmierungen(dsBenutzer.Firmierungen, trans, RowChangeState.Deleted)
            Me.UpdateAdressen(dsBenutzer.Adressen, trans, RowChangeState.Deleted)
            Me.UpdateLand(dsBenutzer.Land, trans, RowChangeState.Deleted)
            ' Reached only if every pass succeeded; if Commit itself throws, the Catch below still
            ' rolls back.
            trans.Commit()
        Catch ex As Exception
            ' trans is Nothing when opening the connection or beginning the transaction failed, so
            ' the Catch then only rethrows and Finally closes whatever was opened.
            If Not trans Is Nothing Then trans.Rollback()
            ' A bare Throw rethrows the same exception with its original stack trace.
            Throw
        Finally
            If Not connection Is Nothing Then connection.Close()
        End Try
    End Sub

#End Region

#Region "Merge"
    ''' <summary>
    ''' Copies data from source into target in memory only; nothing is saved until the target is
    ''' passed to UpdateUser. Land and Vertreter_Haendler are merged wholesale, while users,
    ''' customer numbers and permission links are added only when target has no conflicting row.
    ''' </summary>
    Public Sub Merge(ByVal source As DsBenutzer, ByVal target As DsBenutzer)
        ' DataTable.Merge matches rows by primary key where the table defines one: matching rows
        ' take the source values and the rest are added.
        target.Land.Merge(source.Land)
        target.Vertreter_Haendler.Merge(source.Vertreter_Haendler)

        Dim importedUsers As New Collections.Generic.List(Of DsBenutzer.BenutzerRow)()
        ' A source user is taken only if no target user has the same ID or the same AnmeldeName.
        ' Example: target holds ID A with name "x"; source ID B named "x" is skipped, source ID C
        ' named "y" is imported.
        For Each benutzer As DsBenutzer.BenutzerRow In source.Benutzer.Where(
            Function(s As DsBenutzer.BenutzerRow) _
                   Not target.Benutzer.Any(
                    Function(t As DsBenutzer.BenutzerRow) _
                        t.ID = s.ID OrElse _
                        (t.AnmeldeName = s.AnmeldeName))
            )
            ' Wir wollen den originalen locale User natürlich nicht einfach importieren, sondern halten uns neue Rows bereit:
            Dim newBenutzer As DsBenutzer.BenutzerRow = target.Benutzer.NewBenutzerRow()
            ' Fields are copied one by one into a new target row rather than importing the source
            ' row, so the row belongs to target's Benutzer table and its FilialenID can be
            ' replaced.
            With benutzer
                newBenutzer.ID = .ID
                ' Every imported user is attached to the target's Filialen row; Single throws
                ' InvalidOperationException unless target.Filialen holds exactly one row.
                newBenutzer.FilialenID = target.Filialen.Single.ID
                newBenutzer.Nachname = .Nachname
                ' Each optional column is copied only when set, because reading a null column
                ' through a typed-dataset property throws StrongTypingException; unset columns
                ' keep the new row's defaults.
                If Not .IsVornameNull() Then newBenutzer.Vorname = .Vorname
                If Not .IsBenutzerKurzZeichenNull() Then newBenutzer.BenutzerKurzZeichen = .BenutzerKurzZeichen
                If Not .IsTelNull() Then newBenutzer.Tel = .Tel
                If Not .IsFaxNull() Then newBenutzer.Fax = .Fax
                If Not .IsMobilNull() Then newBenutzer.Mobil = .Mobil
                If Not .IsMailNull() Then newBenutzer.Mail = .Mail
                If Not .IsAnredeNull() Then newBenutzer.Anrede = .Anrede
                If Not .IsAdminNull() Then newBenutzer.Admin = .Admin
                If Not .IsRolleNull() Then newBenutzer.Rolle = .Rolle
                If Not .IsHauptkontaktNull() Then newBenutzer.Hauptkontakt = .Hauptkontakt
                If Not .IsPasswortHashNull() Then newBenutzer.PasswortHash = .PasswortHash
                If Not .IsAnmeldeNameNull() Then newBenutzer.AnmeldeName = .AnmeldeName
                If Not .IsCreateUserNull() Then newBenutzer.CreateUser = .CreateUser
                If Not .IsChangeUserNull() Then newBenutzer.ChangeUser = .ChangeUser
            End With
            ' The added row is in the Added state, so a later UpdateUser inserts it in its first
            ' pass.
            target.Benutzer.AddBenutzerRow(newBenutzer)
            ' Wir merken uns die neuen Rows:
            importedUsers.Add(newBenutzer)
        Next

        ' A source Kundennummern row is copied only if target has no row with the same
        ' BerechtigungID and none with the same KundenNr. Example: target holds (100, R1); source
        ' (100, R2) and (200, R1) are skipped, (200, R2) is copied.
        For Each kundennummer As DsBenutzer.KundennummernRow In source.Kundennummern
            If Not target.Kundennummern.Any(
                Function(kr As DsBenutzer.KundennummernRow) _
                   kr.BerechtigungID = kundennummer.BerechtigungID) AndAlso Not (
                target.Kundennummern.Any(
                    Function(tk As DsBenutzer.KundennummernRow) _
                       tk.KundenNr = kundennummer.KundenNr OrElse _
                       tk.BerechtigungID = kundennummer.BerechtigungID)) Then

                Dim newKundennummer As DsBenutzer.KundennummernRow = target.Kundennummern.NewKundennummernRow()
                ' Copying ItemArray takes every column value at once, including the key; only
                ' FirmierungID is changed afterwards.
                newKundennummer.ItemArray = kundennummer.ItemArray
                ' Like FilialenID above, this requires exactly one row in target.Firmierungen or
                ' Single throws.
                newKundennummer.FirmierungID = target.Firmierungen.Single.ID
                target.Kundennummern.AddKundennummernRow(newKundennummer)
            End If
        Next

        ' Only users added in this call get permission links, so users already present in target
        ' keep their existing links unchanged.
        For Each user In importedUsers
            ' The lookup by ID finds the source row because the imported row's ID was copied from
            ' it; GetBenutzer_BerechtigungRows follows the dataset relation to that user's links
            ' in source.
            For Each benutzerBerechtigung As DsBenutzer.Benutzer_BerechtigungRow In
                source.Benutzer.Single(Function(u As DsBenutzer.BenutzerRow) u.ID = user.ID).GetBenutzer_BerechtigungRows().Where(
                    Function(br As DsBenutzer.Benutzer_BerechtigungRow)
                        ' Links to rights missing from target.Berechtigungen are dropped, since
                        ' Berechtigungen itself is not merged and such a link would point at
                        ' nothing in target.
                        Return target.Berechtigungen.Any(Function(tb As DsBenutzer.BerechtigungenRow) tb.ID = br.BerechtigungsID)
                    End Function)
                ' CopyRow creates the copy for the target link table, which is then added to it,
                ' leaving the source row unchanged.
                target.Benutzer_Berechtigung.AddBenutzer_BerechtigungRow(benutzerBerechtigung.CopyRow(target.Benutzer_Berechtigung))
            Next
        Next
    End Sub
#End Region

#End Region

#Region "Login"
    ''' <summary>
    ''' Checks a login name and password hash with one procedure call; it returns the user's Guid,
    ''' or Nothing when the procedure yields DBNull, and reports through userExists whether the name
    ''' is known.
    ''' </summary>
    Public Function Login(ByVal userName As String, ByVal pwdHash As String, ByRef userExists As Boolean) As Nullable(Of Guid)

        ' Set before any database work, so a caller whose call fails before the output parameter
        ' is read still sees False.
        userExists = False

        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Benutzer_Login")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, "@AnmeldeName", DbType.String, userName)
        Me.Database.AddInParameter(commands.SelectCommand, "@PasswortHash", DbType.String, pwdHash)

        ' The output parameter carries the existence flag separately from the returned ID, so a
        ' caller can tell a known name with a wrong hash from an unknown name.
        Me.Database.AddOutParameter(commands.SelectCommand, "@BenutzerExistiert", DbType.Boolean, 4)
        ' ExecuteScalar returns the first column of the first row, which is converted to a Guid
        ' below.
        Dim val As Object = Me.Database.ExecuteScalar(commands.SelectCommand)
        ' Output parameter values can be read only after the command has executed, so this must
        ' follow ExecuteScalar.
        userExists = CBool(commands.SelectCommand.Parameters("@BenutzerExistiert").Value)
        If val Is DBNull.Value Then
            Return Nothing
        End If
        Return CType(val, Guid)
    End Function
#End Region

#Region "ChangePassword"
    ''' <summary>
    ''' Passes the login name with the old and new hash to one procedure; it returns the
    ''' affected-row count that ExecuteNonQuery reports and sets userExists from the procedure's
    ''' output flag.
    ''' </summary>
    Public Function ChangePassword(ByVal userName As String, ByVal oldPWHash As String, ByVal newPWHash As String, ByRef userExists As Boolean) As Integer

        userExists = False
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Benutzer_ChangePassword")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, "@AnmeldeName", DbType.String, userName)
        Me.Database.AddInParameter(commands.SelectCommand, "@OldPasswortHash", DbType.String, oldPWHash)
        Me.Database.AddInParameter(commands.SelectCommand, "@NewPasswortHash", DbType.String, newPWHash)

        Me.Database.AddOutParameter(commands.SelectCommand, "@BenutzerExistiert", DbType.Boolean, 4)
        ' The count is returned unchanged; its meaning, and so how a caller can tell whether the
        ' password was changed, depends on what the procedure reports.
        Dim val As Integer = Me.Database.ExecuteNonQuery(commands.SelectCommand)
        userExists = CBool(commands.SelectCommand.Parameters("@BenutzerExistiert").Value)
        Return val
    End Function
#End Region

#Region "GetDescription"
    ''' <summary>
    ''' Looks up the description of one right in the current language; it returns Nothing for a null
    ''' or empty ID without touching the database.
    ''' </summary>
    Public Function GetDescriptionForBerechtigungsID(ByVal berechtigungsId As String) As String
        If String.IsNullOrEmpty(berechtigungsId) Then
            Return Nothing
        End If

        ' Builds the command directly instead of through CreateCommandCollection, so the language
        ' and ID parameters are the only ones added.
        Dim cmd As DbCommand = Me.Database.GetStoredProcCommand("dbo.Benutzer_Berechtigungen_SelectDescriptionById")
        Me.Database.AddInParameter(cmd, "@SpracheID", DbType.Int32, CurrentLanguage)
        Me.Database.AddInParameter(cmd, "@ID", DbType.String, berechtigungsId)

        Dim result As Object = Me.Database.ExecuteScalar(cmd)

        If IsDebugEnabled Then
            Log.DebugFormat("BerechtigungsId '{0}' is '{1}'.", berechtigungsId, result)
        End If

        ' TryCast gives Nothing when the procedure returns DBNull, no row, or a non-string value,
        ' instead of throwing.
        Return TryCast(result, String)
    End Function
#End Region


#Region "AddAdminUser/AddAllRights"
    ''' <summary>
    ''' Creates a user through a procedure from a login name, a password and a Nachname; all other
    ''' user columns are left to the procedure.
    ''' </summary>
    Public Sub AddAdminUser(ByVal loginName As String, ByVal password As String, ByVal nachname As String)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Benutzer_AddAdminUser")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, "@Nachname", DbType.String, nachname)
        Me.Database.AddInParameter(commands.SelectCommand, "@AnmeldeName", DbType.String, loginName)
        ' The password argument is sent as-is as @PasswortHash; no hashing is done in this method.
        Me.Database.AddInParameter(commands.SelectCommand, "@PasswortHash", DbType.String, password)
        Me.Database.ExecuteNonQuery(commands.SelectCommand)
    End Sub

    ''' <summary>
    ''' Grants rights through one procedure, keyed only by the given row's ID; nothing else from the
    ''' row is sent.
    ''' </summary>
    Public Sub AddAllRightForUser(ByVal user As DsBenutzer.BenutzerRow)
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Benutzer_AddAllRights")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, _dsUserTemplate.Benutzer.IDColumn.ColumnName, DbType.Guid, user.ID)
        Me.Database.ExecuteNonQuery(commands.SelectCommand)
    End Sub

    ''' <summary>
    ''' Grants one right to the users the procedure selects and returns the affected-row count from
    ''' ExecuteNonQuery; the ID is sent as a string, matching the string right IDs used in
    ''' GetDescriptionForBerechtigungsID.
    ''' </summary>
    Public Function AddRightForAllAdmins(ByVal right As DsBenutzer.BerechtigungenRow) As Integer
        Dim selectTm As TableMapperResult = New TableMapperResult("dbo.Benutzer_Benutzer_GrantRightForAllAdmins")
        Dim commands As CommandCollection = Me.CreateCommandCollection(selectTm)
        Me.Database.AddInParameter(commands.SelectCommand, _dsUserTemplate.Berechtigungen.IDColumn.ColumnName, DbType.String, right.ID)
        Return Me.Database.ExecuteNonQuery(commands.SelectCommand)
    End Function
#End Region

End Class
