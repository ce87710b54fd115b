Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AuftragsAdressenRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerAnrede() As String
            Get
                If Me.IsBenutzerAnredeNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerAnredeColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerAnredeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerVorname() As String
            Get
                If Me.IsBenutzerVornameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerVornameColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerVornameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerNachname() As String
            Get
                If Me.IsBenutzerNachnameNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerNachnameColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerNachnameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerKurzZeichen() As String
            Get
                If Me.IsBenutzerKurzZeichenNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerKurzZeichenColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerKurzZeichenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerFirmenname1() As String
            Get
                If Me.IsBenutzerFirmenname1Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerFirmenname1Column),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerFirmenname1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerFirmenname2() As String
            Get
                If Me.IsBenutzerFirmenname2Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerFirmenname2Column),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerFirmenname2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerFirmenname3() As String
            Get
                If Me.IsBenutzerFirmenname3Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerFirmenname3Column),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerFirmenname3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerStrasse() As String
            Get
                If Me.IsBenutzerStrasseNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerStrasseColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerStrasseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerPLZ() As String
            Get
                If Me.IsBenutzerPLZNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerPLZColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerPLZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerOrt() As String
            Get
                If Me.IsBenutzerOrtNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerOrtColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerOrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerLand() As String
            Get
                If Me.IsBenutzerLandNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerLandColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerLandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerTel() As String
            Get
                If Me.IsBenutzerTelNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerTelColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerTelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerFax() As String
            Get
                If Me.IsBenutzerFaxNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerFaxColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerFaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerMail() As String
            Get
                If Me.IsBenutzerMailNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerMailColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerMailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerMobil() As String
            Get
                If Me.IsBenutzerMobilNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerMobilColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerMobilColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungsFirmenname1() As String
            Get
                If Me.IsFirmierungsFirmenname1Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungsFirmenname1Column),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungsFirmenname1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungsFirmenname2() As String
            Get
                If Me.IsFirmierungsFirmenname2Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungsFirmenname2Column),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungsFirmenname2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungsFirmenname3() As String
            Get
                If Me.IsFirmierungsFirmenname3Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungsFirmenname3Column),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungsFirmenname3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungsStrasse() As String
            Get
                If Me.IsFirmierungsStrasseNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungsStrasseColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungsStrasseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungsPLZ() As String
            Get
                If Me.IsFirmierungsPLZNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungsPLZColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungsPLZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungsOrt() As String
            Get
                If Me.IsFirmierungsOrtNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungsOrtColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungsOrtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungsLand() As String
            Get
                If Me.IsFirmierungsLandNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungsLandColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungsLandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungsTel() As String
            Get
                If Me.IsFirmierungsTelNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungsTelColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungsTelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungsFax() As String
            Get
                If Me.IsFirmierungsFaxNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungsFaxColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungsFaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FimierungsMail() As String
            Get
                If Me.IsFimierungsMailNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FimierungsMailColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FimierungsMailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FimierungsWeb() As String
            Get
                If Me.IsFimierungsWebNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableAuftragsAdressen.FimierungsWebColumn),String)
                End If
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FimierungsWebColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BestellRolle() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsAdressen.BestellRolleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte BestellRolle in Tabelle AuftragsAdressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BestellRolleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KundeBekannt() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsAdressen.KundeBekanntColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte KundeBekannt in Tabelle AuftragsAdressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsAdressen.KundeBekanntColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AdresseMerken() As Boolean
            Get
                Return CType(Me(Me.tableAuftragsAdressen.AdresseMerkenColumn),Boolean)
            End Get
            Set
                Me(Me.tableAuftragsAdressen.AdresseMerkenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property BenutzerID() As System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsAdressen.BenutzerIDColumn),System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte BenutzerID in Tabelle AuftragsAdressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsAdressen.BenutzerIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FilialenID() As System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsAdressen.FilialenIDColumn),System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte FilialenID in Tabelle AuftragsAdressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FilialenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FirmierungID() As System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsAdressen.FirmierungIDColumn),System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte FirmierungID in Tabelle AuftragsAdressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsAdressen.FirmierungIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AdressenID() As System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsAdressen.AdressenIDColumn),System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AdressenID in Tabelle AuftragsAdressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsAdressen.AdressenIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsAdressen.CreateUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle AuftragsAdressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsAdressen.CreateUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsAdressen.ChangeUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle AuftragsAdressen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsAdressen.ChangeUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerAnredeNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerAnredeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerAnredeNull()
            Me(Me.tableAuftragsAdressen.BenutzerAnredeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerVornameNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerVornameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerVornameNull()
            Me(Me.tableAuftragsAdressen.BenutzerVornameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerNachnameNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerNachnameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerNachnameNull()
            Me(Me.tableAuftragsAdressen.BenutzerNachnameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerKurzZeichenNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerKurzZeichenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerKurzZeichenNull()
            Me(Me.tableAuftragsAdressen.BenutzerKurzZeichenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerFirmenname1Null() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerFirmenname1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerFirmenname1Null()
            Me(Me.tableAuftragsAdressen.BenutzerFirmenname1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerFirmenname2Null() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerFirmenname2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerFirmenname2Null()
            Me(Me.tableAuftragsAdressen.BenutzerFirmenname2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerFirmenname3Null() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerFirmenname3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerFirmenname3Null()
            Me(Me.tableAuftragsAdressen.BenutzerFirmenname3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerStrasseNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerStrasseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerStrasseNull()
            Me(Me.tableAuftragsAdressen.BenutzerStrasseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerPLZNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerPLZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerPLZNull()
            Me(Me.tableAuftragsAdressen.BenutzerPLZColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerOrtNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerOrtColumn)
        End Function
        
    End Class
    
End Class
