Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class AnlagenKopfRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenArt() As String
            Get
                If Me.IsAnlagenArtNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAnlagenKopf.AnlagenArtColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAnlagenKopf.AnlagenArtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProfilAusfuehrung() As String
            Get
                If Me.IsProfilAusfuehrungNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAnlagenKopf.ProfilAusfuehrungColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAnlagenKopf.ProfilAusfuehrungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenSystem() As String
            Get
                If Me.IsAnlagenSystemNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAnlagenKopf.AnlagenSystemColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAnlagenKopf.AnlagenSystemColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SobezKennzahlS() As String
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.SobezKennzahlSColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SobezKennzahlS in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.SobezKennzahlSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SobezKennzahlZ() As String
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.SobezKennzahlZColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SobezKennzahlZ in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.SobezKennzahlZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenNr() As String
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.AnlagenNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AnlagenNr in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.AnlagenNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KWDDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.KWDDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte KWDDatum in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.KWDDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.AnlagenDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AnlagenDatum in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.AnlagenDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlageMitKarte() As Boolean
            Get
                Return CType(Me(Me.tableAnlagenKopf.AnlageMitKarteColumn),Boolean)
            End Get
            Set
                Me(Me.tableAnlagenKopf.AnlageMitKarteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SikaAusfuehrung() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.SikaAusfuehrungColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SikaAusfuehrung in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.SikaAusfuehrungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Elektronik() As Boolean
            Get
                Return CType(Me(Me.tableAnlagenKopf.ElektronikColumn),Boolean)
            End Get
            Set
                Me(Me.tableAnlagenKopf.ElektronikColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VorlageAnlagenKopfID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.VorlageAnlagenKopfIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte VorlageAnlagenKopfID in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.VorlageAnlagenKopfIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ERestriktion() As Boolean
            Get
                Return CType(Me(Me.tableAnlagenKopf.ERestriktionColumn),Boolean)
            End Get
            Set
                Me(Me.tableAnlagenKopf.ERestriktionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AdressenID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.AdressenIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AdressenID in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.AdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.CreateUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.CreateUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableAnlagenKopf.ChangeUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle AnlagenKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAnlagenKopf.ChangeUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsAdressenRow() As AuftragsAdressenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AuftragsAdressen_AnlagenKopf")),AuftragsAdressenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AuftragsAdressen_AnlagenKopf"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnlagenArtNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.AnlagenArtColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnlagenArtNull()
            Me(Me.tableAnlagenKopf.AnlagenArtColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsProfilAusfuehrungNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.ProfilAusfuehrungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetProfilAusfuehrungNull()
            Me(Me.tableAnlagenKopf.ProfilAusfuehrungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnlagenSystemNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.AnlagenSystemColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnlagenSystemNull()
            Me(Me.tableAnlagenKopf.AnlagenSystemColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSobezKennzahlSNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.SobezKennzahlSColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSobezKennzahlSNull()
            Me(Me.tableAnlagenKopf.SobezKennzahlSColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSobezKennzahlZNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.SobezKennzahlZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSobezKennzahlZNull()
            Me(Me.tableAnlagenKopf.SobezKennzahlZColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnlagenNrNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.AnlagenNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnlagenNrNull()
            Me(Me.tableAnlagenKopf.AnlagenNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsKWDDatumNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.KWDDatumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetKWDDatumNull()
            Me(Me.tableAnlagenKopf.KWDDatumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnlagenDatumNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.AnlagenDatumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnlagenDatumNull()
            Me(Me.tableAnlagenKopf.AnlagenDatumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSikaAusfuehrungNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.SikaAusfuehrungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSikaAusfuehrungNull()
            Me(Me.tableAnlagenKopf.SikaAusfuehrungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsVorlageAnlagenKopfIDNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.VorlageAnlagenKopfIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetVorlageAnlagenKopfIDNull()
            Me(Me.tableAnlagenKopf.VorlageAnlagenKopfIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.AdressenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAdressenIDNull()
            Me(Me.tableAnlagenKopf.AdressenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.CreateUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableAnlagenKopf.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableAnlagenKopf.ChangeUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableAnlagenKopf.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetPositionenRows() As PositionenRow()
            If (Me.Table.ChildRelations("FK_AnlagenKopf_Positionen") Is Nothing) Then
                Return New PositionenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AnlagenKopf_Positionen")),PositionenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetSchliessungenRows() As SchliessungenRow()
            If (Me.Table.ChildRelations("FK_AnlagenKopf_Schliessungen") Is Nothing) Then
                Return New SchliessungenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AnlagenKopf_Schliessungen")),SchliessungenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetMerkmaleRows() As MerkmaleRow()
            If (Me.Table.ChildRelations("FK_Merkmale_AnlagenKopf") Is Nothing) Then
                Return New MerkmaleRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Merkmale_AnlagenKopf")),MerkmaleRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAuftragsKopf_AnlagenKopfRows() As AuftragsKopf_AnlagenKopfRow()
            If (Me.Table.ChildRelations("FK_AnlagenKopf_AuftragsKopf_AnlagenKopf") Is Nothing) Then
                Return New AuftragsKopf_AnlagenKopfRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AnlagenKopf_AuftragsKopf_AnlagenKopf")),AuftragsKopf_AnlagenKopfRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class AuftragsAdressenRow
        Inherits Global.System.Data.DataRow
        
        Public Const MaxFieldLength As Short = 34
        
        Private _MyTable As AuftragsAdressenDataTable
        
        Private tableAuftragsAdressen As AuftragsAdressenDataTable
        
        Private ReadOnly Property MyTable() As AuftragsAdressenDataTable
            Get
                Return _MyTable
            End Get
        End Property
        
        Public Function Copy(ByVal auftragsAdressenTable As AuftragsAdressenDataTable) As AuftragsAdressenRow
            Dim newRow As AuftragsAdressenRow = auftragsAdressenTable.NewAuftragsAdressenRow()
            newRow.ItemArray = Me.ItemArray
            newRow.ID = Global.System.Guid.NewGuid()
            Return newRow
        End Function
        
        Public Function CheckAdress() As Boolean
            If OverLengthColumns.Any() Then
                Return False
            ElseIf UnfilledMandatoryColumns.Any() Then
                Return False
            Else
                Return True
            End If
        End Function
        
        Public ReadOnly Property OverLengthColumns() As IEnumerable(Of Global.System.Data.DataColumn)
            Get
                Return MyTable.Columns.OfType(Of Global.System.Data.DataColumn)().Where(Function(col) Not MyTable.IdColumns.Contains(col.ColumnName) AndAlso Me(col.ColumnName).ToString().Length > MaxFieldLength)
            End Get
        End Property
        
        Public ReadOnly Property UnfilledMandatoryColumns() As IEnumerable(Of Global.System.Data.DataColumn)
            Get
                If String.IsNullOrWhiteSpace(BenutzerNachname) AndAlso String.IsNullOrWhiteSpace(BenutzerFirmenname1) AndAlso String.IsNullOrWhiteSpace(BenutzerFirmenname2) Then
                    Return New List(Of Global.System.Data.DataColumn)()
                Else
                    Return MyTable.Columns.OfType(Of Global.System.Data.DataColumn)().Where(Function(col) MyTable.AlaMandatoryFields.Contains(col.ColumnName) AndAlso String.IsNullOrWhiteSpace(Me(col.ColumnName).ToString()))
                End If
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me._MyTable = CType(Me.Table,AuftragsAdressenDataTable)
            Me.tableAuftragsAdressen = CType(Me.Table,AuftragsAdressenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Global.System.Guid
            Get
                Return CType(Me(Me.tableAuftragsAdressen.IDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableAuftragsAdressen.IDColumn) = value
            End Set
        End Property
        
    End Class
    
    
End Class
