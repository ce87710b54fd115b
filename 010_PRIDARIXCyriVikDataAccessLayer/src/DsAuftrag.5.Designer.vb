Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AnlagenKopfdataTable
        Inherits Global.System.Data.TypedTableBase(Of AnlagenKopfRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AnlagenKopfRowChanging As AnlagenKopfRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AnlagenKopfRowChanged As AnlagenKopfRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AnlagenKopfRowDeleting As AnlagenKopfRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event AnlagenKopfRowDeleted As AnlagenKopfRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddAnlagenKopfRow(ByVal row As AnlagenKopfRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddAnlagenKopfRow( _
                    ByVal ID As System.Guid,  _
                    ByVal AnlagenArt As String,  _
                    ByVal ProfilAusfuehrung As String,  _
                    ByVal AnlagenSystem As String,  _
                    ByVal SobezKennzahlS As String,  _
                    ByVal SobezKennzahlZ As String,  _
                    ByVal AnlagenNr As String,  _
                    ByVal KWDDatum As Date,  _
                    ByVal AnlagenDatum As Date,  _
                    ByVal AnlageMitKarte As Boolean,  _
                    ByVal SikaAusfuehrung As Integer,  _
                    ByVal Elektronik As Boolean,  _
                    ByVal VorlageAnlagenKopfID As System.Guid,  _
                    ByVal ERestriktion As Boolean,  _
                    ByVal parentAuftragsAdressenRowByFK_AuftragsAdressen_AnlagenKopf As AuftragsAdressenRow,  _
                    ByVal CreateUser As String,  _
                    ByVal ChangeUser As String) As AnlagenKopfRow
            Dim rowAnlagenKopfRow As AnlagenKopfRow = CType(Me.NewRow,AnlagenKopfRow)
            Dim columnValuesArray() As Object = New Object() {ID, AnlagenArt, ProfilAusfuehrung, AnlagenSystem, SobezKennzahlS, SobezKennzahlZ, AnlagenNr, KWDDatum, AnlagenDatum, AnlageMitKarte, SikaAusfuehrung, Elektronik, VorlageAnlagenKopfID, ERestriktion, Nothing, CreateUser, ChangeUser}
            If (Not (parentAuftragsAdressenRowByFK_AuftragsAdressen_AnlagenKopf) Is Nothing) Then
                columnValuesArray(14) = parentAuftragsAdressenRowByFK_AuftragsAdressen_AnlagenKopf(0)
            End If
            rowAnlagenKopfRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAnlagenKopfRow)
            Return rowAnlagenKopfRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByID(ByVal ID As System.Guid) As AnlagenKopfRow
            Return CType(Me.Rows.Find(New Object() {ID}),AnlagenKopfRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AnlagenKopfdataTable = CType(MyBase.Clone,AnlagenKopfdataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New AnlagenKopfdataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnAnlagenArt = MyBase.Columns("AnlagenArt")
            Me.columnProfilAusfuehrung = MyBase.Columns("ProfilAusfuehrung")
            Me.columnAnlagenSystem = MyBase.Columns("AnlagenSystem")
            Me.columnSobezKennzahlS = MyBase.Columns("SobezKennzahlS")
            Me.columnSobezKennzahlZ = MyBase.Columns("SobezKennzahlZ")
            Me.columnAnlagenNr = MyBase.Columns("AnlagenNr")
            Me.columnKWDDatum = MyBase.Columns("KWDDatum")
            Me.columnAnlagenDatum = MyBase.Columns("AnlagenDatum")
            Me.columnAnlageMitKarte = MyBase.Columns("AnlageMitKarte")
            Me.columnSikaAusfuehrung = MyBase.Columns("SikaAusfuehrung")
            Me.columnElektronik = MyBase.Columns("Elektronik")
            Me.columnVorlageAnlagenKopfID = MyBase.Columns("VorlageAnlagenKopfID")
            Me.columnERestriktion = MyBase.Columns("ERestriktion")
            Me.columnAdressenID = MyBase.Columns("AdressenID")
            Me.columnCreateUser = MyBase.Columns("CreateUser")
            Me.columnChangeUser = MyBase.Columns("ChangeUser")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnAnlagenArt = New Global.System.Data.DataColumn("AnlagenArt", GetType(Global.System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnlagenArt)
            Me.columnProfilAusfuehrung = New Global.System.Data.DataColumn("ProfilAusfuehrung", GetType(Global.System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProfilAusfuehrung)
            Me.columnAnlagenSystem = New Global.System.Data.DataColumn("AnlagenSystem", GetType(Global.System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnlagenSystem)
            Me.columnSobezKennzahlS = New Global.System.Data.DataColumn("SobezKennzahlS", GetType(Global.System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSobezKennzahlS)
            Me.columnSobezKennzahlZ = New Global.System.Data.DataColumn("SobezKennzahlZ", GetType(Global.System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSobezKennzahlZ)
            Me.columnAnlagenNr = New Global.System.Data.DataColumn("AnlagenNr", GetType(Global.System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnlagenNr)
            Me.columnKWDDatum = New Global.System.Data.DataColumn("KWDDatum", GetType(Global.System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKWDDatum)
            Me.columnAnlagenDatum = New Global.System.Data.DataColumn("AnlagenDatum", GetType(Global.System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnlagenDatum)
            Me.columnAnlageMitKarte = New Global.System.Data.DataColumn("AnlageMitKarte", GetType(Global.System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnlageMitKarte)
            Me.columnSikaAusfuehrung = New Global.System.Data.DataColumn("SikaAusfuehrung", GetType(Global.System.Int32), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSikaAusfuehrung)
            Me.columnElektronik = New Global.System.Data.DataColumn("Elektronik", GetType(Global.System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElektronik)
            Me.columnVorlageAnlagenKopfID = New Global.System.Data.DataColumn("VorlageAnlagenKopfID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVorlageAnlagenKopfID)
            Me.columnERestriktion = New Global.System.Data.DataColumn("ERestriktion", GetType(Global.System.Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnERestriktion)
            Me.columnAdressenID = New Global.System.Data.DataColumn("AdressenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdressenID)
            Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(Global.System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreateUser)
            Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(Global.System.String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeUser)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnAnlagenArt.MaxLength = 50
            Me.columnProfilAusfuehrung.MaxLength = 50
            Me.columnAnlagenSystem.MaxLength = 50
            Me.columnSobezKennzahlS.MaxLength = 5
            Me.columnSobezKennzahlZ.MaxLength = 5
            Me.columnAnlagenNr.MaxLength = 8
            Me.columnAnlageMitKarte.AllowDBNull = false
            Me.columnAnlageMitKarte.DefaultValue = false
            Me.columnElektronik.AllowDBNull = false
            Me.columnElektronik.DefaultValue = false
            Me.columnERestriktion.AllowDBNull = false
            Me.columnERestriktion.DefaultValue = false
            Me.columnCreateUser.MaxLength = 255
            Me.columnChangeUser.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewAnlagenKopfRow() As AnlagenKopfRow
            Return CType(Me.NewRow,AnlagenKopfRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AnlagenKopfRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AnlagenKopfRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AnlagenKopfRowChangedEvent) Is Nothing) Then
                RaiseEvent AnlagenKopfRowChanged(Me, New AnlagenKopfRowChangeEvent(CType(e.Row,AnlagenKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AnlagenKopfRowChangingEvent) Is Nothing) Then
                RaiseEvent AnlagenKopfRowChanging(Me, New AnlagenKopfRowChangeEvent(CType(e.Row,AnlagenKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AnlagenKopfRowDeletedEvent) Is Nothing) Then
                RaiseEvent AnlagenKopfRowDeleted(Me, New AnlagenKopfRowChangeEvent(CType(e.Row,AnlagenKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AnlagenKopfRowDeletingEvent) Is Nothing) Then
                RaiseEvent AnlagenKopfRowDeleting(Me, New AnlagenKopfRowChangeEvent(CType(e.Row,AnlagenKopfRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveAnlagenKopfRow(ByVal row As AnlagenKopfRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DsAuftrag = New DsAuftrag()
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
            attribute2.FixedValue = "AnlagenKopfDataTable"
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
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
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
    Partial Public Class AnlagenKopfRow
        Inherits Global.System.Data.DataRow
        
        Private tableAnlagenKopf As AnlagenKopfdataTable
        
        Public ReadOnly Property MyDataSet As DsAuftrag
            Get
                Return DirectCast(Me.Table.DataSet, DsAuftrag)
            End Get
        End Property

        Public ReadOnly Property HasElectronicLayer As Boolean
            Get
                Dim rowsSchliessungenRow() As SchliessungenRow = GetSchliessungenRows()
                Return rowsSchliessungenRow.Any(Function(s) s.GetESchliessungenRows().Any() OrElse s.GetEGruppenRows().Any())
            End Get
        End Property

        Public ReadOnly Property AnlagenTyp As PRIDARIX.CyriVik.Common.AnlagenTyp
            Get
                Dim anlNrWithoutAlphaChar As String = String.Empty

                If Not Me.IsAnlagenNrNull Then
                    anlNrWithoutAlphaChar = Me.AnlagenNr
                End If

                Return GetAnlagenTyp(Me.AnlagenSystem, Me.ProfilAusfuehrung, anlNrWithoutAlphaChar)
            End Get
        End Property

        Public Property Grundprofil As String
            Get
                Return GetMerkmalsWertByMerkmal("_Anlagengrundprofil")
            End Get
            Set(ByVal Value As String)
                SetAnlagenkopfdatenUnique("_Anlagengrundprofil", Value)
            End Set
        End Property

        Public Property Grundkerben As String()
            Get
                Dim ak() As MerkmaleRow = GetMerkmaleRows()

                Dim grundkerbenRows() As MerkmaleRow = ak.Where(Function(ak1) ak1.IsValid() AndAlso ak1.Merkmal = "_Anlagengrundkerben").ToArray()
                If grundkerbenRows.Length = 0 Then Return Nothing

                Return grundkerbenRows(0).Auspraegung.Split(" "c)
            End Get
            Set(ByVal Value As String())

                If Value Is Nothing OrElse Value.Length = 0 Then
                    SetAnlagenkopfdatenUnique("_Anlagengrundkerben", Nothing)
                Else
                    Dim kerbstring As String = ""
                    For Each kerbe As String In Value
                        If String.IsNullOrEmpty(kerbe) Then kerbe = String.Empty
                        kerbstring += kerbe.Trim() & " "
                    Next

                    kerbstring = kerbstring.Trim()

                    SetAnlagenkopfdatenUnique("_Anlagengrundkerben", kerbstring)
                End If
            End Set
        End Property

        Public Property GrundWelle As String()
            Get
                Dim ak() As MerkmaleRow = GetMerkmaleRows()

                Dim welle() As MerkmaleRow = ak.Where(Function(ak1) ak1.IsValid() AndAlso ak1.Merkmal = "_AnlagenGrundWelle").ToArray()
                If welle.Length = 0 Then Return Nothing

                Return welle(0).Auspraegung.Split(" "c)
            End Get
            Set(ByVal Value As String())

                If Value Is Nothing OrElse Value.Length = 0 Then
                    SetAnlagenkopfdatenUnique("_AnlagenGrundWelle", Nothing)
                Else
                    Dim wellestring As String = ""
                    For Each kerbe As String In Value
                        If String.IsNullOrEmpty(kerbe) Then kerbe = String.Empty
                        wellestring += kerbe.Trim() & " "
                    Next

                    wellestring = wellestring.Trim()

                    SetAnlagenkopfdatenUnique("_AnlagenGrundWelle", wellestring)
                End If
            End Set
        End Property

    End Class
    
End Class
