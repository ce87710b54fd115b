' Fills the tables of the typed DsArtikel data set from the database through helpers inherited
' from DbManagerBase. Each fill method gets a command collection for its table from the base class
' and passes it with a connection to FillTable; the public one-argument overloads pass Nothing
' instead of a connection. Three loader functions open one connection, run a fixed sequence of
' fills on it and close it in a Finally block, differing in which tables they load. Instances are
' built through the Friend constructor, as DbManager does, and carry its shared Database and
' language id.
Imports System.Data.Common
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAbstractionLayer
Imports PRIDARIX.CyriVik.Common

Namespace Manager
    Public Class DbArticleManager
        Inherits DbManagerBase

#Region "Constructor"

        ''' <summary>
        ''' Friend constructor: DbManager.ArticleManager creates the instance and supplies the
        ''' shared Database and language id to DbManagerBase.
        ''' </summary>
        Friend Sub New(ByVal database As DataAbstractionLayer.Database, ByVal languageId As Integer)
            MyBase.New(database, languageId)
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Each read returns a new, empty DsArtikel, so callers that keep working on one data set
        ''' must store the result rather than read the property again.
        ''' </summary>
        Public ReadOnly Property NewDataSet() As DsArtikel
            Get
                Return New DsArtikel()
            End Get
        End Property

#End Region

