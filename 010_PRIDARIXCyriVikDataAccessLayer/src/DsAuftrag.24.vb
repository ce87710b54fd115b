' Extends the typed row class for the Positionen table in DsAuftrag. It adds typed column
' accessors, navigation to parent rows through named relations, and DBNull test/clear pairs for
' nullable columns. It also adds derived strings built from this row, its parent rows
' (AnlagenKopf, Schliessungen, AuftragsKopf) and its Merkmale child rows. MatchCode is the main
' consumer: it checks the row's foreign-key columns for DBNull before following the matching
' parent relation, gathers key/value pairs, and emits them sorted by key. With Option Strict Off,
' values passed to keys.Add and the literal 0 returned as AnlagenTyp are converted implicitly at
' run time rather than checked at compile time.
Option Strict Off
Option Explicit On

Imports PRIDARIX.CyriVik.Common

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    Partial Public Class PositionenRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Reading IstGS while the column holds DBNull fails in the cast below; callers should test
        ''' IsIstGSNull first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IstGS() As Integer
            Get
                Try 
                    ' CType of DBNull.Value to Integer throws InvalidCastException, which is
                    ' caught only to be rethrown as StrongTypingException with the original as
                    ' inner exception.
                    Return CType(Me(Me.tablePositionen.IstGSColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte IstGS in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                ' The setter can only store an Integer; clearing the column back to DBNull goes
                ' through SetIstGSNull.
                Me(Me.tablePositionen.IstGSColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike IstGS, this getter has no Try block, so a DBNull value surfaces as the raw
        ''' InvalidCastException instead of a StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESchlGrpPos() As Integer
            Get
                ' Cast runs on every read; the value is not cached in the row object.
                Return CType(Me(Me.tablePositionen.ESchlGrpPosColumn),Integer)
            End Get
            Set
                Me(Me.tablePositionen.ESchlGrpPosColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same shape as ESchlGrpPos: no DBNull wrapping, so an empty column throws
        ''' InvalidCastException directly.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESchlSPos() As Integer
            Get
                Return CType(Me(Me.tablePositionen.ESchlSPosColumn),Integer)
            End Get
            Set
                Me(Me.tablePositionen.ESchlSPosColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Parent navigation resolves the relation by its string name on each call, so renaming the
        ''' relation in the dataset schema requires changing both the getter and setter strings.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsAdressenRow() As AuftragsAdressenRow
            Get
                ' GetParentRow returns Nothing when no row in the parent table matches this row's
                ' foreign-key values.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AuftragsAdressen_Positionen")),AuftragsAdressenRow)
            End Get
            Set
                ' SetParentRow copies the parent's key values into this row's foreign-key columns;
                ' passing Nothing clears the link.
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AuftragsAdressen_Positionen"))
            End Set
        End Property

        ''' <summary>
        ''' Getter yields Nothing when ESchliessungenID has no matching parent row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESchliessungenRow() As ESchliessungenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_ESchliessungen_Positionen")),ESchliessungenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_ESchliessungen_Positionen"))
            End Set
        End Property

        ''' <summary>
        ''' MatchCode dereferences this parent without a null check, so every position is expected
        ''' to resolve to an AuftragsKopf row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsKopfRow() As AuftragsKopfRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AuftragsKopf_Positionen")),AuftragsKopfRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AuftragsKopf_Positionen"))
            End Set
        End Property

        ''' <summary>
        ''' MatchCode and AnlagenTyp only follow this relation after IsAnlagenKopfIdNull returns
        ''' False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenKopfRow() As AnlagenKopfRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AnlagenKopf_Positionen")),AnlagenKopfRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AnlagenKopf_Positionen"))
            End Set
        End Property

        ''' <summary>
        ''' MatchCode follows this relation only when SchliessungenID is not DBNull;
        ''' ReidenfarbeForSchliessung instead tests the returned row for Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliessungenRow() As SchliessungenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Schliessungen_Positionen")),SchliessungenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Schliessungen_Positionen"))
            End Set
        End Property

        ''' <summary>
        ''' Parent lookup for the Auftragskennzeichen relation; like the others it returns Nothing
        ''' when no key match exists.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragskennzeichenRow() As AuftragskennzeichenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Auftragskennzeichen_Positionen")),AuftragskennzeichenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Auftragskennzeichen_Positionen"))
            End Set
        End Property

        ''' <summary>
        ''' Each Is…Null/Set…Null pair tests or writes DBNull for one nullable column; the typed
        ''' getters for such columns cannot return DBNull, so these are the guard and the way to
        ''' clear.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnlagenKopfIdNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.AnlagenKopfIdColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnlagenKopfIdNull()
            ' Convert.DBNull is DBNull.Value; assigning it marks the column empty for IsNull and
            ' for later database updates.
            Me(Me.tablePositionen.AnlagenKopfIdColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A False result here is MatchCode's signal that SchliessungenRow can be read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSchliessungenIDNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.SchliessungenIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSchliessungenIDNull()
            Me(Me.tablePositionen.SchliessungenIDColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Only tests the foreign-key column; a non-null ID may still fail to resolve to an
        ''' ESchliessungen row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsESchliessungenIDNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.ESchliessungenIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetESchliessungenIDNull()
            Me(Me.tablePositionen.ESchliessungenIDColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Guards the foreign key behind AuftragsAdressenRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.AdressenIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAdressenIDNull()
            Me(Me.tablePositionen.AdressenIDColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' MatchCode adds the AK entry only when this returns False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAuftragskennzeichenIDNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.AuftragskennzeichenIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAuftragskennzeichenIDNull()
            Me(Me.tablePositionen.AuftragskennzeichenIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSobezKennzahlSIDNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.SobezKennzahlSIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSobezKennzahlSIDNull()
            Me(Me.tablePositionen.SobezKennzahlSIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSobezKennzahlZIDNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.SobezKennzahlZIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSobezKennzahlZIDNull()
            Me(Me.tablePositionen.SobezKennzahlZIDColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' MatchCode skips the ARTIKEL entry when this returns True.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsArtikelNrNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.ArtikelNrColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetArtikelNrNull()
            Me(Me.tablePositionen.ArtikelNrColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' MatchCode tests the AuftragsKopf row's own AuftragsNr null flag, not this one on the
        ''' position.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPRIDARIXAuftragsNrNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.PRIDARIXAuftragsNrColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPRIDARIXAuftragsNrNull()
            Me(Me.tablePositionen.PRIDARIXAuftragsNrColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPRIDARIXAuftragsDatumNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.PRIDARIXAuftragsDatumColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPRIDARIXAuftragsDatumNull()
            Me(Me.tablePositionen.PRIDARIXAuftragsDatumColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSeiteZeileNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.SeiteZeileColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSeiteZeileNull()
            Me(Me.tablePositionen.SeiteZeileColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnung1Null() As Boolean
            Return Me.IsNull(Me.tablePositionen.Bezeichnung1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnung1Null()
            Me(Me.tablePositionen.Bezeichnung1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnung2Null() As Boolean
            Return Me.IsNull(Me.tablePositionen.Bezeichnung2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnung2Null()
            Me(Me.tablePositionen.Bezeichnung2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsKommissionNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.KommissionColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetKommissionNull()
            Me(Me.tablePositionen.KommissionColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSobezZNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.SobezZColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSobezZNull()
            Me(Me.tablePositionen.SobezZColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSobezSNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.SobezSColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSobezSNull()
            Me(Me.tablePositionen.SobezSColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSerienprofilNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.SerienprofilColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSerienprofilNull()
            Me(Me.tablePositionen.SerienprofilColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsReihenfolgeNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.ReihenfolgeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetReihenfolgeNull()
            Me(Me.tablePositionen.ReihenfolgeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.CreateUserColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tablePositionen.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.ChangeUserColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tablePositionen.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSPosNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.SPosColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSPosNull()
            Me(Me.tablePositionen.SPosColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFullSPosNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.FullSPosColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFullSPosNull()
            Me(Me.tablePositionen.FullSPosColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The guard to call before reading IstGS, whose getter throws StrongTypingException on
        ''' DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIstGSNull() As Boolean
            Return Me.IsNull(Me.tablePositionen.IstGSColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIstGSNull()
            Me(Me.tablePositionen.IstGSColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Returns the Merkmale child rows linked through FK_Positionen_Merkmale, or an empty array
        ''' when the relation is not present, so callers can iterate without a Nothing check.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetMerkmaleRows() As MerkmaleRow()
            If (Me.Table.ChildRelations("FK_Positionen_Merkmale") Is Nothing) Then
                ' An upper bound of -1 creates a zero-length array, not Nothing.
                Return New MerkmaleRow(-1) {}
            Else
                ' GetChildRows returns an array typed by the child table; the cast succeeds only
                ' if that array is typed as MerkmaleRow().
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Positionen_Merkmale")),MerkmaleRow())
            End If
        End Function

        ''' <summary>
        ''' Table.DataSet is Nothing for a table not contained in a DataSet, in which case this
        ''' returns Nothing.
        ''' </summary>
        Public ReadOnly Property MyDataSet As DsAuftrag
            Get
                Return CType(Me.Table.DataSet, DsAuftrag)
            End Get
        End Property

        ''' <summary>
        ''' Builds a comma-separated KEY=VALUE string from this position, its parent rows and its
        ''' valid Merkmale, sorted by key and uppercased. Example: AUFTRART=n, KDNR=123, MENGE=2,
        ''' SLM=4 yields "AUFTRART=N,KDNR=123,MENGE=2,SLM=4".
        ''' </summary>
        Public ReadOnly Property MatchCode As String
            Get
                ' SortedList orders entries by key with the default string comparer, so output
                ' order is independent of insertion order; Add throws ArgumentException on a
                ' duplicate key, which is why the fixed keys are all distinct.
                Dim keys As New SortedList(Of String, String)
                Dim matchCodeString As String = String.Empty

                ' A non-null AnlagenKopfId must resolve to a parent row, otherwise the member
                ' accesses below throw NullReferenceException.
                If (Not Me.IsAnlagenKopfIdNull) Then
                    ' Anlagennummer aus Anlagenkopf (Optional)
                    If (Not Me.AnlagenKopfRow.IsAnlagenNrNull) Then
                        ' Anlagennummer is optional, so ANLNR is the only Anlagenkopf key that may
                        ' be absent when AnlagenKopfId is set.
                        keys.Add("ANLNR", Me.AnlagenKopfRow.AnlagenNr)
                    End If
                    ' Systemnummer aus Anlagenkopf
                    keys.Add("SYS", Me.AnlagenKopfRow.AnlagenSystem)
                    ' Anlagenart aus Anlagenkopf
                    keys.Add("AA", Me.AnlagenKopfRow.AnlagenArt)
                    ' Profilausfuehrung (Zylinder, Schild, Lang Kurz)
                    keys.Add("PA", Me.AnlagenKopfRow.ProfilAusfuehrung)
                    ' The ToString text is uppercased at the end along with every other value.
                    keys.Add("SVA", Me.AnlagenKopfRow.IsSVA.ToString)
                End If

                ' Same pattern as above: the ID column gates access to SchliessungenRow, which
                ' must then resolve.
                If (Not Me.IsSchliessungenIDNull) Then
                    ' Schliessungsnummer
                    If (Not Me.SchliessungenRow.IsSchliessungsNrNull) Then
                        ' SCHLNR is omitted when the Schliessung has no number, while SCHLART is
                        ' always added once SchliessungenID is set.
                        keys.Add("SCHLNR", Me.SchliessungenRow.SchliessungsNr)
                    End If
                    ' Schliessungsart
                    keys.Add("SCHLART", Me.SchliessungenRow.SchliessungsArtID)

                    ' Neu oder bestehende Nummer
                    ' Neue-Schliessung
                    Select Case Me.SchliessungenRow.AuftragskennzeichenID
                        ' Auftragskennzeichen "Neue" --> NEU
                        Case "N", "F"
                            ' Kennzeichen N or F map to NEU; any code other than N, F, B or A adds
                            ' no NSNR entry at all.
                            keys.Add("NSNR", "NEU")
                        ' Auftragskennzeichen "Best" --> BESTEHEND
                        Case "B", "A"
                            ' Kennzeichen B or A map to BESTEHEND.
                            keys.Add("NSNR", "BESTEHEND")
                    End Select
                End If

                ' Bestellung
                If (Not Me.AuftragsKopfRow.IsPRIDARIXAuftragsNrNull) Then
                    ' Nummer aus Auftragskopf
                    keys.Add("ORDER", Me.AuftragsKopfRow.PRIDARIXAuftragsNr.ToString)
                End If

                ' Auftragsart aus Auftragskopf
                keys.Add("AUFTRART", Me.AuftragsKopfRow.AuftragsArtID)
                ' Kundennummer
                If (Me.AuftragsKopfRow.IsAbweichendeKdNrNull) Then
                    ' AuftragsKopfRow is used here and above without a null check. KDNR takes
                    ' KundenNr only when AbweichendeKdNr is DBNull; an abweichende number always
                    ' wins.
                    keys.Add("KDNR", Me.AuftragsKopfRow.KundenNr)
                Else
                    keys.Add("KDNR", Me.AuftragsKopfRow.AbweichendeKdNr)
                End If

                ' Installationsnummer (Eindeutige ID des Auftrags)
                If (Not Me.AuftragsKopfRow.IsInstallNrNull) Then
                    ' The key is mixed case; sorting uses the comparer's ordering before the final
                    ' ToUpper, so it lands as INSTALLNR.
                    keys.Add("InstallNr", Me.AuftragsKopfRow.InstallNr.ToString())
                End If

                ' Artikelnummer
                If (Not Me.IsArtikelNrNull) Then
                    ' Unqualified ArtikelNr is this row's typed column, read only after its null
                    ' check.
                    keys.Add("ARTIKEL", ArtikelNr)
                End If

                ' Auftragskennzeichen
                If (Not Me.IsAuftragskennzeichenIDNull) Then
                    ' AK is this position's own Kennzeichen, distinct from the Schliessung's
                    ' Kennzeichen used for NSNR.
                    keys.Add("AK", Me.AuftragskennzeichenID)
                End If

                ' Mengenangaben
                keys.Add("MENGE", AnzahlZ.ToString())
                ' MENGE and SLM are added unconditionally, so keys holds at least two entries by
                ' the time the count is checked below.
                keys.Add("SLM", AnzahlS.ToString())

                ' Merkmale lesen und in Liste eintragen
                For Each merkmal In GetMerkmaleValidRows()
                    ' A Merkmal whose name already exists as a key is dropped, so the fixed keys
                    ' win over Merkmale, and the first of duplicate Merkmale wins. The check is
                    ' case-sensitive: a Merkmal named "menge" is added beside MENGE, and both
                    ' appear as MENGE after ToUpper.
                    If (Not keys.ContainsKey(merkmal.Merkmal)) Then
                        keys.Add(merkmal.Merkmal, merkmal.Auspraegung)
                    End If
                Next

                ' Wenn Keys vorhanden sind, den String erstellen
                If (keys.Count > 0) Then
                    For Each item As KeyValuePair(Of String, String) In keys
                        ' Each pair is appended with a trailing comma. Example: after A=1 and B=2
                        ' the string is "A=1,B=2,".
                        matchCodeString = String.Format("{0}{1}={2},", matchCodeString, item.Key, item.Value)
                    Next
                End If

                ' ToUpper applies the current culture to keys and values alike; Trim removes the
                ' final comma and also any commas at the very start or end of the first or last
                ' value. Example: "A=1,B=2," becomes "A=1,B=2".
                Return matchCodeString.ToUpper.Trim(","c)
            End Get
        End Property

        ''' <summary>
        ''' Returns an empty string when no Schliessungen parent resolves, testing the row object
        ''' rather than the SchliessungenID column.
        ''' </summary>
        Public ReadOnly Property ReidenfarbeForSchliessung As String
            Get
                If IsNothing(Me.SchliessungenRow) Then
                    Return String.Empty
                Else
                    ' Returns the parent's Reidenfarbe value as is.
                    Return Me.SchliessungenRow.Reidenfarbe
                End If
            End Get
        End Property

        ''' <summary>
        ''' Erstellt aus den Artikelmerkmalen ohne die Merkmale L und OF
        ''' einen Merkmalstring.
        ''' </summary>
        ''' <returns>Merkmalstring.</returns>
        Public ReadOnly Property MerkmaleOhneLOF As String
            Get
                ' Filters out Merkmale named exactly L or OF (case-sensitive), appends
                ' "Name=Wert," for each remaining one starting from an empty seed, then trims the
                ' final comma. Example: L=30, FA=RT, OF=NI gives "FA=RT"; no remaining Merkmale
                ' gives an empty string.
                Return (From m As MerkmaleRow In Me.ArtikelMerkmale
                        Where (m.Merkmal <> "L" And m.Merkmal <> "OF")).Aggregate(String.Empty,
                        Function(current, m) current & String.Format("{0}={1},", m.Merkmal, m.Auspraegung)).Trim(","c)
            End Get
        End Property

        ''' <summary>
        ''' Baut einen String entsprechend
        ''' der in den Stammdaten gelieferten Merkmale zusammen
        ''' </summary>
        ''' <value>The article string.</value>
        Public ReadOnly Property ArtikelString As String
            Get
                ' Seeds the result with ArtikelNr and prefixes each Merkmal with a comma, so no
                ' trimming is needed. Example: ArtikelNr 4711 with L=30 and OF=NI gives
                ' "4711,L=30,OF=NI"; with no Merkmale the result is just the article number.
                Return Me.ArtikelMerkmale.Aggregate(Me.ArtikelNr,
                    Function(current, m) current & String.Format(",{0}={1}", m.Merkmal, m.Auspraegung))
            End Get
        End Property
        ''' <summary>
        ''' Baut einen String entsprechend
        ''' der in den Stammdaten gelieferten Merkmale zusammen
        ''' </summary>
        ''' <value>The article string.</value>
        Public ReadOnly Property ArtikelString(excludierteMerkmale() As String) As String
            Get
                ' Same as the parameterless ArtikelString but skips Merkmale whose name appears in
                ' excludierteMerkmale, compared case-sensitively. Example: excluding {"L"} from
                ' the case above gives "4711,OF=NI". An empty array gives the unfiltered string; a
                ' Nothing array throws when Contains runs.
                Return (From m In ArtikelMerkmale
                            Where Not excludierteMerkmale.Contains(m.Merkmal)).Aggregate(
                    Me.ArtikelNr, Function(current, m) current &
                         String.Format(",{0}={1}", m.Merkmal, m.Auspraegung))
            End Get
        End Property

        ''' <summary>
        ''' Returns the number of matrix codes to be printed for this position of multipoint
        ''' lock assemblies.
        ''' </summary>
        ''' <return>The number of assemblies to be printed, or 0 if not multipoint lock</return>
        ''' <remarks></remarks>
        Public ReadOnly Property NumberOfSplitKeys As Integer
            Get
                ' Returns 0 unless both counts are non-zero and AnzahlS is an exact multiple of
                ' AnzahlZ. OrElse ensures the Mod never runs with AnzahlZ = 0. Examples: Z=2, S=6
                ' gives 3; Z=2, S=5 gives 0; Z=4, S=2 gives 0 since 2 Mod 4 = 2.
                If (Me.AnzahlZ = 0 OrElse Me.AnzahlS = 0 OrElse (Me.AnzahlS Mod Me.AnzahlZ <> 0)) Then Return 0
                ' "/" is floating-point division; because the Mod test above guarantees exact
                ' divisibility, CInt gets a whole number and no rounding occurs.
                Return CInt(Me.AnzahlS / Me.AnzahlZ)
            End Get
        End Property

        ''' <summary>
        ''' Falls back to 0 when the position has no AnlagenKopfId; otherwise reads the parent's
        ''' AnlagenTyp, so a set ID must resolve to an AnlagenKopf row.
        ''' </summary>
        Public ReadOnly Property AnlagenTyp As AnlagenTyp
            Get
                If Me.IsAnlagenKopfIdNull Then
                    ' The Integer literal reaches the AnlagenTyp return type through implicit
                    ' conversion allowed by Option Strict Off.
                    Return 0
                Else
                    Return Me.AnlagenKopfRow.AnlagenTyp
                End If
            End Get
        End Property

    End Class

End Class
