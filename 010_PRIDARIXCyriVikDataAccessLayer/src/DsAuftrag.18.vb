' Adds typed row handling, an XML schema provider and value lookups to the TechnischenWerte table,
' and supplies construction, column access and row access for the Laender table. The lookups are
' chained. The Profil, Sperrwelle, SeitlicheAbtastung, Füllungen and Kerben properties filter rows
' by the TYP column. The Get methods build on those filters, either taking the first row's Wert or
' narrowing the rows to one SchliessungenID. Each filter is a deferred LINQ query, so every read
' scans the rows the table holds at that moment. The four-argument AddNewTechnischeWerteRow
' delegates to the one-argument overload, which creates the ID and adds the row before the
' caller's values are set.
Option Strict Off
Option Explicit On

Partial Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TechnischenWerteDataTable
        Inherits Global.System.Data.TypedTableBase(Of TechnischenWerteRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base handler runs first, and the typed event is raised only when a handler is
            ' attached, so no event-argument object is created when nobody listens.
            MyBase.OnRowDeleting(e)
            If (Not (Me.TechnischenWerteRowDeletingEvent) Is Nothing) Then
                RaiseEvent TechnischenWerteRowDeleting(Me, New TechnischenWerteRowChangeEvent(CType(e.Row,TechnischenWerteRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub RemoveTechnischenWerteRow(ByVal row As TechnischenWerteRow)
            ' Rows.Remove takes the row out of the table at once, so unlike Delete it leaves no
            ' deleted row behind for a later update.
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            ' A fresh DsAuftrag is created only so its Namespace and serializable schema can be
            ' read.
            Dim ds As DsAuftrag = New DsAuftrag
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Decimal.MaxValue is how XmlSchemaAny expresses an unbounded maxOccurs.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' Only MinOccurs is set here, so the diffgram element must appear exactly once.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "TechnischenWerteDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Several schemas can share a target namespace, so a matching namespace alone does not
            ' prove the DsAuftrag schema is present; only a byte-for-byte identical copy counts.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The DsAuftrag schema is serialized once into s1; each candidate is then
                    ' written into s2, which is emptied first so leftovers from a longer earlier
                    ' candidate cannot remain.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Equal length is a cheap precondition: schemas of different sizes cannot
                        ' be identical, so the byte comparison is skipped for them.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Both streams advance one byte per step while the bytes agree, and
                            ' the loop stops at the end of s1 or at the first mismatch. For
                            ' example, with two 3-byte streams that differ at the second byte,
                            ' s1.Position ends at 2, not 3, so the candidate is rejected.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' s1 can only reach its end here if every byte matched, so the schema
                            ' is already registered and must not be added twice. The Finally block
                            ' still closes both streams on this early return.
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
            ' Reached when no schema has the target namespace or none of them is identical.
            xs.Add(dsSchema)
            Return type
        End Function
        
        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                ' CType yields Nothing when the table is in no DataSet and throws
                ' InvalidCastException when it belongs to a DataSet of another type.
                Return CType(Me.DataSet,DsAuftrag)
            End Get
        End Property
        
        '''<summary>
        '''Liste aller Technischen Werte vom Typ Profil.
        '''</summary>
        Public ReadOnly Property Profil() As Global.System.Collections.Generic.IEnumerable(Of TechnischenWerteRow)
            Get
                ' Deferred query: it is evaluated anew on every enumeration and reflects rows
                ' added or removed since it was obtained.
                Return Me.Where(Function(t) t.TYP = "KEY_5")
            End Get
        End Property
        
        '''<summary>
        '''Liste aller Technischen Werte vom Typ Sperrwelle.
        '''</summary>
        Public ReadOnly Property Sperrwelle() As Global.System.Collections.Generic.IEnumerable(Of TechnischenWerteRow)
            Get
                Return Me.Where(Function(t) t.TYP = "KEY_7")
            End Get
        End Property
        
        '''<summary>
        '''Liste aller Technischen Werte vom Typ Seitliche Abtastung.
        '''</summary>
        Public ReadOnly Property SeitlicheAbtastung() As Global.System.Collections.Generic.IEnumerable(Of TechnischenWerteRow)
            Get
                ' Rows of either TYP code belong to this group and keep their table order; neither
                ' code is preferred.
                Return Me.Where(Function(t) t.TYP = "KEY_9" OrElse t.TYP = "KEY_10")
            End Get
        End Property
        
        '''<summary>
        '''Liste aller Technischen Werte vom Typ Füllung.
        '''</summary>
        Public ReadOnly Property Füllungen() As Global.System.Collections.Generic.IEnumerable(Of TechnischenWerteRow)
            Get
                ' OrderBy is stable, so rows with equal Merkmal keep their table order. The sort
                ' uses the default string comparer.
                Return Me.Where(Function(t) t.TYP = "CYL_4" OrElse t.TYP = "CYL_6").OrderBy(Function(t) t.Merkmal)
            End Get
        End Property
        
        '''<summary>
        '''Liste aller Technischen Werte vom Typ Kerbung.
        '''</summary>
        Public ReadOnly Property Kerben() As Global.System.Collections.Generic.IEnumerable(Of TechnischenWerteRow)
            Get
                ' Kerben works like Füllungen, with a different pair of TYP codes.
                Return Me.Where(Function(t) t.TYP = "KEY_4" OrElse t.TYP = "KEY_6").OrderBy(Function(t) t.Merkmal)
            End Get
        End Property
        
        '''<summary>
        '''Erzeugt eine neue Zeile mit der neuen ID als Wert für ID.
        '''</summary>
        '''<param name="schliessungenId">Referenz auf die zugehörige Schliessung</param>
        Public Function AddNewTechnischeWerteRow(ByVal schliessungenId As Guid) As TechnischenWerteRow
            Dim newTechnischenWerteRow As TechnischenWerteRow = Me.NewTechnischenWerteRow
            ' A new Guid is assigned before the row is added, so it enters the table with its key
            ' already set.
            newTechnischenWerteRow.ID = Guid.NewGuid
            newTechnischenWerteRow.SchliessungenID = schliessungenId
            ' The row is already in the table when it is returned, with RowState Added.
            Me.AddTechnischenWerteRow(newTechnischenWerteRow)
            Return newTechnischenWerteRow
        End Function
        
        '''<summary>
        '''Fügt eine neue Zeile mit der neuen ID als Wert für ID hinzu.
        '''</summary>
        '''<param name="schliessungenId">Referenz auf die zugehörige Schliessung</param>
        '''<param name="typ">Wertetyp</param>
        '''<param name="merkmal">Merkmal der Wertes</param>
        '''<param name="wert">Wert</param>
        Public Function AddNewTechnischeWerteRow(ByVal schliessungenId As Guid, ByVal typ As String, ByVal merkmal As String, ByVal wert As String) As TechnischenWerteRow
            ' TYP, Merkmal and Wert are set after the row was added, so each assignment is a
            ' change to a row already in the table; its RowState stays Added.
            Dim newTechnischenWerteRow As TechnischenWerteRow = AddNewTechnischeWerteRow(schliessungenId)
            newTechnischenWerteRow.TYP = typ
            newTechnischenWerteRow.Merkmal = merkmal
            newTechnischenWerteRow.Wert = wert
            Return newTechnischenWerteRow
        End Function
        
        '''<summary>
        '''Liefert den Wert des Profils.
        '''</summary>
        Public Function GetProfil() As String
            
            ' Any and First each run the query, so the rows are scanned twice. The result is the
            ' Wert of the first Profil row in table order, whatever Schliessung it belongs to, and
            ' an empty string when there is none.
            If Me.Profil.Any() Then
                Return Me.Profil.First().Wert
            Else
                Return String.Empty
            End If
        End Function
        
        '''<summary>
        '''Liefert den Wert von Profil einer bestimmten Schliessung.
        '''</summary>
        '''<param name="schliessungId">Id der Schliessung</param>
        Public Function GetProfil(ByVal schliessungId As Guid) As String
            ' The loop returns on its first iteration, so with two Profil rows for the same
            ' Schliessung the first one in table order wins; with no match the result is an empty
            ' string.
            For Each trow As TechnischenWerteRow In Me.Profil.Where(Function(t) t.SchliessungenID = schliessungId)
                Return trow.Wert
            Next
            Return String.Empty
        End Function
        
        '''<summary>
        '''Liefert den Wert der Sperrwelle.
        '''</summary>
        Public Function GetSperrwelle() As String
            
            If Me.Sperrwelle.Any() Then
                ' Same pattern as GetProfil: the first Sperrwelle row across all Schliessungen, or
                ' an empty string.
                Return Me.Sperrwelle.First().Wert
            Else
                Return String.Empty
            End If
        End Function
        
        '''<summary>
        '''Liefert den Wert von Sperrwelle einer bestimmten Schliessung.
        '''</summary>
        '''<param name="schliessungId">Id der Schliessung</param>
        Public Function GetSperrwelle(ByVal schliessungId As Guid) As String
            ' The first matching row in table order decides; with no match the result is an empty
            ' string.
            For Each trow As TechnischenWerteRow In Me.Sperrwelle.Where(Function(t) t.SchliessungenID = schliessungId)
                Return trow.Wert
            Next
            Return String.Empty
        End Function
        
        '''<summary>
        '''Liefert den Wert der Seitlichen Abtastung.
        '''</summary>
        Public Function GetSeitlicheAbtastung() As String
            
            If Me.SeitlicheAbtastung.Any() Then
                ' Whichever of the two TYP codes occurs first in table order supplies the value.
                Return Me.SeitlicheAbtastung.First().Wert
            Else
                Return String.Empty
            End If
        End Function
        
        '''<summary>
        '''Liefert den Wert von Seitliche Abtastung einer bestimmten Schliessung.
        '''</summary>
        '''<param name="schliessungId">Id der Schliessung</param>
        Public Function GetSeitlicheAbtastung(ByVal schliessungId As Guid) As String
            ' Returns the Wert of the first matching row of either TYP code, or an empty string
            ' when none matches.
            For Each trow As TechnischenWerteRow In Me.SeitlicheAbtastung.Where(Function(t) t.SchliessungenID = schliessungId)
                Return trow.Wert
            Next
            Return String.Empty
        End Function
        
        '''<summary>
        '''Liefert die Füllungen.
        '''</summary>
        Public Function GetFüllungen() As Global.System.Collections.Generic.IEnumerable(Of TechnischenWerteRow)
            ' Returns the deferred, Merkmal-sorted query itself, so callers see the rows present
            ' when they enumerate it.
            Return Me.Füllungen
        End Function
        
        '''<summary>
        '''Liefert die Füllungen einer bestimmten Schliessung.
        '''</summary>
        '''<param name="schliessungId">Id der Schliessung</param>
        Public Function GetFüllungen(ByVal schliessungId As Guid) As Global.System.Collections.Generic.IEnumerable(Of TechnischenWerteRow)
            
            ' Filtering after the sort keeps the Merkmal order for the chosen Schliessung.
            Return Me.Füllungen.Where(Function(t) t.SchliessungenID = schliessungId)
        End Function
        
        '''<summary>
        '''Liefert die Kerben.
        '''</summary>
        Public Function GetKerben() As Global.System.Collections.Generic.IEnumerable(Of TechnischenWerteRow)
            Return Me.Kerben
        End Function
        
        '''<summary>
        '''Liefert die Kerben einer bestimmten Schliessung.
        '''</summary>
        '''<param name="schliessungId">Id der Schliessung</param>
        Public Function GetKerben(ByVal schliessungId As Guid) As Global.System.Collections.Generic.IEnumerable(Of TechnischenWerteRow)
            
            ' As with Füllungen, filtering after OrderBy keeps the rows sorted by Merkmal.
            Return Me.Kerben.Where(Function(t) t.SchliessungenID = schliessungId)
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class LaenderDataTable
        Inherits Global.System.Data.TypedTableBase(Of LaenderRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            ' The table name is set before InitClass runs, and BeginInit and EndInit bracket that
            ' setup.
            Me.TableName = "Laender"
            Me.BeginInit
            Me.InitClass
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
            ' Locales are compared by their ToString names, not by object identity.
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
            ' The base constructor restores the serialized table first, and InitVars runs only
            ' after that.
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
        Public ReadOnly Property BezeichnungColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBezeichnung
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                ' Rows.Count includes rows marked deleted that have not yet been accepted.
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As LaenderRow
            Get
                ' Positional access over Rows; an index outside 0 to Count - 1 raises
                ' IndexOutOfRangeException.
                Return CType(Me.Rows(index),LaenderRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddLaenderRow(ByVal row As LaenderRow)
            ' Rows.Add throws if the row already belongs to this table or to another one.
            Me.Rows.Add(row)
        End Sub
        
    End Class
    
End Class
