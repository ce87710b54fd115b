Option Strict Off
Option Explicit On

Partial Public Class DsArtikel
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PreiseRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenSystemRow() As AnlagenSystemRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AnlagenSystem_Preise")),AnlagenSystemRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AnlagenSystem_Preise"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProfilAusfuehrungenRow() As ProfilAusfuehrungenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_ProfilAusfuehrungen_Preise")),ProfilAusfuehrungenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_ProfilAusfuehrungen_Preise"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnlagenArtIdNull() As Boolean
            Return Me.IsNull(Me.tablePreise.AnlagenArtIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnlagenArtIdNull()
            Me(Me.tablePreise.AnlagenArtIdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsProfilAusfuehrungenIdNull() As Boolean
            Return Me.IsNull(Me.tablePreise.ProfilAusfuehrungenIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetProfilAusfuehrungenIdNull()
            Me(Me.tablePreise.ProfilAusfuehrungenIdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnlagenSystemIdNull() As Boolean
            Return Me.IsNull(Me.tablePreise.AnlagenSystemIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnlagenSystemIdNull()
            Me(Me.tablePreise.AnlagenSystemIdColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class ArtikelGruppenRow
        Inherits Global.System.Data.DataRow
        
        Private tableArtikelGruppen As ArtikelGruppenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableArtikelGruppen = CType(Me.Table,ArtikelGruppenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableArtikelGruppen.IDColumn),String)
            End Get
            Set
                Me(Me.tableArtikelGruppen.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Kapitel() As Integer
            Get
                Return CType(Me(Me.tableArtikelGruppen.KapitelColumn),Integer)
            End Get
            Set
                Me(Me.tableArtikelGruppen.KapitelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SubKapitel() As Integer
            Get
                Return CType(Me(Me.tableArtikelGruppen.SubKapitelColumn),Integer)
            End Get
            Set
                Me(Me.tableArtikelGruppen.SubKapitelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Hersteller() As String
            Get
                Return CType(Me(Me.tableArtikelGruppen.HerstellerColumn),String)
            End Get
            Set
                Me(Me.tableArtikelGruppen.HerstellerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bild() As String
            Get
                Try 
                    Return CType(Me(Me.tableArtikelGruppen.BildColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Bild in Tabelle ArtikelGruppen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableArtikelGruppen.BildColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Masszeichnung() As String
            Get
                Try 
                    Return CType(Me(Me.tableArtikelGruppen.MasszeichnungColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Masszeichnung in Tabelle ArtikelGruppen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableArtikelGruppen.MasszeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Return CType(Me(Me.tableArtikelGruppen.BezeichnungColumn),String)
            End Get
            Set
                Me(Me.tableArtikelGruppen.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ZuUebersetzen() As Boolean
            Get
                Return CType(Me(Me.tableArtikelGruppen.ZuUebersetzenColumn),Boolean)
            End Get
            Set
                Me(Me.tableArtikelGruppen.ZuUebersetzenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SubKapitelRowParent() As SubKapitelRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_SubKapitel_ArtikelGruppen")),SubKapitelRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_SubKapitel_ArtikelGruppen"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KapitelRow() As KapitelRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Kapitel_ArtikelGruppen")),KapitelRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Kapitel_ArtikelGruppen"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBildNull() As Boolean
            Return Me.IsNull(Me.tableArtikelGruppen.BildColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBildNull()
            Me(Me.tableArtikelGruppen.BildColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsMasszeichnungNull() As Boolean
            Return Me.IsNull(Me.tableArtikelGruppen.MasszeichnungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetMasszeichnungNull()
            Me(Me.tableArtikelGruppen.MasszeichnungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetArtikelGruppen_ArtikelRows() As ArtikelGruppen_ArtikelRow()
            If (Me.Table.ChildRelations("FK_ArtikelGruppen_ArtikelGruppen_Artikel") Is Nothing) Then
                Return New ArtikelGruppen_ArtikelRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_ArtikelGruppen_ArtikelGruppen_Artikel")),ArtikelGruppen_ArtikelRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class ArtikelGruppen_ArtikelRow
        Inherits Global.System.Data.DataRow
        
        Private tableArtikelGruppen_Artikel As ArtikelGruppen_ArtikelDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableArtikelGruppen_Artikel = CType(Me.Table,ArtikelGruppen_ArtikelDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelGruppenId() As String
            Get
                Return CType(Me(Me.tableArtikelGruppen_Artikel.ArtikelGruppenIdColumn),String)
            End Get
            Set
                Me(Me.tableArtikelGruppen_Artikel.ArtikelGruppenIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelId() As String
            Get
                Return CType(Me(Me.tableArtikelGruppen_Artikel.ArtikelIdColumn),String)
            End Get
            Set
                Me(Me.tableArtikelGruppen_Artikel.ArtikelIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelBu() As Integer
            Get
                Return CType(Me(Me.tableArtikelGruppen_Artikel.ArtikelBuColumn),Integer)
            End Get
            Set
                Me(Me.tableArtikelGruppen_Artikel.ArtikelBuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelGruppenRow() As ArtikelGruppenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_ArtikelGruppen_ArtikelGruppen_Artikel")),ArtikelGruppenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_ArtikelGruppen_ArtikelGruppen_Artikel"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelRowParent() As ArtikelRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Artikel_ArtikelGruppen_Artikel")),ArtikelRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Artikel_ArtikelGruppen_Artikel"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class ArtikelRow
        Inherits Global.System.Data.DataRow
        
        Private tableArtikel As ArtikelDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableArtikel = CType(Me.Table,ArtikelDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Id() As String
            Get
                Return CType(Me(Me.tableArtikel.IdColumn),String)
            End Get
            Set
                Me(Me.tableArtikel.IdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bu() As Integer
            Get
                Return CType(Me(Me.tableArtikel.BuColumn),Integer)
            End Get
            Set
                Me(Me.tableArtikel.BuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AlternativeArtikelGruppenID() As String
            Get
                Try 
                    Return CType(Me(Me.tableArtikel.AlternativeArtikelGruppenIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AlternativeArtikelGruppenID in Tabelle Artikel ist DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableArtikel.AlternativeArtikelGruppenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HatEanAlias() As Boolean
            Get
                Return CType(Me(Me.tableArtikel.HatEanAliasColumn),Boolean)
            End Get
            Set
                Me(Me.tableArtikel.HatEanAliasColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AlternativeArtikelGruppenRow() As AlternativeArtikelGruppenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AlternativeArtikelGruppen_Artikel")),AlternativeArtikelGruppenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AlternativeArtikelGruppen_Artikel"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAlternativeArtikelGruppenIDNull() As Boolean
            Return Me.IsNull(Me.tableArtikel.AlternativeArtikelGruppenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAlternativeArtikelGruppenIDNull()
            Me(Me.tableArtikel.AlternativeArtikelGruppenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetEANAliasseRows() As EANAliasseRow()
            If (Me.Table.ChildRelations("FK_Artikel_EANAliasse") Is Nothing) Then
                Return New EANAliasseRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Artikel_EANAliasse")),EANAliasseRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetArtikelMerkmaleRows() As ArtikelMerkmaleRow()
            If (Me.Table.ChildRelations("FK_Artikel_ArtikelMerkmale") Is Nothing) Then
                Return New ArtikelMerkmaleRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Artikel_ArtikelMerkmale")),ArtikelMerkmaleRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetArtikelMerkmalsBezeichnungenRows() As ArtikelMerkmalsBezeichnungenRow()
            If (Me.Table.ChildRelations("FK_Artikel_ArtikelMerkmalsBezeichnungen") Is Nothing) Then
                Return New ArtikelMerkmalsBezeichnungenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Artikel_ArtikelMerkmalsBezeichnungen")),ArtikelMerkmalsBezeichnungenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetArtikelGruppen_ArtikelRows() As ArtikelGruppen_ArtikelRow()
            If (Me.Table.ChildRelations("FK_Artikel_ArtikelGruppen_Artikel") Is Nothing) Then
                Return New ArtikelGruppen_ArtikelRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Artikel_ArtikelGruppen_Artikel")),ArtikelGruppen_ArtikelRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetPreiseRows() As PreiseRow()
            If (Me.Table.ChildRelations("FK_Artikel_Preise") Is Nothing) Then
                Return New PreiseRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Artikel_Preise")),PreiseRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class AlternativeArtikelGruppenRow
        Inherits Global.System.Data.DataRow
        
        Private tableAlternativeArtikelGruppen As AlternativeArtikelGruppenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAlternativeArtikelGruppen = CType(Me.Table,AlternativeArtikelGruppenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableAlternativeArtikelGruppen.IDColumn),String)
            End Get
            Set
                Me(Me.tableAlternativeArtikelGruppen.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bild() As String
            Get
                Try 
                    Return CType(Me(Me.tableAlternativeArtikelGruppen.BildColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Bild in Tabelle AlternativeArtikelGruppen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAlternativeArtikelGruppen.BildColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Masszeichnung() As String
            Get
                Try 
                    Return CType(Me(Me.tableAlternativeArtikelGruppen.MasszeichnungColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Masszeichnung in Tabelle AlternativeArtikelGruppen ist DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAlternativeArtikelGruppen.MasszeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Return CType(Me(Me.tableAlternativeArtikelGruppen.BezeichnungColumn),String)
            End Get
            Set
                Me(Me.tableAlternativeArtikelGruppen.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ZuUebersetzen() As Boolean
            Get
                Return CType(Me(Me.tableAlternativeArtikelGruppen.ZuUebersetzenColumn),Boolean)
            End Get
            Set
                Me(Me.tableAlternativeArtikelGruppen.ZuUebersetzenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBildNull() As Boolean
            Return Me.IsNull(Me.tableAlternativeArtikelGruppen.BildColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBildNull()
            Me(Me.tableAlternativeArtikelGruppen.BildColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsMasszeichnungNull() As Boolean
            Return Me.IsNull(Me.tableAlternativeArtikelGruppen.MasszeichnungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetMasszeichnungNull()
            Me(Me.tableAlternativeArtikelGruppen.MasszeichnungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetArtikelRows() As ArtikelRow()
            If (Me.Table.ChildRelations("FK_AlternativeArtikelGruppen_Artikel") Is Nothing) Then
                Return New ArtikelRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AlternativeArtikelGruppen_Artikel")),ArtikelRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ArtikelMerkmalsBezeichnungenRow
        Inherits Global.System.Data.DataRow
        
        Private tableArtikelMerkmalsBezeichnungen As ArtikelMerkmalsBezeichnungenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableArtikelMerkmalsBezeichnungen = CType(Me.Table,ArtikelMerkmalsBezeichnungenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelID() As String
            Get
                Return CType(Me(Me.tableArtikelMerkmalsBezeichnungen.ArtikelIDColumn),String)
            End Get
            Set
                Me(Me.tableArtikelMerkmalsBezeichnungen.ArtikelIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelBU() As Integer
            Get
                Return CType(Me(Me.tableArtikelMerkmalsBezeichnungen.ArtikelBUColumn),Integer)
            End Get
            Set
                Me(Me.tableArtikelMerkmalsBezeichnungen.ArtikelBUColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Merkmal() As String
            Get
                Return CType(Me(Me.tableArtikelMerkmalsBezeichnungen.MerkmalColumn),String)
            End Get
            Set
                Me(Me.tableArtikelMerkmalsBezeichnungen.MerkmalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Return CType(Me(Me.tableArtikelMerkmalsBezeichnungen.BezeichnungColumn),String)
            End Get
            Set
                Me(Me.tableArtikelMerkmalsBezeichnungen.BezeichnungColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
