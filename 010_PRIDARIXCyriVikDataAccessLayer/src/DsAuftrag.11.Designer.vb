Option Strict Off
Option Explicit On

Imports System.Data

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AuftragsKopfRow
        Inherits Global.System.Data.DataRow
        
        Private tableAuftragsKopf As AuftragsKopfDataTable
        
        Public Function MayCalculationOnly() As Boolean
            If IsNothing(Anlage) Then
                Return False
            End If
            If AuftragsArt <> Global.PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Neuanlage AndAlso AuftragsArt <> Global.PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Erweiterung Then
                Return False
            End If
            If Not Anlage.IsSVA Then
                Return False
            End If
            If {"nur rechnen", "nur berechnen", "nur technische werte"}.Contains(Hinweis.ToLower()) Then
                Return True
            End If
            If GetPositionenRows().Any(Function(p) Not IsNothing(p.SchliessungenRow)) AndAlso GetPositionenRows().Sum(Function(dr) dr.AnzahlS + dr.AnzahlZ) = 0 Then
                Return True
            End If
            Return False
        End Function
        
        Public Function Merge(ByVal masterRow As AuftragsKopfRow, ByVal mergeMerkmale As Boolean) As Boolean
            Dim changed As Boolean = False
            For Each col As Global.System.Data.DataColumn In MyDataSet.AuftragsKopf.Columns
                If Not {MyDataSet.AuftragsKopf.IDColumn.ColumnName, MyDataSet.AuftragsKopf.BearbeiterAdressenIDColumn.ColumnName, MyDataSet.AuftragsKopf.AbsenderAdressenIDColumn.ColumnName, MyDataSet.AuftragsKopf.ALAAdressenIDColumn.ColumnName, MyDataSet.AuftragsKopf.RechnungsAdressenIDColumn.ColumnName, MyDataSet.AuftragsKopf.FuerKundeAdressenIDColumn.ColumnName, MyDataSet.AuftragsKopf.ChangeUserColumn.ColumnName, MyDataSet.AuftragsKopf.CreateUserColumn.ColumnName}.Contains(col.ColumnName) AndAlso Not masterRow.HasEqualContent(Me, col.ColumnName) Then
                    changed = True
                    Me(col) = If(IsDBNull(masterRow(col.ColumnName)), DBNull.Value, masterRow(col.ColumnName))
                End If
            Next
            If Not mergeMerkmale Then
                Return changed
            End If
            For Each masterDaten As AuftragsDatenRow In masterRow.GetAuftragsDatenRows()
                Dim daten As AuftragsDatenRow = GetAuftragsDatenRows().FirstOrDefault(Function(d) d.Schluessel = masterDaten.Schluessel)
                If daten Is Nothing OrElse daten.Wert <> masterDaten.Wert Then
                    AuftragsDaten(masterDaten.Schluessel) = masterDaten.Wert
                    changed = True
                End If
            Next
            For Each daten As AuftragsDatenRow In GetAuftragsDatenRows().Where(Function(d) Not masterRow.GetAuftragsDatenRows().Any(Function(m) m.Schluessel = d.Schluessel)).ToList()
                daten.Delete()
                changed = True
            Next
            Return changed
        End Function
        
        Public Sub SetScrappingConfirmed(ByVal user As String, ByVal isConfirmed As Boolean)
            If isConfirmed Then
                ScrappingConfirmedUser = user
                ScrappingConfirmedDateTime = Date.Now
                Return
            End If
            ScrappingConfirmedUser = String.Empty
            ScrappingConfirmedDateTime = Date.MinValue
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAuftragsKopf = CType(Me.Table,AuftragsKopfDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Global.System.Guid
            Get
                Return CType(Me(Me.tableAuftragsKopf.IDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableAuftragsKopf.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property MatrixAuftragsNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.MatrixAuftragsNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte MatrixAuftragsNr in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.MatrixAuftragsNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Kommission() As String
            Get
                If Me.IsKommissionNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsKopf.KommissionColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsKopf.KommissionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property HBN() As String
            Get
                If Me.IsHBNNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsKopf.HBNColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsKopf.HBNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsDatum() As Date
            Get
                Return CType(Me(Me.tableAuftragsKopf.AuftragsDatumColumn),Date)
            End Get
            Set
                Me(Me.tableAuftragsKopf.AuftragsDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BestellDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.BestellDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte BestellDatum in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.BestellDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property WunschTermin() As Date
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.WunschTerminColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte WunschTermin in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.WunschTerminColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Hinweis() As String
            Get
                If Me.IsHinweisNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsKopf.HinweisColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsKopf.HinweisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VersandArtID() As String
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.VersandArtIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte VersandArtID in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.VersandArtIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsArtID() As String
            Get
                Return CType(Me(Me.tableAuftragsKopf.AuftragsArtIDColumn),String)
            End Get
            Set
                Me(Me.tableAuftragsKopf.AuftragsArtIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KDAuftrStatusID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.KDAuftrStatusIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte KDAuftrStatusID in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.KDAuftrStatusIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PRIDARIXAuftrStatusID() As String
            Get
                Return CType(Me(Me.tableAuftragsKopf.PRIDARIXAuftrStatusIDColumn),String)
            End Get
            Set
                Me(Me.tableAuftragsKopf.PRIDARIXAuftrStatusIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PRIDARIXAuftragsNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.PRIDARIXAuftragsNrColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte PRIDARIXAuftragsNr in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.PRIDARIXAuftragsNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PridarixStatusDatum() As Date
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.PridarixStatusDatumColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte PridarixStatusDatum in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.PridarixStatusDatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PridarixStatusHinweis() As String
            Get
                If Me.IsPridarixStatusHinweisNull Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableAuftragsKopf.PridarixStatusHinweisColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsKopf.PridarixStatusHinweisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Erledigt() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.ErledigtColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Erledigt in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.ErledigtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KundenNr() As String
            Get
                If Me.IsKundenNrNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsKopf.KundenNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsKopf.KundenNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AbweichendeKdNr() As String
            Get
                If Me.IsAbweichendeKdNrNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsKopf.AbweichendeKdNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsKopf.AbweichendeKdNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KundeBekannt() As Boolean
            Get
                Return CType(Me(Me.tableAuftragsKopf.KundeBekanntColumn),Boolean)
            End Get
            Set
                Me(Me.tableAuftragsKopf.KundeBekanntColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BestellRolle() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.BestellRolleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte BestellRolle in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.BestellRolleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BearbeiterAdressenID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.BearbeiterAdressenIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte BearbeiterAdressenID in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.BearbeiterAdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AbsenderAdressenID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.AbsenderAdressenIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AbsenderAdressenID in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.AbsenderAdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ALAAdressenID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.ALAAdressenIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ALAAdressenID in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.ALAAdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RechnungsAdressenID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.RechnungsAdressenIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte RechnungsAdressenID in Tabelle AuftragsKopf ist DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.RechnungsAdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FuerKundeAdressenID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.FuerKundeAdressenIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte FuerKundeAdressenID in Tabelle AuftragsKopf ist DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.FuerKundeAdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property InstallNr() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsKopf.InstallNrColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte InstallNr in Tabelle AuftragsKopf ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsKopf.InstallNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                If Me.IsCreateUserNull Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableAuftragsKopf.CreateUserColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsKopf.CreateUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                If Me.IsChangeUserNull Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableAuftragsKopf.ChangeUserColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsKopf.ChangeUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsAdressenRowByFK_AbsenderAdresse() As AuftragsAdressenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AbsenderAdresse")),AuftragsAdressenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AbsenderAdresse"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsAdressenRowByFK_ALAAdresse() As AuftragsAdressenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_ALAAdresse")),AuftragsAdressenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_ALAAdresse"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsAdressenRowByFK_RechnungsAdresse() As AuftragsAdressenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_RechnungsAdresse")),AuftragsAdressenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_RechnungsAdresse"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsAdressenRowByFK_FuerKundeAdresse() As AuftragsAdressenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_FuerKundeAdresse")),AuftragsAdressenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_FuerKundeAdresse"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsAdressenRowByFK_BearbeiterAdresse() As AuftragsAdressenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_BearbeiterAdresse")),AuftragsAdressenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_BearbeiterAdresse"))
            End Set
        End Property
        
    End Class
    
End Class
