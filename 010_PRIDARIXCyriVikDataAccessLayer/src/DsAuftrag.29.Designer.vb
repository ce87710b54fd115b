Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PositionenDataTable
        Inherits Global.System.Data.TypedTableBase(Of PositionenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnAuftragsKopfID = New Global.System.Data.DataColumn("AuftragsKopfID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAuftragsKopfID)
            Me.columnAnlagenKopfId = New Global.System.Data.DataColumn("AnlagenKopfId", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnlagenKopfId)
            Me.columnSchliessungenID = New Global.System.Data.DataColumn("SchliessungenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSchliessungenID)
            Me.columnESchliessungenID = New Global.System.Data.DataColumn("ESchliessungenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnESchliessungenID)
            Me.columnAdressenID = New Global.System.Data.DataColumn("AdressenID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdressenID)
            Me.columnAuftragskennzeichenID = New Global.System.Data.DataColumn("AuftragskennzeichenID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAuftragskennzeichenID)
            Me.columnSobezKennzahlSID = New Global.System.Data.DataColumn("SobezKennzahlSID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSobezKennzahlSID)
            Me.columnSobezKennzahlZID = New Global.System.Data.DataColumn("SobezKennzahlZID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSobezKennzahlZID)
            Me.columnArtikelNr = New Global.System.Data.DataColumn("ArtikelNr", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArtikelNr)
            Me.columnArtikelBU = New Global.System.Data.DataColumn("ArtikelBU", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArtikelBU)
            Me.columnArtikelIstAlias = New Global.System.Data.DataColumn("ArtikelIstAlias", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArtikelIstAlias)
            Me.columnPositionenArt = New Global.System.Data.DataColumn("PositionenArt", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPositionenArt)
            Me.columnAuftragsPositionNr = New Global.System.Data.DataColumn("AuftragsPositionNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAuftragsPositionNr)
            Me.columnPRIDARIXAuftragsNr = New Global.System.Data.DataColumn("PRIDARIXAuftragsNr", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPRIDARIXAuftragsNr)
            Me.columnPRIDARIXAuftragsDatum = New Global.System.Data.DataColumn("PRIDARIXAuftragsDatum", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPRIDARIXAuftragsDatum)
            Me.columnSeiteZeile = New Global.System.Data.DataColumn("SeiteZeile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSeiteZeile)
            Me.columnBezeichnung1 = New Global.System.Data.DataColumn("Bezeichnung1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBezeichnung1)
            Me.columnBezeichnung2 = New Global.System.Data.DataColumn("Bezeichnung2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBezeichnung2)
            Me.columnKommission = New Global.System.Data.DataColumn("Kommission", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKommission)
            Me.columnSobezZ = New Global.System.Data.DataColumn("SobezZ", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSobezZ)
            Me.columnSobezS = New Global.System.Data.DataColumn("SobezS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSobezS)
            Me.columnAnzahlZ = New Global.System.Data.DataColumn("AnzahlZ", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnzahlZ)
            Me.columnAnzahlS = New Global.System.Data.DataColumn("AnzahlS", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnzahlS)
            Me.columnSikaErforderlich = New Global.System.Data.DataColumn("SikaErforderlich", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSikaErforderlich)
            Me.columnSerienprofil = New Global.System.Data.DataColumn("Serienprofil", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSerienprofil)
            Me.columnReihenfolge = New Global.System.Data.DataColumn("Reihenfolge", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReihenfolge)
            Me.columnCreateUser = New Global.System.Data.DataColumn("CreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreateUser)
            Me.columnChangeUser = New Global.System.Data.DataColumn("ChangeUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChangeUser)
            Me.columnSPos = New Global.System.Data.DataColumn("SPos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSPos)
            Me.columnFullSPos = New Global.System.Data.DataColumn("FullSPos", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFullSPos)
            Me.columnIstGS = New Global.System.Data.DataColumn("IstGS", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIstGS)
            Me.columnESchlGrpPos = New Global.System.Data.DataColumn("ESchlGrpPos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnESchlGrpPos)
            Me.columnESchlSPos = New Global.System.Data.DataColumn("ESchlSPos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnESchlSPos)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnAuftragsKopfID.AllowDBNull = false
            Me.columnAuftragskennzeichenID.MaxLength = 2
            Me.columnSobezKennzahlSID.MaxLength = 5
            Me.columnSobezKennzahlZID.MaxLength = 5
            Me.columnArtikelNr.MaxLength = 10
            Me.columnArtikelBU.AllowDBNull = false
            Me.columnArtikelBU.DefaultValue = CType(0,Integer)
            Me.columnArtikelIstAlias.AllowDBNull = false
            Me.columnArtikelIstAlias.DefaultValue = CType(false,Boolean)
            Me.columnPositionenArt.AllowDBNull = false
            Me.columnPositionenArt.DefaultValue = CType(0,Integer)
            Me.columnAuftragsPositionNr.AllowDBNull = false
            Me.columnAuftragsPositionNr.DefaultValue = CType(0,Integer)
            Me.columnSeiteZeile.MaxLength = 10
            Me.columnBezeichnung1.MaxLength = 18
            Me.columnBezeichnung2.MaxLength = 18
            Me.columnKommission.MaxLength = 18
            Me.columnSobezZ.MaxLength = 12
            Me.columnSobezS.MaxLength = 12
            Me.columnAnzahlZ.AllowDBNull = false
            Me.columnAnzahlZ.DefaultValue = CType(0,Integer)
            Me.columnAnzahlS.AllowDBNull = false
            Me.columnAnzahlS.DefaultValue = CType(0,Integer)
            Me.columnSikaErforderlich.AllowDBNull = false
            Me.columnSikaErforderlich.DefaultValue = CType(false,Boolean)
            Me.columnSerienprofil.MaxLength = 10
            Me.columnCreateUser.MaxLength = 255
            Me.columnChangeUser.MaxLength = 255
            Me.columnSPos.ReadOnly = true
            Me.columnFullSPos.ReadOnly = true
            Me.columnIstGS.ReadOnly = true
            Me.columnESchlGrpPos.AllowDBNull = false
            Me.columnESchlGrpPos.ReadOnly = true
            Me.columnESchlSPos.AllowDBNull = false
            Me.columnESchlSPos.ReadOnly = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function NewPositionenRow() As PositionenRow
            Return CType(Me.NewRow,PositionenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PositionenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PositionenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Private Sub InitExpressions()
            Me.SPosColumn.Expression = "Parent(FK_Schliessungen_Positionen).SPos"
            Me.FullSPosColumn.Expression = "Parent(FK_Schliessungen_Positionen).SposKennzeichen+Parent(FK_Schliessungen_Positio"& _ 
                "nen).SPos"
            Me.IstGSColumn.Expression = "IIF(FullSPos LIKE 'A*',1,0)"
            Me.ESchlGrpPosColumn.Expression = "ISNULL(Parent(FK_ESchliessungen_Positionen).EGruppenPos, 0)"
            Me.ESchlSPosColumn.Expression = "ISNULL(Parent(FK_ESchliessungen_Positionen).ESPos, 0)"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.PositionenRowChangedEvent) Is Nothing) Then
                RaiseEvent PositionenRowChanged(Me, New PositionenRowChangeEvent(CType(e.Row,PositionenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.PositionenRowChangingEvent) Is Nothing) Then
                RaiseEvent PositionenRowChanging(Me, New PositionenRowChangeEvent(CType(e.Row,PositionenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.PositionenRowDeletedEvent) Is Nothing) Then
                RaiseEvent PositionenRowDeleted(Me, New PositionenRowChangeEvent(CType(e.Row,PositionenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.PositionenRowDeletingEvent) Is Nothing) Then
                RaiseEvent PositionenRowDeleting(Me, New PositionenRowChangeEvent(CType(e.Row,PositionenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemovePositionenRow(ByVal row As PositionenRow)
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
            attribute2.FixedValue = "PositionenDataTable"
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
    
End Class
