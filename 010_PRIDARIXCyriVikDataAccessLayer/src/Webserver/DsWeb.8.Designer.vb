Namespace Webserver
Partial Public Class DsWeb
    Inherits Global.System.Data.DataSet
    
    Partial Public Class KundenRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CliqQuote() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableKunden.CliqQuoteColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CliqQuote in Tabelle Kunden ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKunden.CliqQuoteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property LastAccess() As Date
            Get
                Try 
                    Return CType(Me(Me.tableKunden.LastAccessColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte LastAccess in Tabelle Kunden ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKunden.LastAccessColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFreischaltcodeNull() As Boolean
            Return Me.IsNull(Me.tableKunden.FreischaltcodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFreischaltcodeNull()
            Me(Me.tableKunden.FreischaltcodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsMatrixQuoteNull() As Boolean
            Return Me.IsNull(Me.tableKunden.MatrixQuoteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetMatrixQuoteNull()
            Me(Me.tableKunden.MatrixQuoteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCliqQuoteNull() As Boolean
            Return Me.IsNull(Me.tableKunden.CliqQuoteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCliqQuoteNull()
            Me(Me.tableKunden.CliqQuoteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsLastAccessNull() As Boolean
            Return Me.IsNull(Me.tableKunden.LastAccessColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetLastAccessNull()
            Me(Me.tableKunden.LastAccessColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class WS_NummernVergabeRow
        Inherits Global.System.Data.DataRow
        
        Private tableWS_NummernVergabe As WS_NummernVergabeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableWS_NummernVergabe = CType(Me.Table,WS_NummernVergabeDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KundenNr() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_NummernVergabe.KundenNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte KundenNr in Tabelle WS_NummernVergabe ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_NummernVergabe.KundenNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnmeldeName() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_NummernVergabe.AnmeldeNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AnmeldeName in Tabelle WS_NummernVergabe ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_NummernVergabe.AnmeldeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property InstID() As System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableWS_NummernVergabe.InstIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte InstID in Tabelle WS_NummernVergabe ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_NummernVergabe.InstIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Ebene() As String
            Get
                Return CType(Me(Me.tableWS_NummernVergabe.EbeneColumn),String)
            End Get
            Set
                Me(Me.tableWS_NummernVergabe.EbeneColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property NextNumber() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableWS_NummernVergabe.NextNumberColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte NextNumber in Tabelle WS_NummernVergabe ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_NummernVergabe.NextNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsKundenNrNull() As Boolean
            Return Me.IsNull(Me.tableWS_NummernVergabe.KundenNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetKundenNrNull()
            Me(Me.tableWS_NummernVergabe.KundenNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnmeldeNameNull() As Boolean
            Return Me.IsNull(Me.tableWS_NummernVergabe.AnmeldeNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnmeldeNameNull()
            Me(Me.tableWS_NummernVergabe.AnmeldeNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsInstIDNull() As Boolean
            Return Me.IsNull(Me.tableWS_NummernVergabe.InstIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetInstIDNull()
            Me(Me.tableWS_NummernVergabe.InstIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsNextNumberNull() As Boolean
            Return Me.IsNull(Me.tableWS_NummernVergabe.NextNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetNextNumberNull()
            Me(Me.tableWS_NummernVergabe.NextNumberColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class WS_Anl_Schl_UsageRow
        Inherits Global.System.Data.DataRow
        
        Private tableWS_Anl_Schl_Usage As WS_Anl_Schl_UsageDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableWS_Anl_Schl_Usage = CType(Me.Table,WS_Anl_Schl_UsageDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KdNr() As String
            Get
                Return CType(Me(Me.tableWS_Anl_Schl_Usage.KdNrColumn),String)
            End Get
            Set
                Me(Me.tableWS_Anl_Schl_Usage.KdNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property InstID() As System.Guid
            Get
                Return CType(Me(Me.tableWS_Anl_Schl_Usage.InstIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableWS_Anl_Schl_Usage.InstIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchlNr() As String
            Get
                Return CType(Me(Me.tableWS_Anl_Schl_Usage.SchlNrColumn),String)
            End Get
            Set
                Me(Me.tableWS_Anl_Schl_Usage.SchlNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Datum() As Date
            Get
                Return CType(Me(Me.tableWS_Anl_Schl_Usage.DatumColumn),Date)
            End Get
            Set
                Me(Me.tableWS_Anl_Schl_Usage.DatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlNr() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_Anl_Schl_Usage.AnlNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AnlNr in Tabelle WS_Anl_Schl_Usage ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_Anl_Schl_Usage.AnlNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnlNrNull() As Boolean
            Return Me.IsNull(Me.tableWS_Anl_Schl_Usage.AnlNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnlNrNull()
            Me(Me.tableWS_Anl_Schl_Usage.AnlNrColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class WS_Anl_SchlRow
        Inherits Global.System.Data.DataRow
        
        Private tableWS_Anl_Schl As WS_Anl_SchlDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableWS_Anl_Schl = CType(Me.Table,WS_Anl_SchlDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchlNr() As String
            Get
                Return CType(Me(Me.tableWS_Anl_Schl.SchlNrColumn),String)
            End Get
            Set
                Me(Me.tableWS_Anl_Schl.SchlNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlNr() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_Anl_Schl.AnlNrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AnlNr in Tabelle WS_Anl_Schl ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_Anl_Schl.AnlNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchlArtID() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_Anl_Schl.SchlArtIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SchlArtID in Tabelle WS_Anl_Schl ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_Anl_Schl.SchlArtIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAnlNrNull() As Boolean
            Return Me.IsNull(Me.tableWS_Anl_Schl.AnlNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAnlNrNull()
            Me(Me.tableWS_Anl_Schl.AnlNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSchlArtIDNull() As Boolean
            Return Me.IsNull(Me.tableWS_Anl_Schl.SchlArtIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSchlArtIDNull()
            Me(Me.tableWS_Anl_Schl.SchlArtIDColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class WS_ClientExceptionsRow
        Inherits Global.System.Data.DataRow
        
        Private tableWS_ClientExceptions As WS_ClientExceptionsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableWS_ClientExceptions = CType(Me.Table,WS_ClientExceptionsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Datum() As Date
            Get
                Return CType(Me(Me.tableWS_ClientExceptions.DatumColumn),Date)
            End Get
            Set
                Me(Me.tableWS_ClientExceptions.DatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KdNr() As String
            Get
                Return CType(Me(Me.tableWS_ClientExceptions.KdNrColumn),String)
            End Get
            Set
                Me(Me.tableWS_ClientExceptions.KdNrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property InstID() As System.Guid
            Get
                Return CType(Me(Me.tableWS_ClientExceptions.InstIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableWS_ClientExceptions.InstIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ProgVersion() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_ClientExceptions.ProgVersionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ProgVersion in Tabelle WS_ClientExceptions ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_ClientExceptions.ProgVersionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DBVersion() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_ClientExceptions.DBVersionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte DBVersion in Tabelle WS_ClientExceptions ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_ClientExceptions.DBVersionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property OSFullName() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_ClientExceptions.OSFullNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte OSFullName in Tabelle WS_ClientExceptions ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_ClientExceptions.OSFullNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ExMessage() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_ClientExceptions.ExMessageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ExMessage in Tabelle WS_ClientExceptions ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_ClientExceptions.ExMessageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ExSource() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_ClientExceptions.ExSourceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ExSource in Tabelle WS_ClientExceptions ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_ClientExceptions.ExSourceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ExStackTrace() As String
            Get
                Try 
                    Return CType(Me(Me.tableWS_ClientExceptions.ExStackTraceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ExStackTrace in Tabelle WS_ClientExceptions ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableWS_ClientExceptions.ExStackTraceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsProgVersionNull() As Boolean
            Return Me.IsNull(Me.tableWS_ClientExceptions.ProgVersionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetProgVersionNull()
            Me(Me.tableWS_ClientExceptions.ProgVersionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsDBVersionNull() As Boolean
            Return Me.IsNull(Me.tableWS_ClientExceptions.DBVersionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetDBVersionNull()
            Me(Me.tableWS_ClientExceptions.DBVersionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsOSFullNameNull() As Boolean
            Return Me.IsNull(Me.tableWS_ClientExceptions.OSFullNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetOSFullNameNull()
            Me(Me.tableWS_ClientExceptions.OSFullNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsExMessageNull() As Boolean
            Return Me.IsNull(Me.tableWS_ClientExceptions.ExMessageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetExMessageNull()
            Me(Me.tableWS_ClientExceptions.ExMessageColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsExSourceNull() As Boolean
            Return Me.IsNull(Me.tableWS_ClientExceptions.ExSourceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetExSourceNull()
            Me(Me.tableWS_ClientExceptions.ExSourceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsExStackTraceNull() As Boolean
            Return Me.IsNull(Me.tableWS_ClientExceptions.ExStackTraceColumn)
        End Function
        
    End Class
    
End Class
End Namespace
