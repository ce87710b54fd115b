Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ESchliessungenDataTable
        Inherits Global.System.Data.TypedTableBase(Of ESchliessungenRow)
        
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
            attribute2.FixedValue = "ESchliessungenDataTable"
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
        
        '''<summary>
        '''Returns the parent DataSet.
        '''</summary>
        Public Shadows ReadOnly Property MyDataSet() As DsAuftrag
            Get
                Return CType(Me.DataSet,DsAuftrag)
            End Get
        End Property

        Private Function GetMaxESPos(ByVal eArt As ESchliessungsArt) As Integer
            If Me.Any(Function(r) r.IsValid AndAlso
                                  r.ESchliessungsArt = eArt AndAlso
                                  Not r.IsESPosNull) Then
                Return (From r In Me Where r.IsValid AndAlso
                                           r.ESchliessungsArt = eArt AndAlso
                                           Not r.IsESPosNull()).Max(Function(r) r.ESPos)
            Else
                Return 0
            End If
        End Function

        Public Function AddNewESchliessungenRow(schliessung As SchliessungenRow, _
                                                eSposKennzeichen As String, _
                                                eArt As ESchliessungsArt, _
                                                cylinderType As ECylinderType, _
                                                bezeichnung As String) As ESchliessungenRow
            Dim maxESPos = GetMaxESPos(eArt)
            Return AddNewESchliessungenRow(schliessung, eSposKennzeichen, eArt, cylinderType, bezeichnung, maxESPos + 1)
        End Function

        Public Function AddNewESchliessungenRow(schliessung As SchliessungenRow, _
                                                eSposKennzeichen As String, _
                                                eArt As ESchliessungsArt, _
                                                cylinderType As ECylinderType, _
                                                bezeichnung As String, _
                                                eSpos As Integer) As ESchliessungenRow
            Dim eschl = NewESchliessungenRow()
            eschl.ID = Guid.NewGuid()
            eschl.SchliessungenID = schliessung.ID
            eschl.ESPos = eSpos
            If Not String.IsNullOrEmpty(eSposKennzeichen) Then
                eschl.ESPosKennzeichen = eSposKennzeichen
            End If
            eschl.ESchliessungsArt = eArt
            If eArt = ESchliessungsArt.Cylinder Then
                Select Case cylinderType
                    Case ECylinderType.M, ECylinderType.MM
                        Throw New InvalidOperationException("Typ M oder MM bedeutet, dass es keine elektronische Schliessung in der Eschliessungen Tabelle gibt.")
                    Case ECylinderType.None
                        Throw New InvalidOperationException("Cylinder Type is not set.")
                End Select

                eschl.ZylinderTyp = cylinderType
            End If
            If Not String.IsNullOrEmpty(bezeichnung) Then
                eschl.Bezeichnung = bezeichnung
            End If
            Me.AddESchliessungenRow(eschl)
            Return eschl
        End Function

        Public Function GetESchliessungenForEGruppe(eGruppe As EGruppenRow) As DataView
            Dim filter = String.Format("EGruppenID = '{0}'", eGruppe.ID.ToString)
            Return New DataView(Me, filter, ESPosKennzeichenColumn.ColumnName & ", " & ESPosColumn.ColumnName, DataViewRowState.CurrentRows)
        End Function

        Public Function GetNextESPos(type As ESchliessungsArt) As FullESPos
            Return New FullESPos(GetMaxESPos(type) + 1, type)
        End Function

        Public Function CheckECliqMarkingIsUnique(marking As String, eSchlId As Nullable(Of Guid), eKey As Boolean) As Boolean
            If marking IsNot Nothing Then marking = marking.Trim()
            If String.IsNullOrEmpty(marking) Then Return True
            marking = marking.Replace("'", "''")
            Dim filters = New System.Text.StringBuilder()
            filters.AppendFormat("{0} = '{1}' AND {2} {3} {4}", SobezColumn.ColumnName, marking, ESchliessungsArtColumn.ColumnName, IIf(eKey, "=", "<>"), 2)
            If eSchlId.HasValue Then
                filters.AppendFormat(" AND {0} <> '{1}'", IDColumn.ColumnName, eSchlId)
            End If
            Return Me.Select(filters.ToString).Length = 0
        End Function

        Public Function GetDuplicateMarkings(eSchlArt As ESchliessungsArt) As IEnumerable(Of String)
            Select Case MyDataSet.AnlagenTyp
                Case Common.AnlagenTyp.ECliQ
                    Return (From p In Me
                            Where p.IsValid AndAlso
                                  p.ESchliessungsArt = eSchlArt AndAlso
                                  Not p.IsSobezNull
                            Group By s = p.Sobez
                            Into g = Group
                            Where g.Count > 1
                            Select s).ToList()
                Case Common.AnlagenTyp.MatrixOne
                    Return (From p In Me
                            Where p.IsValid AndAlso
                                  p.ESchliessungsArt = eSchlArt AndAlso
                                  Not p.IsSobezNull
                            Group By s = p.Sobez
                            Into g = Group
                            Where g.Count > 1
                            Select s).ToList()
                Case Common.AnlagenTyp.Tresor
                    If (eSchlArt = ESchliessungsArt.Cylinder) Then
                        Return (From s In MyDataSet.Schliessungen
                                Where s.IsValid AndAlso
                                      Not s.IsSchliessungsNrNull
                                Group By n = s.SchliessungsNr
                                Into g = Group
                                Where g.Count > 1
                                Select n).ToList()
                    Else
                        Return (From p In Me
                                Where p.IsValid AndAlso
                                      Not p.IsSobezNull AndAlso
                                      p.ESchliessungsArt = eSchlArt
                                Group By s = p.Sobez
                                Into g = Group
                                Where g.Count > 1
                                Select s).ToList()
                    End If
                Case Else
                    ' nicht behandelter Anlagentyp
                    Return Nothing
            End Select
        End Function

    End Class

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class PositionenDataTable
        Inherits Global.System.Data.TypedTableBase(Of PositionenRow)

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            Me.New(False)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New(ByVal initExpressions As Boolean)
            MyBase.New()
            Me.TableName = "Positionen"
            Me.BeginInit()
            Me.InitClass()
            If (initExpressions = True) Then
                Me.InitExpressions()
            End If
            Me.EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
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
            Me.InitVars()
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
        Public ReadOnly Property AuftragsKopfIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuftragsKopfID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AnlagenKopfIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnlagenKopfId
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SchliessungenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSchliessungenID
            End Get
        End Property

    End Class

End Class
