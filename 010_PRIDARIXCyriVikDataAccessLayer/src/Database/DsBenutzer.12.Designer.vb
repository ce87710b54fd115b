Namespace Database
Partial Public Class DsBenutzer
    Inherits Global.System.Data.DataSet
    
    Partial Public Class LaenderRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableLaender.IDColumn),String)
            End Get
            Set
                Me(Me.tableLaender.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Try 
                    Return CType(Me(Me.tableLaender.BezeichnungColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Bezeichnung in Tabelle Laender ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLaender.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnungNull() As Boolean
            Return Me.IsNull(Me.tableLaender.BezeichnungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnungNull()
            Me(Me.tableLaender.BezeichnungColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class FilialenRow
        Inherits Global.System.Data.DataRow
        
        Private tableFilialen As FilialenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFilialen = CType(Me.Table,FilialenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Global.System.Guid
            Get
                Dim valObj As Object = Me(Me.tableFilialen.IDColumn)
                If (valObj Is Nothing) Then
                    Return New Global.System.Guid()
                Else
                    Return CType(valObj,Global.System.Guid)
                End If
            End Get
            Set
                Me(Me.tableFilialen.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FilialenName() As String
            Get
                Try 
                    Return CType(Me(Me.tableFilialen.FilialenNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte FilialenName in Tabelle Filialen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFilialen.FilialenNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FilialenKurzzeichen() As String
            Get
                Try 
                    Return CType(Me(Me.tableFilialen.FilialenKurzzeichenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte FilialenKurzzeichen in Tabelle Filialen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFilialen.FilialenKurzzeichenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungID() As Global.System.Guid
            Get
                Dim valObj As Object = Me(Me.tableFilialen.FirmierungIDColumn)
                If (valObj Is Nothing) Then
                    Return New Global.System.Guid()
                Else
                    Return CType(valObj,Global.System.Guid)
                End If
            End Get
            Set
                Me(Me.tableFilialen.FirmierungIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AdressenID() As Global.System.Guid
            Get
                Dim valObj As Object = Me(Me.tableFilialen.AdressenIDColumn)
                If (valObj Is Nothing) Then
                    Return New Global.System.Guid()
                Else
                    Return CType(valObj,Global.System.Guid)
                End If
            End Get
            Set
                Me(Me.tableFilialen.AdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property RechnungsAdressenID() As Global.System.Guid
            Get
                Try 
                    Dim valObj As Object = Me(Me.tableFilialen.RechnungsAdressenIDColumn)
                    If (valObj Is Nothing) Then
                        Return New Global.System.Guid()
                    Else
                        Return CType(valObj,Global.System.Guid)
                    End If
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte RechnungsAdressenID in Tabelle Filialen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFilialen.RechnungsAdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property LieferAdressenID() As Global.System.Guid
            Get
                Try 
                    Dim valObj As Object = Me(Me.tableFilialen.LieferAdressenIDColumn)
                    If (valObj Is Nothing) Then
                        Return New Global.System.Guid()
                    Else
                        Return CType(valObj,Global.System.Guid)
                    End If
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte LieferAdressenID in Tabelle Filialen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFilialen.LieferAdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FreischaltCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableFilialen.FreischaltCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte FreischaltCode in Tabelle Filialen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFilialen.FreischaltCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KundeBekannt() As Boolean
            Get
                Return CType(Me(Me.tableFilialen.KundeBekanntColumn),Boolean)
            End Get
            Set
                Me(Me.tableFilialen.KundeBekanntColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BestaetigteRolle() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableFilialen.BestaetigteRolleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte BestaetigteRolle in Tabelle Filialen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFilialen.BestaetigteRolleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableFilialen.CreateUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle Filialen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFilialen.CreateUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableFilialen.ChangeUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle Filialen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFilialen.ChangeUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungenRow() As FirmierungenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Firmierungen_Filialen")),FirmierungenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Firmierungen_Filialen"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AdressenRowByAdressen_FilialLieferAdresse() As AdressenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Adressen_FilialLieferAdresse")),AdressenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Adressen_FilialLieferAdresse"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AdressenRowByAdressen_FilialRechnungsAdresse() As AdressenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Adressen_FilialRechnungsAdresse")),AdressenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Adressen_FilialRechnungsAdresse"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AdressenRowByAdressen_FilialAdresse() As AdressenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Adressen_FilialAdresse")),AdressenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Adressen_FilialAdresse"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFilialenNameNull() As Boolean
            Return Me.IsNull(Me.tableFilialen.FilialenNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFilialenNameNull()
            Me(Me.tableFilialen.FilialenNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFilialenKurzzeichenNull() As Boolean
            Return Me.IsNull(Me.tableFilialen.FilialenKurzzeichenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFilialenKurzzeichenNull()
            Me(Me.tableFilialen.FilialenKurzzeichenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsRechnungsAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tableFilialen.RechnungsAdressenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetRechnungsAdressenIDNull()
            Me(Me.tableFilialen.RechnungsAdressenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsLieferAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tableFilialen.LieferAdressenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetLieferAdressenIDNull()
            Me(Me.tableFilialen.LieferAdressenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFreischaltCodeNull() As Boolean
            Return Me.IsNull(Me.tableFilialen.FreischaltCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFreischaltCodeNull()
            Me(Me.tableFilialen.FreischaltCodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBestaetigteRolleNull() As Boolean
            Return Me.IsNull(Me.tableFilialen.BestaetigteRolleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBestaetigteRolleNull()
            Me(Me.tableFilialen.BestaetigteRolleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableFilialen.CreateUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableFilialen.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableFilialen.ChangeUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableFilialen.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetBenutzerRows() As BenutzerRow()
            If (Me.Table.ChildRelations("Filialen_Benutzer") Is Nothing) Then
                Return New BenutzerRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("Filialen_Benutzer")),BenutzerRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class AdressenRow
        Inherits Global.System.Data.DataRow
        
        Private tableAdressen As AdressenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAdressen = CType(Me.Table,AdressenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Global.System.Guid
            Get
                Dim valObj As Object = Me(Me.tableAdressen.IDColumn)
                If (valObj Is Nothing) Then
                    Return New Global.System.Guid()
                Else
                    Return CType(valObj,Global.System.Guid)
                End If
            End Get
            Set
                Me(Me.tableAdressen.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property LandID() As Global.System.Guid
            Get
                Dim valObj As Object = Me(Me.tableAdressen.LandIDColumn)
                If (valObj Is Nothing) Then
                    Return New Global.System.Guid()
                Else
                    Return CType(valObj,Global.System.Guid)
                End If
            End Get
            Set
                Me(Me.tableAdressen.LandIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Firmenname1() As String
            Get
                Return CType(Me(Me.tableAdressen.Firmenname1Column),String)
            End Get
            Set
                Me(Me.tableAdressen.Firmenname1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Firmenname2() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.Firmenname2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Firmenname2 in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.Firmenname2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Firmenname3() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.Firmenname3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Firmenname3 in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.Firmenname3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Strasse() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.StrasseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Strasse in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.StrasseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PLZ() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.PLZColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte PLZ in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.PLZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ort() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.OrtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Ort in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.OrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Tel() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.TelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Tel in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.TelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Fax() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.FaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Fax in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.FaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Mail() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.MailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Mail in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.MailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Web() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.WebColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Web in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.WebColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property TypID() As Global.System.Guid
            Get
                Try 
                    Dim valObj As Object = Me(Me.tableAdressen.TypIDColumn)
                    If (valObj Is Nothing) Then
                        Return New Global.System.Guid()
                    Else
                        Return CType(valObj,Global.System.Guid)
                    End If
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte TypID in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.TypIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.CreateUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.CreateUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableAdressen.ChangeUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle Adressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAdressen.ChangeUserColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
