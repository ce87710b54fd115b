Option Strict Off
Option Explicit On

Namespace Database
    Partial Public Class DsBenutzer
        Inherits Global.System.Data.DataSet

        '''<summary>
        '''Represents the strongly named DataTable class.
        '''</summary>
        Partial Public Class KundennummernDataTable
            Inherits Global.System.Data.TypedTableBase(Of KundennummernRow)

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property KundenNrColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnKundenNr
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property CreateUserColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnCreateUser
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public ReadOnly Property ChangeUserColumn() As Global.System.Data.DataColumn
                Get
                    Return Me.columnChangeUser
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"), _
             Global.System.ComponentModel.Browsable(False)> _
            Public ReadOnly Property Count() As Integer
                Get
                    Return Me.Rows.Count
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Default ReadOnly Property Item(ByVal index As Integer) As KundennummernRow
                Get
                    Return CType(Me.Rows(index), KundennummernRow)
                End Get
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Overloads Sub AddKundennummernRow(ByVal row As KundennummernRow)
                Me.Rows.Add(row)
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Overloads Function AddKundennummernRow(ByVal parentFirmierungenRowByFirmierungen_Kundennummern As FirmierungenRow, ByVal parentBerechtigungenRowByBerechtigungen_Kundennummern As BerechtigungenRow, ByVal KundenNr As String, ByVal CreateUser As String, ByVal ChangeUser As String) As KundennummernRow
                Dim rowKundennummernRow As KundennummernRow = CType(Me.NewRow, KundennummernRow)
                Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, KundenNr, CreateUser, ChangeUser}
                If (Not (parentFirmierungenRowByFirmierungen_Kundennummern) Is Nothing) Then
                    columnValuesArray(0) = parentFirmierungenRowByFirmierungen_Kundennummern(0)
                End If
                If (Not (parentBerechtigungenRowByBerechtigungen_Kundennummern) Is Nothing) Then
                    columnValuesArray(1) = parentBerechtigungenRowByBerechtigungen_Kundennummern(0)
                End If
                rowKundennummernRow.ItemArray = columnValuesArray
                Me.Rows.Add(rowKundennummernRow)
                Return rowKundennummernRow
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Function FindByFirmierungIDBerechtigungID(ByVal FirmierungID As System.Guid, ByVal BerechtigungID As String) As KundennummernRow
                Return CType(Me.Rows.Find(New Object() {FirmierungID, BerechtigungID}), KundennummernRow)
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Overrides Function Clone() As Global.System.Data.DataTable
                Dim cln As KundennummernDataTable = CType(MyBase.Clone, KundennummernDataTable)
                cln.InitVars()
                Return cln
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
                Return New KundennummernDataTable()
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Friend Sub InitVars()
                Me.columnFirmierungID = MyBase.Columns("FirmierungID")
                Me.columnBerechtigungID = MyBase.Columns("BerechtigungID")
                Me.columnKundenNr = MyBase.Columns("KundenNr")
                Me.columnCreateUser = MyBase.Columns("CreateUser")
                Me.columnChangeUser = MyBase.Columns("ChangeUser")
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Private Sub InitClass()
                Me.columnFirmierungID = New Global.System.Data.DataColumn("FirmierungID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnFirmierungID)
                Me.columnBerechtigungID = New Global.System.Data.DataColumn("BerechtigungID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnBerechtigungID)
                Me.columnKundenNr = New Global.System.Data.DataColumn("KundenNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnKundenNr)
                Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnCreateUser)
                Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
                MyBase.Columns.Add(Me.columnChangeUser)
                Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnFirmierungID, Me.columnBerechtigungID}, True))
                Me.columnFirmierungID.AllowDBNull = False
                Me.columnBerechtigungID.AllowDBNull = False
                Me.columnBerechtigungID.MaxLength = 100
                Me.columnKundenNr.AllowDBNull = False
                Me.columnKundenNr.MaxLength = 8
                Me.columnCreateUser.MaxLength = 255
                Me.columnChangeUser.MaxLength = 255
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Function NewKundennummernRow() As KundennummernRow
                Return CType(Me.NewRow, KundennummernRow)
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
                Return New KundennummernRow(builder)
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Function GetRowType() As Global.System.Type
                Return GetType(KundennummernRow)
            End Function

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowChanged(e)
                If (Not (Me.KundennummernRowChangedEvent) Is Nothing) Then
                    RaiseEvent KundennummernRowChanged(Me, New KundennummernRowChangeEvent(CType(e.Row, KundennummernRow), e.Action))
                End If
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowChanging(e)
                If (Not (Me.KundennummernRowChangingEvent) Is Nothing) Then
                    RaiseEvent KundennummernRowChanging(Me, New KundennummernRowChangeEvent(CType(e.Row, KundennummernRow), e.Action))
                End If
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowDeleted(e)
                If (Not (Me.KundennummernRowDeletedEvent) Is Nothing) Then
                    RaiseEvent KundennummernRowDeleted(Me, New KundennummernRowChangeEvent(CType(e.Row, KundennummernRow), e.Action))
                End If
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
                MyBase.OnRowDeleting(e)
                If (Not (Me.KundennummernRowDeletingEvent) Is Nothing) Then
                    RaiseEvent KundennummernRowDeleting(Me, New KundennummernRowChangeEvent(CType(e.Row, KundennummernRow), e.Action))
                End If
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Sub RemoveKundennummernRow(ByVal row As KundennummernRow)
                Me.Rows.Remove(row)
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
                Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
                Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
                Dim ds As DsBenutzer = New DsBenutzer()
                Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
                any1.Namespace = "http://www.w3.org/2001/XMLSchema"
                any1.MinOccurs = New Decimal(0)
                any1.MaxOccurs = Decimal.MaxValue
                any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
                sequence.Items.Add(any1)
                Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
                any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
                any2.MinOccurs = New Decimal(1)
                any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
                sequence.Items.Add(any2)
                Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
                attribute1.Name = "namespace"
                attribute1.FixedValue = ds.Namespace
                type.Attributes.Add(attribute1)
                Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
                attribute2.Name = "tableTypeName"
                attribute2.FixedValue = "KundennummernDataTable"
                type.Attributes.Add(attribute2)
                type.Particle = sequence
                Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
                If xs.Contains(dsSchema.TargetNamespace) Then
                    Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                    Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                    Try
                        Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                        dsSchema.Write(s1)
                        Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                        Do While schemas.MoveNext
                            schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                            s2.SetLength(0)
                            schema.Write(s2)
                            If (s1.Length = s2.Length) Then
                                s1.Position = 0
                                s2.Position = 0

                                Do While ((s1.Position <> s1.Length) _
                                            AndAlso (s1.ReadByte = s2.ReadByte))


                                Loop
                                If (s1.Position = s1.Length) Then
                                    Return type
                                End If
                            End If

                        Loop
                    Finally
                        If (Not (s1) Is Nothing) Then
                            s1.Close()
                        End If
                        If (Not (s2) Is Nothing) Then
                            s2.Close()
                        End If
                    End Try
                End If
                xs.Add(dsSchema)
                Return type
            End Function
        End Class

        '''<summary>
        '''Represents strongly named DataRow class.
        '''</summary>
        Partial Public Class BenutzerRow
            Inherits Global.System.Data.DataRow

            Private tableBenutzer As BenutzerDataTable

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
                MyBase.New(rb)
                Me.tableBenutzer = CType(Me.Table, BenutzerDataTable)
            End Sub

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property ID() As Global.System.Guid
                Get
                    Return CType(Me(Me.tableBenutzer.IDColumn), Global.System.Guid)
                End Get
                Set(ByVal value As Global.System.Guid)
                    Me(Me.tableBenutzer.IDColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property FilialenID() As Global.System.Guid
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.FilialenIDColumn), Global.System.Guid)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte FilialenID in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As Global.System.Guid)
                    Me(Me.tableBenutzer.FilialenIDColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Vorname() As String
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.VornameColumn), String)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Vorname in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As String)
                    Me(Me.tableBenutzer.VornameColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Nachname() As String
                Get
                    Return CType(Me(Me.tableBenutzer.NachnameColumn), String)
                End Get
                Set(ByVal value As String)
                    Me(Me.tableBenutzer.NachnameColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property BenutzerKurzZeichen() As String
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.BenutzerKurzZeichenColumn), String)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte BenutzerKurzZeichen in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As String)
                    Me(Me.tableBenutzer.BenutzerKurzZeichenColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Tel() As String
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.TelColumn), String)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Tel in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As String)
                    Me(Me.tableBenutzer.TelColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Fax() As String
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.FaxColumn), String)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Fax in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As String)
                    Me(Me.tableBenutzer.FaxColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Mobil() As String
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.MobilColumn), String)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Mobil in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As String)
                    Me(Me.tableBenutzer.MobilColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Mail() As String
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.MailColumn), String)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Mail in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As String)
                    Me(Me.tableBenutzer.MailColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Anrede() As String
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.AnredeColumn), String)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Anrede in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As String)
                    Me(Me.tableBenutzer.AnredeColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Admin() As Boolean
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.AdminColumn), Boolean)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Admin in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As Boolean)
                    Me(Me.tableBenutzer.AdminColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Rolle() As String
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.RolleColumn), String)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Rolle in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As String)
                    Me(Me.tableBenutzer.RolleColumn) = value
                End Set
            End Property

            <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
             Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
            Public Property Hauptkontakt() As Boolean
                Get
                    Try
                        Return CType(Me(Me.tableBenutzer.HauptkontaktColumn), Boolean)
                    Catch e As Global.System.InvalidCastException
                        Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Hauptkontakt in Tabelle Benutzer ist DBNull.", e)
                    End Try
                End Get
                Set(ByVal value As Boolean)
                    Me(Me.tableBenutzer.HauptkontaktColumn) = value
                End Set
            End Property

        End Class

    End Class
End Namespace
