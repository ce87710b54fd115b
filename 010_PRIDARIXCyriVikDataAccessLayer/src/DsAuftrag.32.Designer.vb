Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MerkmaleRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetEGruppenIDNull()
            Me(Me.tableMerkmale.EGruppenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsESchliessungenIDNull() As Boolean
            Return Me.IsNull(Me.tableMerkmale.ESchliessungenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetESchliessungenIDNull()
            Me(Me.tableMerkmale.ESchliessungenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAuspraegungNull() As Boolean
            Return Me.IsNull(Me.tableMerkmale.AuspraegungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAuspraegungNull()
            Me(Me.tableMerkmale.AuspraegungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableMerkmale.CreateUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableMerkmale.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableMerkmale.ChangeUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableMerkmale.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class SchliessungenRow
        Inherits Global.System.Data.DataRow
        
        Private tableSchliessungen As SchliessungenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSchliessungen = CType(Me.Table,SchliessungenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Global.System.Guid
            Get
                Dim r As Object = Me(Me.tableSchliessungen.IDColumn)
                If (r Is Nothing) Then
                    Return New Global.System.Guid()
                Else
                    Return CType(r,Global.System.Guid)
                End If
            End Get
            Set
                Me(Me.tableSchliessungen.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenKopfID() As Global.System.Guid
            Get
                Dim r As Object = Me(Me.tableSchliessungen.AnlagenKopfIDColumn)
                If (r Is Nothing) Then
                    Return New Global.System.Guid()
                Else
                    Return CType(r,Global.System.Guid)
                End If
            End Get
            Set
                Me(Me.tableSchliessungen.AnlagenKopfIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliessungsArtID() As String
            Get
                Try 
                    Return CType(Me(Me.tableSchliessungen.SchliessungsArtIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SchliessungsArtID in Tabelle Schliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSchliessungen.SchliessungsArtIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPos() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableSchliessungen.SPosColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SPos in Tabelle Schliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSchliessungen.SPosColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SposKennzeichen() As String
            Get
                If Me.IsSposKennzeichenNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableSchliessungen.SposKennzeichenColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSchliessungen.SposKennzeichenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliessungsNr() As String
            Get
                Try 
                    Return CType(Me(Me.tableSchliessungen.SchliessungsNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SchliessungsNr in Tabelle Schliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSchliessungen.SchliessungsNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                If Me.IsBezeichnungNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableSchliessungen.BezeichnungColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSchliessungen.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Sobez() As String
            Get
                If Me.IsSobezNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableSchliessungen.SobezColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSchliessungen.SobezColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragskennzeichenID() As String
            Get
                Try 
                    Return CType(Me(Me.tableSchliessungen.AuftragskennzeichenIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AuftragskennzeichenID in Tabelle Schliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSchliessungen.AuftragskennzeichenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SLA() As Integer
            Get
                Return CType(Me(Me.tableSchliessungen.SLAColumn),Integer)
            End Get
            Set
                Me(Me.tableSchliessungen.SLAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableSchliessungen.CreateUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle Schliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSchliessungen.CreateUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableSchliessungen.ChangeUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle Schliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSchliessungen.ChangeUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliessungsArtVerwendung() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableSchliessungen.SchliessungsArtVerwendungColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SchliessungsArtVerwendung in Tabelle Schliessungen ist DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableSchliessungen.SchliessungsArtVerwendungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IstKeinGruppenschluessel() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSchliessungen.IstKeinGruppenschluesselColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte IstKeinGruppenschluessel in Tabelle Schliessungen ist DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableSchliessungen.IstKeinGruppenschluesselColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property IstElektronisch() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSchliessungen.IstElektronischColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte IstElektronisch in Tabelle Schliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSchliessungen.IstElektronischColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FullSPos() As String
            Get
                If Me.IsFullSPosNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableSchliessungen.FullSPosColumn),String)
                End If
            End Get
            Set
                Me(Me.tableSchliessungen.FullSPosColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragskennzeichenRow() As AuftragskennzeichenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Auftragskennzeichen_Schliessungen")),AuftragskennzeichenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Auftragskennzeichen_Schliessungen"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenKopfRow() As AnlagenKopfRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AnlagenKopf_Schliessungen")),AnlagenKopfRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AnlagenKopf_Schliessungen"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliessungsArtRow() As SchliessungsArtRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_SchliessungsArt_Schliessungen")),SchliessungsArtRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_SchliessungsArt_Schliessungen"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSchliessungsArtIDNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.SchliessungsArtIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSchliessungsArtIDNull()
            Me(Me.tableSchliessungen.SchliessungsArtIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSPosNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.SPosColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSPosNull()
            Me(Me.tableSchliessungen.SPosColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSposKennzeichenNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.SposKennzeichenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSposKennzeichenNull()
            Me(Me.tableSchliessungen.SposKennzeichenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSchliessungsNrNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.SchliessungsNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSchliessungsNrNull()
            Me(Me.tableSchliessungen.SchliessungsNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnungNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.BezeichnungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnungNull()
            Me(Me.tableSchliessungen.BezeichnungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSobezNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.SobezColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSobezNull()
            Me(Me.tableSchliessungen.SobezColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAuftragskennzeichenIDNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.AuftragskennzeichenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAuftragskennzeichenIDNull()
            Me(Me.tableSchliessungen.AuftragskennzeichenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.CreateUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableSchliessungen.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.ChangeUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableSchliessungen.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSchliessungsArtVerwendungNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.SchliessungsArtVerwendungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSchliessungsArtVerwendungNull()
            Me(Me.tableSchliessungen.SchliessungsArtVerwendungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIstKeinGruppenschluesselNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.IstKeinGruppenschluesselColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIstKeinGruppenschluesselNull()
            Me(Me.tableSchliessungen.IstKeinGruppenschluesselColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsIstElektronischNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.IstElektronischColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetIstElektronischNull()
            Me(Me.tableSchliessungen.IstElektronischColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFullSPosNull() As Boolean
            Return Me.IsNull(Me.tableSchliessungen.FullSPosColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFullSPosNull()
            Me(Me.tableSchliessungen.FullSPosColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetTechnischenWerteRows() As TechnischenWerteRow()
            If (Me.Table.ChildRelations("FK_Schliessungen_TechnischenWerte") Is Nothing) Then
                Return New TechnischenWerteRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Schliessungen_TechnischenWerte")),TechnischenWerteRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetPositionenRows() As PositionenRow()
            If (Me.Table.ChildRelations("FK_Schliessungen_Positionen") Is Nothing) Then
                Return New PositionenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Schliessungen_Positionen")),PositionenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetESchliessungenRows() As ESchliessungenRow()
            If (Me.Table.ChildRelations("FK_Schliessungen_ESchliessungen") Is Nothing) Then
                Return New ESchliessungenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Schliessungen_ESchliessungen")),ESchliessungenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetEGruppenRows() As EGruppenRow()
            If (Me.Table.ChildRelations("FK_Schliessungen_EGruppen") Is Nothing) Then
                Return New EGruppenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Schliessungen_EGruppen")),EGruppenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId() As FunktionenRow()
            If (Me.Table.ChildRelations("FK_Schliessungen_FunktionenYSchlId") Is Nothing) Then
                Return New FunktionenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Schliessungen_FunktionenYSchlId")),FunktionenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId() As FunktionenRow()
            If (Me.Table.ChildRelations("FK_Schliessungen_FunktionenXSchlId") Is Nothing) Then
                Return New FunktionenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Schliessungen_FunktionenXSchlId")),FunktionenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetMerkmaleRows() As MerkmaleRow()
            If (Me.Table.ChildRelations("FK_Merkmale_Schliessungen") Is Nothing) Then
                Return New MerkmaleRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Merkmale_Schliessungen")),MerkmaleRow())
            End If
        End Function

#Region "Extended Properties"

        ''' <summary>
        ''' Typisierte DataSet-Referenz
        ''' </summary>
        ''' <history>
        ''' 22.03.07 erstellt
        ''' </history>
        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                Return CType(Me.tableSchliessungen.DataSet, DsAuftrag)
            End Get
        End Property


#Region "Old Stuff"

        ''' <summary>
        ''' Originaler "Gesamtschließungsplan"
        ''' </summary>
        Public Property OldSPos() As String
            Get
                Return Me.GetMerkmalsWertByMerkmal("iiOLDSPOS")
            End Get

            Set(ByVal Value As String)
                Me.SetSchliessungsdatenUnique("iiOLDSPOS", Value)
            End Set
        End Property

        ''' <summary>
        ''' Originale Kombination SLNR_SPOS_KZ
        ''' </summary>
        Public Property OldSchlNr() As String
            Get
                Return Me.GetMerkmalsWertByMerkmal("iiOLDSCHLNR")
            End Get

            Set(ByVal Value As String)
                Me.SetSchliessungsdatenUnique("iiOLDSCHLNR", Value)
            End Set
        End Property

#End Region

#End Region
    End Class
    
End Class
