Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MerkmaleDataTable
        Inherits Global.System.Data.TypedTableBase(Of MerkmaleRow)
        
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
            attribute2.FixedValue = "MerkmaleDataTable"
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
        
        Public Function Find(ByVal eSchliessung As ESchliessungenRow, ByVal merkmal As String) As MerkmaleRow()
            Return Find(String.Format("{0} = '{1}' AND {2} = '{3}'", New Object() {ESchliessungenIDColumn.ColumnName, eSchliessung.ID, MerkmalColumn.ColumnName, Replace(merkmal, "'", "''")}))
        End Function
        
        Private Function Find(ByVal condition As String) As MerkmaleRow()
            Dim result As New Global.System.Collections.Generic.List(Of MerkmaleRow)
            For Each row As Global.System.Data.DataRow In Me.Select(condition)
                result.Add(CType(row, MerkmaleRow))
            Next
            Return result.ToArray()
        End Function
        
        Public Sub AddMerkmal(ByVal anlagenKopf As AnlagenKopfRow, ByVal merkmal As String, ByVal auspraegung As String)
            AddMerkmal(anlagenKopf.GetAuftragsKopf_AnlagenKopfRows()(0).AuftragsKopfId, merkmal, auspraegung).AnlagenKopfId = anlagenKopf.ID
        End Sub
        
        Public Sub AddMerkmal(ByVal schliessungenRow As SchliessungenRow, ByVal merkmal As String, ByVal auspraegung As String)
            AddMerkmal(schliessungenRow.AnlagenKopfRow.GetAuftragsKopf_AnlagenKopfRows()(0).AuftragsKopfId, merkmal, auspraegung).SchliessungenID = schliessungenRow.ID
        End Sub
        
        Public Function AddMerkmal(ByVal eSchliessungenRow As ESchliessungenRow, ByVal merkmal As String, ByVal auspraegung As String) As MerkmaleRow
            Dim row As MerkmaleRow = AddMerkmal(eSchliessungenRow.SchliessungenRow.AnlagenKopfRow.GetAuftragsKopf_AnlagenKopfRows()(0).AuftragsKopfId, merkmal, auspraegung)
            row.ESchliessungenID = eSchliessungenRow.ID
            Return row
        End Function
        
        Public Function AddMerkmal(ByVal posRow As PositionenRow, ByVal merkmal As String, ByVal auspraegung As String) As MerkmaleRow
            Dim row As MerkmaleRow = AddMerkmal(posRow.AuftragsKopfID, merkmal, auspraegung)
            row.AuftragsPositionenID = posRow.ID
            Return row
        End Function
        
        Public Function AddMerkmal(ByVal eGruppenRow As EGruppenRow, ByVal merkmal As String, ByVal auspraegung As String) As MerkmaleRow
            Dim row As MerkmaleRow = AddMerkmal(eGruppenRow.SchliessungenRow.AnlagenKopfRow.GetAuftragsKopf_AnlagenKopfRows()(0).AuftragsKopfId, merkmal, auspraegung)
            row.EGruppenID = eGruppenRow.ID
            Return row
        End Function
        
        Public Function AddMerkmal(ByVal auftragsKopId As Global.System.Guid, ByVal merkmal As String, ByVal auspraegung As String) As MerkmaleRow
            Dim row As MerkmaleRow = NewMerkmaleRow()
            row.MerkmalID = Global.System.Guid.NewGuid()
            row.AuftragsKopfID = auftragsKopId
            row.Merkmal = merkmal
            If auspraegung Is Nothing Then
                row.SetAuspraegungNull()
            Else
                row.Auspraegung = auspraegung
            End If
            AddMerkmaleRow(row)
            Return row
        End Function
        
        Public Sub SetUniqueMerkmalForAnlagenKopf(ByVal anlageRow As AnlagenKopfRow, ByVal merkmal As String, ByVal auspaegung As String)
            Dim auftragsKopfId As Global.System.Guid = anlageRow.GetAuftragsKopf_AnlagenKopfRows()(0).AuftragsKopfId
            Dim row As MerkmaleRow = Me.SingleOrDefault(Function(m As MerkmaleRow) m.IsValid() AndAlso m.AuftragsKopfID = auftragsKopfId AndAlso Not m.IsAnlagenKopfIdNull() AndAlso m.AnlagenKopfId = anlageRow.ID AndAlso m.Merkmal = merkmal)
            If row Is Nothing Then
                row = AddMerkmal(auftragsKopfId, merkmal, auspaegung)
                row.AnlagenKopfId = anlageRow.ID
            End If
            row.Auspraegung = auspaegung
        End Sub
        
        Public Function GetValidRows() As Global.System.Collections.Generic.IEnumerable(Of MerkmaleRow)
            Return Me.Where(Function(m As MerkmaleRow) m.IsValid() AndAlso m.Merkmal <> String.Empty)
        End Function
        
        Public Sub DeleteMerkmalForAuftragskopf(ByVal auftragskopf As AuftragsKopfRow, ByVal merkmal As String)
            Dim row As MerkmaleRow = Me.SingleOrDefault(Function(m As MerkmaleRow) m.IsValid() AndAlso m.AuftragsKopfID = auftragskopf.ID AndAlso m.IsAnlagenKopfIdNull() AndAlso m.IsAuftragsPositionenIDNull() AndAlso m.IsESchliessungenIDNull() AndAlso m.IsSchliessungenIDNull() AndAlso m.IsEGruppenIDNull() AndAlso m.Merkmal = merkmal)
            If row IsNot Nothing Then
                row.Delete()
            End If
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class SchliessungenDataTable
        Inherits Global.System.Data.TypedTableBase(Of SchliessungenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnAnlagenKopfID As Global.System.Data.DataColumn
        
        Private columnSchliessungsArtID As Global.System.Data.DataColumn
        
        Private columnSPos As Global.System.Data.DataColumn
        
        Private columnSposKennzeichen As Global.System.Data.DataColumn
        
        Private columnSchliessungsNr As Global.System.Data.DataColumn
        
        Private columnBezeichnung As Global.System.Data.DataColumn
        
        Private columnSobez As Global.System.Data.DataColumn
        
        Private columnAuftragskennzeichenID As Global.System.Data.DataColumn
        
        Private columnSLA As Global.System.Data.DataColumn
        
        Private columnCreateUser As Global.System.Data.DataColumn
        
        Private columnChangeUser As Global.System.Data.DataColumn
        
        Private columnSchliessungsArtVerwendung As Global.System.Data.DataColumn
        
        Private columnIstKeinGruppenschluessel As Global.System.Data.DataColumn
        
        Private columnIstElektronisch As Global.System.Data.DataColumn
        
        Private columnFullSPos As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            Me.New(False)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal initExpressions As Boolean)
            MyBase.New
            Me.TableName = "Schliessungen"
            Me.BeginInit
            Me.InitClass
            If initExpressions Then
                Me.InitExpressions
            End If
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AnlagenKopfIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnlagenKopfID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SchliessungsArtIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSchliessungsArtID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SposKennzeichenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSposKennzeichen
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SchliessungsNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSchliessungsNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BezeichnungColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBezeichnung
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SobezColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSobez
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AuftragskennzeichenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuftragskennzeichenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SLAColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSLA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CreateUserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreateUser
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ChangeUserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeUser
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SchliessungsArtVerwendungColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSchliessungsArtVerwendung
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IstKeinGruppenschluesselColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIstKeinGruppenschluessel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IstElektronischColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIstElektronisch
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property FullSPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFullSPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As SchliessungenRow
            Get
                Return CType(Me.Rows(index),SchliessungenRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event SchliessungenRowChanging As SchliessungenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event SchliessungenRowChanged As SchliessungenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event SchliessungenRowDeleting As SchliessungenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event SchliessungenRowDeleted As SchliessungenRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddSchliessungenRow(ByVal row As SchliessungenRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddSchliessungenRow(ByVal ID As System.Guid, ByVal parentAnlagenKopfRowByFK_AnlagenKopf_Schliessungen As AnlagenKopfRow, ByVal parentSchliessungsArtRowByFK_SchliessungsArt_Schliessungen As SchliessungsArtRow, ByVal SPos As Integer, ByVal SposKennzeichen As String, ByVal SchliessungsNr As String, ByVal Bezeichnung As String, ByVal Sobez As String, ByVal parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Schliessungen As AuftragskennzeichenRow, ByVal SLA As Integer, ByVal CreateUser As String, ByVal ChangeUser As String, ByVal SchliessungsArtVerwendung As Integer, ByVal IstKeinGruppenschluessel As Boolean, ByVal IstElektronisch As Boolean, ByVal FullSPos As String) As SchliessungenRow
            Dim rowSchliessungenRow As SchliessungenRow = CType(Me.NewRow,SchliessungenRow)
            Dim columnValuesArray() As Object = New Object() {ID, Nothing, Nothing, SPos, SposKennzeichen, SchliessungsNr, Bezeichnung, Sobez, Nothing, SLA, CreateUser, ChangeUser, SchliessungsArtVerwendung, IstKeinGruppenschluessel, IstElektronisch, FullSPos}
            If (Not (parentAnlagenKopfRowByFK_AnlagenKopf_Schliessungen) Is Nothing) Then
                columnValuesArray(1) = parentAnlagenKopfRowByFK_AnlagenKopf_Schliessungen(0)
            End If
            If (Not (parentSchliessungsArtRowByFK_SchliessungsArt_Schliessungen) Is Nothing) Then
                columnValuesArray(2) = parentSchliessungsArtRowByFK_SchliessungsArt_Schliessungen(0)
            End If
            If (Not (parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Schliessungen) Is Nothing) Then
                columnValuesArray(8) = parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Schliessungen(0)
            End If
            rowSchliessungenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSchliessungenRow)
            Return rowSchliessungenRow
        End Function
        
    End Class
    
End Class
