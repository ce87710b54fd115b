Partial Public Class DsArtikel
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AnlagenSystemRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenSystem.BezeichnungColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Bezeichnung in Tabelle AnlagenSystem ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenSystem.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnungNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenSystem.BezeichnungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnungNull()
            Me(Me.tableAnlagenSystem.BezeichnungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetPreiseRows() As PreiseRow()
            If (Me.Table.ChildRelations("FK_AnlagenSystem_Preise") Is Nothing) Then
                Return New PreiseRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AnlagenSystem_Preise")),PreiseRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class ProfilAusfuehrungenRow
        Inherits Global.System.Data.DataRow
        
        Private tableProfilAusfuehrungen As ProfilAusfuehrungenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableProfilAusfuehrungen = CType(Me.Table,ProfilAusfuehrungenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableProfilAusfuehrungen.IDColumn),String)
            End Get
            Set
                Me(Me.tableProfilAusfuehrungen.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Try 
                    Return CType(Me(Me.tableProfilAusfuehrungen.BezeichnungColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Bezeichnung in Tabelle ProfilAusfuehrungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProfilAusfuehrungen.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnungNull() As Boolean
            Return Me.IsNull(Me.tableProfilAusfuehrungen.BezeichnungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnungNull()
            Me(Me.tableProfilAusfuehrungen.BezeichnungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetPreiseRows() As PreiseRow()
            If (Me.Table.ChildRelations("FK_ProfilAusfuehrungen_Preise") Is Nothing) Then
                Return New PreiseRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_ProfilAusfuehrungen_Preise")),PreiseRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class SobezKennzahlenSRow
        Inherits Global.System.Data.DataRow
        
        Private tableSobezKennzahlenS As SobezKennzahlenSDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSobezKennzahlenS = CType(Me.Table,SobezKennzahlenSDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableSobezKennzahlenS.IDColumn),String)
            End Get
            Set
                Me(Me.tableSobezKennzahlenS.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Try 
                    Return CType(Me(Me.tableSobezKennzahlenS.BezeichnungColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Bezeichnung in Tabelle SobezKennzahlenS ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSobezKennzahlenS.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnungNull() As Boolean
            Return Me.IsNull(Me.tableSobezKennzahlenS.BezeichnungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnungNull()
            Me(Me.tableSobezKennzahlenS.BezeichnungColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class SobezKennzahlenZRow
        Inherits Global.System.Data.DataRow
        
        Private tableSobezKennzahlenZ As SobezKennzahlenZDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSobezKennzahlenZ = CType(Me.Table,SobezKennzahlenZDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableSobezKennzahlenZ.IDColumn),String)
            End Get
            Set
                Me(Me.tableSobezKennzahlenZ.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Try 
                    Return CType(Me(Me.tableSobezKennzahlenZ.BezeichnungColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Bezeichnung in Tabelle SobezKennzahlenZ ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSobezKennzahlenZ.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnungNull() As Boolean
            Return Me.IsNull(Me.tableSobezKennzahlenZ.BezeichnungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnungNull()
            Me(Me.tableSobezKennzahlenZ.BezeichnungColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class AutokorrekturRow
        Inherits Global.System.Data.DataRow
        
        Private tableAutokorrektur As AutokorrekturDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAutokorrektur = CType(Me.Table,AutokorrekturDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Typ() As String
            Get
                Return CType(Me(Me.tableAutokorrektur.TypColumn),String)
            End Get
            Set
                Me(Me.tableAutokorrektur.TypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ZuErsetzen() As String
            Get
                Return CType(Me(Me.tableAutokorrektur.ZuErsetzenColumn),String)
            End Get
            Set
                Me(Me.tableAutokorrektur.ZuErsetzenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ErsetzenDurch() As String
            Get
                Return CType(Me(Me.tableAutokorrektur.ErsetzenDurchColumn),String)
            End Get
            Set
                Me(Me.tableAutokorrektur.ErsetzenDurchColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class SubKapitelRow
        Inherits Global.System.Data.DataRow
        
        Private tableSubKapitel As SubKapitelDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSubKapitel = CType(Me.Table,SubKapitelDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Nr() As Integer
            Get
                Return CType(Me(Me.tableSubKapitel.NrColumn),Integer)
            End Get
            Set
                Me(Me.tableSubKapitel.NrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KapitelNr() As Integer
            Get
                Return CType(Me(Me.tableSubKapitel.KapitelNrColumn),Integer)
            End Get
            Set
                Me(Me.tableSubKapitel.KapitelNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Return CType(Me(Me.tableSubKapitel.BezeichnungColumn),String)
            End Get
            Set
                Me(Me.tableSubKapitel.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ZuUebersetzen() As Boolean
            Get
                Return CType(Me(Me.tableSubKapitel.ZuUebersetzenColumn),Boolean)
            End Get
            Set
                Me(Me.tableSubKapitel.ZuUebersetzenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KapitelRow() As KapitelRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Kapitel_SubKapitel")),KapitelRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Kapitel_SubKapitel"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetArtikelGruppenRows() As ArtikelGruppenRow()
            If (Me.Table.ChildRelations("FK_SubKapitel_ArtikelGruppen") Is Nothing) Then
                Return New ArtikelGruppenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_SubKapitel_ArtikelGruppen")),ArtikelGruppenRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class KapitelRow
        Inherits Global.System.Data.DataRow
        
        Private tableKapitel As KapitelDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableKapitel = CType(Me.Table,KapitelDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Nr() As Integer
            Get
                Return CType(Me(Me.tableKapitel.NrColumn),Integer)
            End Get
            Set
                Me(Me.tableKapitel.NrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Katalog() As String
            Get
                Try 
                    Return CType(Me(Me.tableKapitel.KatalogColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Katalog in Tabelle Kapitel ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKapitel.KatalogColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KatalogKapitel() As String
            Get
                Try 
                    Return CType(Me(Me.tableKapitel.KatalogKapitelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte KatalogKapitel in Tabelle Kapitel ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKapitel.KatalogKapitelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Return CType(Me(Me.tableKapitel.BezeichnungColumn),String)
            End Get
            Set
                Me(Me.tableKapitel.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ZuUebersetzen() As Boolean
            Get
                Return CType(Me(Me.tableKapitel.ZuUebersetzenColumn),Boolean)
            End Get
            Set
                Me(Me.tableKapitel.ZuUebersetzenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsKatalogNull() As Boolean
            Return Me.IsNull(Me.tableKapitel.KatalogColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetKatalogNull()
            Me(Me.tableKapitel.KatalogColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsKatalogKapitelNull() As Boolean
            Return Me.IsNull(Me.tableKapitel.KatalogKapitelColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetKatalogKapitelNull()
            Me(Me.tableKapitel.KatalogKapitelColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetArtikelGruppenRows() As ArtikelGruppenRow()
            If (Me.Table.ChildRelations("FK_Kapitel_ArtikelGruppen") Is Nothing) Then
                Return New ArtikelGruppenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Kapitel_ArtikelGruppen")),ArtikelGruppenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetSubKapitelRows() As SubKapitelRow()
            If (Me.Table.ChildRelations("FK_Kapitel_SubKapitel") Is Nothing) Then
                Return New SubKapitelRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Kapitel_SubKapitel")),SubKapitelRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class KundenArtikelRow
        Inherits Global.System.Data.DataRow
        
        Private tableKundenArtikel As KundenArtikelDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableKundenArtikel = CType(Me.Table,KundenArtikelDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KundenNr() As String
            Get
                Return CType(Me(Me.tableKundenArtikel.KundenNrColumn),String)
            End Get
            Set
                Me(Me.tableKundenArtikel.KundenNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KundenArtikelNr() As String
            Get
                Return CType(Me(Me.tableKundenArtikel.KundenArtikelNrColumn),String)
            End Get
            Set
                Me(Me.tableKundenArtikel.KundenArtikelNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KundenArtikelBez() As String
            Get
                Return CType(Me(Me.tableKundenArtikel.KundenArtikelBezColumn),String)
            End Get
            Set
                Me(Me.tableKundenArtikel.KundenArtikelBezColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class PreiseRow
        Inherits Global.System.Data.DataRow
        
        Private tablePreise As PreiseDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePreise = CType(Me.Table,PreiseDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Id() As Integer
            Get
                Return CType(Me(Me.tablePreise.IdColumn),Integer)
            End Get
            Set
                Me(Me.tablePreise.IdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelId() As String
            Get
                Return CType(Me(Me.tablePreise.ArtikelIdColumn),String)
            End Get
            Set
                Me(Me.tablePreise.ArtikelIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelBu() As Integer
            Get
                Return CType(Me(Me.tablePreise.ArtikelBuColumn),Integer)
            End Get
            Set
                Me(Me.tablePreise.ArtikelBuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenArtId() As String
            Get
                Try 
                    Return CType(Me(Me.tablePreise.AnlagenArtIdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AnlagenArtId in Tabelle Preise ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePreise.AnlagenArtIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProfilAusfuehrungenId() As String
            Get
                Try 
                    Return CType(Me(Me.tablePreise.ProfilAusfuehrungenIdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ProfilAusfuehrungenId in Tabelle Preise ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePreise.ProfilAusfuehrungenIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenSystemId() As String
            Get
                Try 
                    Return CType(Me(Me.tablePreise.AnlagenSystemIdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AnlagenSystemId in Tabelle Preise ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePreise.AnlagenSystemIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Preis() As Decimal
            Get
                Return CType(Me(Me.tablePreise.PreisColumn),Decimal)
            End Get
            Set
                Me(Me.tablePreise.PreisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NurNeuAnlage() As Boolean
            Get
                Return CType(Me(Me.tablePreise.NurNeuAnlageColumn),Boolean)
            End Get
            Set
                Me(Me.tablePreise.NurNeuAnlageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchluesselAnzahl() As Integer
            Get
                Return CType(Me(Me.tablePreise.SchluesselAnzahlColumn),Integer)
            End Get
            Set
                Me(Me.tablePreise.SchluesselAnzahlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelRowParent() As ArtikelRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Artikel_Preise")),ArtikelRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Artikel_Preise"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenArtRow() As AnlagenArtRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AnlagenArt_Preise")),AnlagenArtRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AnlagenArt_Preise"))
            End Set
        End Property
        
    End Class
    
End Class
