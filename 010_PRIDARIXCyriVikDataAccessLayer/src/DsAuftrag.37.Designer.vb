Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ESchliessungenRow
        Inherits Global.System.Data.DataRow
        
        Private tableESchliessungen As ESchliessungenDataTable
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESPosKennzeichen() As String
            Get
                Try 
                    Return CType(Me(Me.tableESchliessungen.ESPosKennzeichenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ESPosKennzeichen in Tabelle ESchliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableESchliessungen.ESPosKennzeichenColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ZylinderTyp() As Integer
            Get
                Return CType(Me(Me.tableESchliessungen.ZylinderTypColumn),Integer)
            End Get
            Set
                Me(Me.tableESchliessungen.ZylinderTypColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliessungsNr() As String
            Get
                Try 
                    Return CType(Me(Me.tableESchliessungen.SchliessungsNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SchliessungsNr in Tabelle ESchliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableESchliessungen.SchliessungsNrColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SLA() As Integer
            Get
                Return CType(Me(Me.tableESchliessungen.SLAColumn),Integer)
            End Get
            Set
                Me(Me.tableESchliessungen.SLAColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESchliessungsArt() As Integer
            Get
                Return CType(Me(Me.tableESchliessungen.ESchliessungsArtColumn),Integer)
            End Get
            Set
                Me(Me.tableESchliessungen.ESchliessungsArtColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Try 
                    Return CType(Me(Me.tableESchliessungen.BezeichnungColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Bezeichnung in Tabelle ESchliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableESchliessungen.BezeichnungColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Sobez() As String
            Get
                Try 
                    Return CType(Me(Me.tableESchliessungen.SobezColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Sobez in Tabelle ESchliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableESchliessungen.SobezColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableESchliessungen.CreateUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle ESchliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableESchliessungen.CreateUserColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableESchliessungen.ChangeUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle ESchliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableESchliessungen.ChangeUserColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EGruppenPos() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableESchliessungen.EGruppenPosColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte EGruppenPos in Tabelle ESchliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableESchliessungen.EGruppenPosColumn) = value
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EGruppenRow() As EGruppenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_EGruppen_ESchliessungen")),EGruppenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_EGruppen_ESchliessungen"))
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliessungenRow() As SchliessungenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Schliessungen_ESchliessungen")),SchliessungenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Schliessungen_ESchliessungen"))
            End Set
        End Property
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsEGruppenIDNull() As Boolean
            Return Me.IsNull(Me.tableESchliessungen.EGruppenIDColumn)
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetEGruppenIDNull()
            Me(Me.tableESchliessungen.EGruppenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsESPosNull() As Boolean
            Return Me.IsNull(Me.tableESchliessungen.ESPosColumn)
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetESPosNull()
            Me(Me.tableESchliessungen.ESPosColumn) = Global.System.Convert.DBNull
        End Sub
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsESPosKennzeichenNull() As Boolean
            Return Me.IsNull(Me.tableESchliessungen.ESPosKennzeichenColumn)
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetESPosKennzeichenNull()
            Me(Me.tableESchliessungen.ESPosKennzeichenColumn) = Global.System.Convert.DBNull
        End Sub
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSchliessungsNrNull() As Boolean
            Return Me.IsNull(Me.tableESchliessungen.SchliessungsNrColumn)
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSchliessungsNrNull()
            Me(Me.tableESchliessungen.SchliessungsNrColumn) = Global.System.Convert.DBNull
        End Sub
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnungNull() As Boolean
            Return Me.IsNull(Me.tableESchliessungen.BezeichnungColumn)
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnungNull()
            Me(Me.tableESchliessungen.BezeichnungColumn) = Global.System.Convert.DBNull
        End Sub
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSobezNull() As Boolean
            Return Me.IsNull(Me.tableESchliessungen.SobezColumn)
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSobezNull()
            Me(Me.tableESchliessungen.SobezColumn) = Global.System.Convert.DBNull
        End Sub
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableESchliessungen.CreateUserColumn)
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableESchliessungen.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableESchliessungen.ChangeUserColumn)
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableESchliessungen.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsEGruppenPosNull() As Boolean
            Return Me.IsNull(Me.tableESchliessungen.EGruppenPosColumn)
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetEGruppenPosNull()
            Me(Me.tableESchliessungen.EGruppenPosColumn) = Global.System.Convert.DBNull
        End Sub
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetPositionenRows() As PositionenRow()
            If (Me.Table.ChildRelations("FK_ESchliessungen_Positionen") Is Nothing) Then
                Return New PositionenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_ESchliessungen_Positionen")),PositionenRow())
            End If
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID() As EFunktionenRow()
            If (Me.Table.ChildRelations("FK_ESchliessungen_XESchliessungenID") Is Nothing) Then
                Return New EFunktionenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_ESchliessungen_XESchliessungenID")),EFunktionenRow())
            End If
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetEFunktionenRowsByFK_ESchliessungen_YESchliessungenID() As EFunktionenRow()
            If (Me.Table.ChildRelations("FK_ESchliessungen_YESchliessungenID") Is Nothing) Then
                Return New EFunktionenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_ESchliessungen_YESchliessungenID")),EFunktionenRow())
            End If
        End Function
        
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetMerkmaleRows() As MerkmaleRow()
            If (Me.Table.ChildRelations("FK_Merkmale_ESchliessungen") Is Nothing) Then
                Return New MerkmaleRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Merkmale_ESchliessungen")),MerkmaleRow())
            End If
        End Function
    End Class
    
End Class