#Region "Fill functions"

        ''' <summary>
        ''' Every fill method follows this pattern: the base class builds the default command
        ''' collection for the typed table, and FillTable loads it over the given connection. The
        ''' Boolean passed to GetDefaultCommandCollection is the only thing that differs between
        ''' them: True here and for AnlagenSystem, ProfilAusfuehrungen, both Sobez tables, Kapitel,
        ''' SubKapitel, ArtikelGruppen, ArtikelMerkmalsBezeichnungen, ArtikelMerkmale and
        ''' AlternativeArtikelGruppen, and False for the rest.
        ''' </summary>
        Friend Sub FillAnlagenArt(ByVal table As DsArtikel.AnlagenArtDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)
            FillTable(table, commands, connection)
        End Sub
        ''' <summary>
        ''' Public overload that passes Nothing as connection, leaving connection handling to
        ''' FillTable. Only AnlagenArt, AnlagenSystem, ProfilAusfuehrungen, the two Sobez tables,
        ''' Autokorrektur and Preise have such an overload; the other fill methods are Friend.
        ''' </summary>
        Public Sub FillAnlagenArt(ByVal table As DsArtikel.AnlagenArtDataTable)
            FillAnlagenArt(table, Nothing)
        End Sub

        Friend Sub FillAnlagenSystem(ByVal table As DsArtikel.AnlagenSystemDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub
        Public Sub FillAnlagenSystem(ByVal table As DsArtikel.AnlagenSystemDataTable)
            FillAnlagenSystem(table, Nothing)
        End Sub

        Friend Sub FillProfilAusfuehrungen(ByVal table As DsArtikel.ProfilAusfuehrungenDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub
        Public Sub FillProfilAusfuehrungen(ByVal table As DsArtikel.ProfilAusfuehrungenDataTable)
            FillProfilAusfuehrungen(table, Nothing)
        End Sub

        Friend Sub FillSobezKennzahlenS(ByVal table As DsArtikel.SobezKennzahlenSDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub
        Public Sub FillSobezKennzahlenS(ByVal table As DsArtikel.SobezKennzahlenSDataTable)
            FillSobezKennzahlenS(table, Nothing)
        End Sub

        Friend Sub FillSobezKennzahlenZ(ByVal table As DsArtikel.SobezKennzahlenZDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub
        Public Sub FillSobezKennzahlenZ(ByVal table As DsArtikel.SobezKennzahlenZDataTable)
            FillSobezKennzahlenZ(table, Nothing)
        End Sub

        Friend Sub FillAutokorrektur(ByVal table As DsArtikel.AutokorrekturDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, False)

            FillTable(table, commands, connection)
        End Sub
        Public Sub FillAutokorrektur(ByVal table As DsArtikel.AutokorrekturDataTable)
            FillAutokorrektur(table, Nothing)
        End Sub

        ''' <summary>
        ''' Preise has a public overload but is not among the pre-filled tables; it is loaded by
        ''' LoadArticleDataBase, not by NewDataSetWithPreFilledTables.
        ''' </summary>
        Friend Sub FillPreise(ByVal table As DsArtikel.PreiseDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, False)

            FillTable(table, commands, connection)
        End Sub
        Public Sub FillPreise(ByVal table As DsArtikel.PreiseDataTable)
            FillPreise(table, Nothing)
        End Sub

        ''' <summary>
        ''' From here on the fill methods have no public overload and are called from
        ''' LoadArticleDataBase with its shared connection.
        ''' </summary>
        Friend Sub FillKapitel(ByVal table As DsArtikel.KapitelDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillSubKapitel(ByVal table As DsArtikel.SubKapitelDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillKundenArtikel(ByVal table As DsArtikel.KundenArtikelDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, False)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillArtikelGruppen(ByVal table As DsArtikel.ArtikelGruppenDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillArtikelMerkmalsBezeichnungen(ByVal table As DsArtikel.ArtikelMerkmalsBezeichnungenDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillArtikelGruppen_Artikel(ByVal table As DsArtikel.ArtikelGruppen_ArtikelDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, False)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillArtikel(ByVal table As DsArtikel.ArtikelDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, False)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillArtikelMerkmale(ByVal table As DsArtikel.ArtikelMerkmaleDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillAlternativeArtikelGruppen(ByVal table As DsArtikel.AlternativeArtikelGruppenDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, True)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillEANAliasse(ByVal table As DsArtikel.EANAliasseDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, False)

            FillTable(table, commands, connection)
        End Sub

        ''' <summary>
        ''' Fills the same AnlagenArt table as FillAnlagenArt, but through a named stored procedure
        ''' instead of the default mapping, with the language parameter added to its select command
        ''' before loading.
        ''' </summary>
        Private Sub FillAnlagenArtForNewInstallations(ByVal table As DsArtikel.AnlagenArtDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = CreateCommandCollection(New TableMapperResult("dbo.Artikel_AnlagenArtForNewInstallations_Select"))
            AddLanguageParameter(commands.SelectCommand)

            FillTable(table, commands, connection)
        End Sub

        Friend Sub FillAnlagenMerkmale(ByVal table As DsArtikel.AnlagenMerkmaleDataTable, ByVal connection As DbConnection)
            Dim commands As CommandCollection = GetDefaultCommandCollection(table, False)

            FillTable(table, commands, connection)
        End Sub

        ''' <summary>
        ''' Loads the six tables below over one connection, opened once and shared by all fills, and
        ''' returns the data set with every other table left empty.
        ''' </summary>
        Public Function NewDataSetWithPreFilledTables() As DsArtikel
            If IsDebugEnabled Then Log.Debug("Start loading NewDataSetWithPreFilledTables...")
            Dim dsArtikel As DsArtikel = Me.NewDataSet
            Dim connection As DbConnection = Nothing
            Try
                ' If opening fails, connection stays Nothing, the Finally skips Close and the
                ' exception reaches the caller; a failing fill also propagates, with the
                ' connection still closed.
                connection = Me.Database.GetNewOpenConnection()
                Me.FillAnlagenArt(dsArtikel.AnlagenArt, connection)
                Me.FillAnlagenSystem(dsArtikel.AnlagenSystem, connection)
                Me.FillProfilAusfuehrungen(dsArtikel.ProfilAusfuehrungen, connection)
                Me.FillSobezKennzahlenS(dsArtikel.SobezKennzahlenS, connection)
                Me.FillSobezKennzahlenZ(dsArtikel.SobezKennzahlenZ, connection)
                Me.FillAutokorrektur(dsArtikel.Autokorrektur, connection)

                ' Returning inside Try still runs the Finally, so the connection is closed after
                ' all fills and before the caller receives the data set.
                Return dsArtikel
            Finally
                If connection IsNot Nothing Then
                    connection.Close()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Only AnlagenArt is loaded, through the new-installation procedure; all other tables of
        ''' the returned data set stay empty.
        ''' </summary>
        Public Function NewDataSetForNewInstallations() As DsArtikel
            If IsDebugEnabled Then Log.Debug("Start loading NewDataSetForNewInstallations...")
            Dim dsArtikel As DsArtikel = Me.NewDataSet
            Dim connection As DbConnection = Nothing
            Try
                connection = Me.Database.GetNewOpenConnection()
                Me.FillAnlagenArtForNewInstallations(dsArtikel.AnlagenArt, connection)

                Return dsArtikel
            Finally
                If connection IsNot Nothing Then
                    connection.Close()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Calls each of the 18 Friend and public fill methods once over one connection; the first
        ''' six fills repeat NewDataSetWithPreFilledTables in the same order, so the tables that
        ''' method fills are a subset of those filled here.
        ''' </summary>
        Public Function LoadArticleDataBase() As DsArtikel
            If IsDebugEnabled Then Log.Debug("Start loading complete Article-database...")
            Dim dsArtikel As DsArtikel = Me.NewDataSet
            Dim connection As DbConnection = Nothing
            Try
                connection = Me.Database.GetNewOpenConnection()
                Me.FillAnlagenArt(dsArtikel.AnlagenArt, connection)
                Me.FillAnlagenSystem(dsArtikel.AnlagenSystem, connection)
                Me.FillProfilAusfuehrungen(dsArtikel.ProfilAusfuehrungen, connection)
                Me.FillSobezKennzahlenS(dsArtikel.SobezKennzahlenS, connection)
                Me.FillSobezKennzahlenZ(dsArtikel.SobezKennzahlenZ, connection)
                Me.FillAutokorrektur(dsArtikel.Autokorrektur, connection)
                Me.FillAlternativeArtikelGruppen(dsArtikel.AlternativeArtikelGruppen, connection)
                Me.FillKundenArtikel(dsArtikel.KundenArtikel, connection)

                ' This block fills Kapitel, SubKapitel and ArtikelGruppen before Artikel, and
                ' Artikel before the link table ArtikelGruppen_Artikel and the Merkmal, EAN and
                ' price tables, all on the same open connection.
                Me.FillKapitel(dsArtikel.Kapitel, connection)
                Me.FillSubKapitel(dsArtikel.SubKapitel, connection)
                Me.FillArtikelGruppen(dsArtikel.ArtikelGruppen, connection)
                Me.FillArtikel(dsArtikel.Artikel, connection)
                Me.FillArtikelGruppen_Artikel(dsArtikel.ArtikelGruppen_Artikel, connection)
                Me.FillArtikelMerkmalsBezeichnungen(dsArtikel.ArtikelMerkmalsBezeichnungen, connection)
                Me.FillArtikelMerkmale(dsArtikel.ArtikelMerkmale, connection)
                Me.FillEANAliasse(dsArtikel.EANAliasse, connection)
                Me.FillPreise(dsArtikel.Preise, connection)

                Me.FillAnlagenMerkmale(dsArtikel.AnlagenMerkmale, connection)

                Return dsArtikel
            Finally
                If connection IsNot Nothing Then
                    connection.Close()
                End If
                ' Logged inside the Finally, so the finished message also appears when a fill
                ' threw, after the connection has been closed.
                If IsDebugEnabled Then Log.Debug("Finished loading complete Article-database...")
            End Try
        End Function


#End Region

    End Class
End Namespace
