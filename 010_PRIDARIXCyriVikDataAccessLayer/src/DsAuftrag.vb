' DsAuftrag holds one order as related DataTables: an AuftragsKopf row, an AnlagenKopf linked to
' it through AuftragsKopf_AnlagenKopf, Schliessungen with their Funktionen, EGruppen and
' ESchliessungen with EFunktionen, Positionen, plus AuftragsAdressen and Merkmale rows attached to
' several of these. Computed columns set up in InitExpressions read parent and child values across
' named relations. The Kopf accessor is the entry point for Anlage, Art and AnlagenTyp, and it
' yields Nothing unless exactly one head row exists. CopyToNewOrder rebuilds the order in another
' dataset in dependency order. It carries old-to-new GUID maps from parent tables to the child
' tables that reference them, while GetCopy clones through an XML stream and GetCopyWithNewIds
' reassigns key columns in place.
Option Strict Off
Option Explicit On

Imports PRIDARIX.CyriVik.Common.Enums
Imports System.Data.SqlTypes
Imports System.IO
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Returning False from a ShouldSerialize method tells component-model serialization to skip
    ''' the matching table property; every ShouldSerialize function below follows the same pattern
    ''' for its own table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAuftragsKopf() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAnlagenKopf() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAuftragsKopf_AnlagenKopf() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeMerkmale() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeSchliessungen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeFunktionen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAuftragskennzeichen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeSchliessungsArt() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeEGruppen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAuftragsAdressen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAuftragsDaten() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeSikaStrings() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAuftragsStatus() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeVersandArt() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeAuftragsArt() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeKundenAuftragsStatus() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeImportFehler() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeEFunktionen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeESchliessungen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializePositionen() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeTechnischenWerte() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Function ShouldSerializeLaender() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals from the collection trigger InitVars; other collection change actions do
        ' nothing here.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' A throwaway instance supplies the namespace and the serializable schema; its data is
        ' never used.
        Dim ds As DsAuftrag = New DsAuftrag()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        ' The returned complex type is a sequence holding a single xs:any limited to the dataset's
        ' namespace, so the real shape comes from the schema registered in xs.
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' When xs already has schemas for this target namespace, each one is written into s2 and
        ' compared byte by byte with the dataset's own schema in s1; a match returns early so the
        ' same schema is not added twice.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' Emptying s2 makes each candidate schema start at position zero instead of
                    ' being appended after the previous candidate.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Streams of different length are not compared further, so the byte loop runs
                    ' only when both lengths are equal.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' Both streams advance one byte per test; the loop stops at the end of s1
                        ' or at the first read where the two bytes differ.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        ' Reaching the end of s1 is taken as a match and returns without adding
                        ' dsSchema.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' The Finally block closes both streams on every exit path, including the early
                ' Return inside the loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when the namespace was absent from xs or no candidate matched, so the dataset's
        ' schema is registered.
        xs.Add(dsSchema)
        Return type
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
    Private Sub InitExpressions()
        ' These use DataColumn expression syntax; Parent(name) reads a column of the parent row
        ' through the named relation, so the value follows the parent's current data.
        Me.Schliessungen.SchliessungsArtVerwendungColumn.Expression = "Parent(FK_SchliessungsArt_Schliessungen).Verwendung"
        ' True whenever the parent SchliessungsArt's Verwendung is any value other than 1.
        Me.Schliessungen.IstKeinGruppenschluesselColumn.Expression = "Parent(FK_SchliessungsArt_Schliessungen).Verwendung<>1"
        ' Aggregates over the SLA values of the child ESchliessungen rows; the flag becomes true
        ' once that count is above zero.
        Me.Schliessungen.IstElektronischColumn.Expression = "Count(Child(FK_Schliessungen_ESchliessungen).SLA) > 0"
        ' ISNULL replaces a null part with an empty string, so SposKennzeichen 'A' with SPos '12'
        ' gives 'A12', and a null SposKennzeichen with SPos '12' gives '12'.
        Me.Schliessungen.FullSPosColumn.Expression = "ISNULL(SposKennzeichen, '') + ISNULL(SPos, '')"
        Me.ESchliessungen.EGruppenPosColumn.Expression = "Parent(FK_EGruppen_ESchliessungen).PositionNr"
        Me.Positionen.SPosColumn.Expression = "Parent(FK_Schliessungen_Positionen).SPos"
        ' Builds the same kind of key as Schliessungen.FullSPos, but read from the position's
        ' parent Schliessung.
        Me.Positionen.FullSPosColumn.Expression = "Parent(FK_Schliessungen_Positionen).SposKennzeichen+Parent(FK_Schliessungen_Positio"& _ 
            "nen).SPos"
        ' Flags positions whose FullSPos starts with A: 'A12' yields 1, 'B12' yields 0.
        Me.Positionen.IstGSColumn.Expression = "IIF(FullSPos LIKE 'A*',1,0)"
        ' Positions without an ESchliessungen parent get 0 here instead of null, and the same
        ' holds for ESchlSPos below.
        Me.Positionen.ESchlGrpPosColumn.Expression = "ISNULL(Parent(FK_ESchliessungen_Positionen).EGruppenPos, 0)"
        Me.Positionen.ESchlSPosColumn.Expression = "ISNULL(Parent(FK_ESchliessungen_Positionen).ESPos, 0)"
    End Sub
End Class

Partial Public Class DsAuftrag
    ''' <summary>
    ''' Marked Obsolete, so every reference to it produces a compiler warning.
    ''' </summary>
    <Obsolete("nur zu Testzwecken. Danach wieder ausbauen!")>
    Public Property EntfernteRedundanteEinzelfunktionen As Integer

    ''' <summary>
    ''' Returns the head only when exactly one AuftragsKopf row exists; with zero or several rows it
    ''' returns Nothing, and Anlage, Art and AnlagenTyp then return Nothing as well.
    ''' </summary>
    Public ReadOnly Property Kopf() As AuftragsKopfRow
        Get
            If (AuftragsKopf.Rows.Count = 1) Then
                Return AuftragsKopf(0)
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Anlage() As AnlagenKopfRow
        Get
            If (Kopf Is Nothing) Then Return Nothing
            Return Kopf.Anlage
        End Get
    End Property

    Public ReadOnly Property Art() As Nullable(Of AuftragsArt)
        Get
            ' Because the result is Nullable, a missing head gives an empty value rather than a
            ' default AuftragsArt.
            If (Kopf Is Nothing) Then Return Nothing
            Return Kopf.AuftragsArt
        End Get
    End Property

    Public ReadOnly Property AnlagenTyp() As AnlagenTyp
        Get
            ' Without a head, Nothing is converted to the default value of AnlagenTyp.
            If (Kopf Is Nothing) Then Return Nothing
            Return Kopf.AnlagenTyp
        End Get
    End Property
End Class

Partial Public Class DsAuftrag
    Public Property FullyLoaded As Boolean

    Public ReadOnly Property HasCylinderGroups() As Boolean
        Get
            ' Only rows that are both valid and cylinder groups count, and an empty EGruppen table
            ' gives False. CopyToNewOrder uses this result to decide whether Funktionen are copied
            ' and passes it on when judging EFunktionen redundancy.
            Return EGruppen.Any(Function(eg As EGruppenRow) eg.IsValid AndAlso eg.IsCylinderGroup)
        End Get
    End Property

    Public ReadOnly Property ContainsTechValues() As Boolean
        Get
            ' The Nothing check runs before Rows is read; a present but empty table gives False.
            Return (Not IsNothing(TechnischenWerte()) AndAlso TechnischenWerte().Rows.Count > 0)
        End Get
    End Property

    ''' <summary>
    ''' Copies this order into ds, or into a fresh dataset when ds is Nothing, and sets the copy up
    ''' as an Umsteuerung order. Requires a Kopf row and at least one AnlagenKopf row. Every
    ''' Schliessung, EGruppe and ESchliessung that a copied row references must also exist here, or
    ''' the dictionary lookup for it throws.
    ''' </summary>
    Public Function CopyToNewOrder(ByVal Optional ds As DsAuftrag = Nothing) As DsAuftrag
        Dim targetDs As DsAuftrag

        ' A supplied target is used as is: lookup tables are not copied into it, and its
        ' EnforceConstraints value is only changed at the end.
        If (Not ds Is Nothing) Then
            targetDs = ds
        Else
            targetDs = New DsAuftrag()
            ' Constraints stay off while rows are built up, and switching them back on at the end
            ' validates the finished copy in one step.
            targetDs.EnforceConstraints = False

            ' Lookup tables are copied first so that the order rows copied later have their
            ' referenced values present in the new dataset.
            targetDs.KundenAuftragsStatus.AddRange(Me.KundenAuftragsStatus)
            targetDs.AuftragsStatus.AddRange(Me.AuftragsStatus)
            targetDs.VersandArt.AddRange(Me.VersandArt)
            targetDs.AuftragsArt.AddRange(Me.AuftragsArt)
            targetDs.Auftragskennzeichen.AddRange(Me.Auftragskennzeichen)
            targetDs.SchliessungsArt.AddRange(Me.SchliessungsArt)
            targetDs.Laender.AddRange(Me.Laender)
        End If


        ' Merkmale stays in load mode for the whole copy, because every section below adds
        ' Merkmale rows.
        targetDs.Merkmale.BeginLoadData()


        'Kopfdaten aufbauen
        Dim destAK As DsAuftrag.AuftragsKopfRow = Me.Kopf.Copy(targetDs.AuftragsKopf)

        ' The ALA address is duplicated into the target rather than shared, and the new head is
        ' re-pointed at the duplicate's ID.
        If (Me.Kopf.IsALAAdressenIDNull()) Then
            destAK.SetALAAdressenIDNull()
        Else
            Dim destAdresse As AuftragsAdressenRow = Me.Kopf.AuftragsAdressenRowByFK_ALAAdresse.Copy(targetDs.AuftragsAdressen)
            targetDs.AuftragsAdressen.AddAuftragsAdressenRow(destAdresse)
            destAK.ALAAdressenID = destAdresse.ID
        End If

        ' Order numbers, Pridarix status values, the creator and the remaining address links are
        ' cleared, so the copy starts without them.
        destAK.SetMatrixAuftragsNrNull()
        destAK.SetAbsenderAdressenIDNull()
        destAK.SetBearbeiterAdressenIDNull()
        destAK.SetRechnungsAdressenIDNull()
        destAK.SetFuerKundeAdressenIDNull()
        destAK.SetPRIDARIXAuftragsNrNull()
        destAK.SetPridarixStatusDatumNull()
        destAK.SetPridarixStatusHinweisNull()
        destAK.SetCreateUserNull()

        ' The copy is never marked as done, whatever the source's Erledigt value; Initialize then
        ' receives Umsteuerung and "n".
        destAK.Erledigt = False
        destAK.Initialize(Global.PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Umsteuerung, "n")

        targetDs.AuftragsKopf.AddAuftragsKopfRow(destAK)


        ' Only the first AnlagenKopf row is copied; with an empty table this indexer throws.
        Dim sourceAnlagenKopf As DsAuftrag.AnlagenKopfRow = Me.AnlagenKopf(0)
        Dim destAnlagenKopf As DsAuftrag.AnlagenKopfRow

        sourceAnlagenKopf.EnsureInternalData()
        destAnlagenKopf = sourceAnlagenKopf.Copy(targetDs.AnlagenKopf)

        ' The plant address is duplicated the same way as the head's ALA address.
        If (sourceAnlagenKopf.IsAdressenIDNull()) Then
            destAnlagenKopf.SetAdressenIDNull()
        Else
            Dim destAdresse As AuftragsAdressenRow = sourceAnlagenKopf.AuftragsAdressenRow.Copy(targetDs.AuftragsAdressen)
            targetDs.AuftragsAdressen.AddAuftragsAdressenRow(destAdresse)
            destAnlagenKopf.AdressenID = destAdresse.ID
        End If

        targetDs.AnlagenKopf.AddAnlagenKopfRow(destAnlagenKopf)


        ' The junction row ties the new head to the new plant head using IDs of rows already added
        ' above.
        Dim kopfKopf As DsAuftrag.AuftragsKopf_AnlagenKopfRow = targetDs.AuftragsKopf_AnlagenKopf.NewAuftragsKopf_AnlagenKopfRow
        kopfKopf.AuftragsKopfId = destAK.ID
        kopfKopf.AnlagenKopfId = destAnlagenKopf.ID
        targetDs.AuftragsKopf_AnlagenKopf.AddAuftragsKopf_AnlagenKopfRow(kopfKopf)

        sourceAnlagenKopf.GetMerkmaleRows.CopyTo(targetDs.Merkmale, destAnlagenKopf)

        'Schliessungen aufbauen
        Dim schliessungsMap As New Dictionary(Of Guid, Guid)
        targetDs.Schliessungen.BeginLoadData()
        ' Every Schliessung is copied regardless of row state. schliessungsMap records old ID to
        ' new ID for Funktionen, EGruppen, ESchliessungen and Positionen below, and a repeated
        ' source ID would make Add throw.
        For Each s As SchliessungenRow In Me.Schliessungen
            Dim d As DsAuftrag.SchliessungenRow = s.CopyTo(targetDs.Schliessungen)
            ' Every copied Schliessung is attached to the new plant head, not to the source's.
            d.AnlagenKopfID = destAnlagenKopf.ID
            targetDs.Schliessungen.AddSchliessungenRow(d)
            s.GetMerkmaleValidRows.CopyTo(targetDs.Merkmale, d)

            schliessungsMap.Add(s.ID, d.ID)
        Next
        targetDs.Schliessungen.EndLoadData()

        ' Funktionen aufbauen
        Dim isPA As Boolean = (sourceAnlagenKopf.AnlagenTyp = AnlagenTyp.BTSNL)
        Dim cylinderGroupsPresent As Boolean = Me.HasCylinderGroups()
        ' For a BTSNL plant without valid cylinder groups, no Funktionen are copied at all.
        If isPA AndAlso Not cylinderGroupsPresent Then
            ' Hier kann übersprungen werden!
        Else
            For Each f As FunktionenRow In Me.Funktionen
                If isPA AndAlso Not cylinderGroupsPresent Then
                    ' Wenn das eine ES Funktion ist, dann soll sie ignoriert werden, wenn es sich nicht um
                    ' ein Profile Authority Auftrag handelt.
                    ' Und wenn doch, dann soll die Funktion ignoriert werden, wenn sie sich auf eine Einzelschliessung bezieht,
                    ' die nicht zu einer CylinderGroup gehört!
                    Dim kandidaten = f.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId().GetPositionenRows()
                    ' In this branch a Funktion is skipped unless its Y Schliessung has a valid
                    ' cylinder-group pseudo-position.
                    If Not kandidaten.Any(Function(p) p.IsValid AndAlso p.IsCylinderGroupPseudoposition) Then Continue For
                End If
                Dim df As DsAuftrag.FunktionenRow = f.Copy(targetDs.Funktionen)
                ' Both ends of each copied Funktion are re-pointed through schliessungsMap.
                df.XSchlID = schliessungsMap(f.XSchlID)
                df.YSchlID = schliessungsMap(f.YSchlID)
                targetDs.Funktionen.AddFunktionenRow(df)
            Next
        End If

        'Egruppen aufbauen
        Dim egruppenmap As New Dictionary(Of Guid, Guid)
        targetDs.EGruppen.BeginLoadData()
        ' EGruppen must follow Schliessungen because each group's SchliessungenID is remapped;
        ' egruppenmap then serves ESchliessungen and EFunktionen.
        For Each eg As EGruppenRow In Me.EGruppen
            Dim deg As EGruppenRow = eg.Copy(targetDs.EGruppen)
            deg.SchliessungenID = schliessungsMap(eg.SchliessungenID)
            targetDs.EGruppen.AddEGruppenRow(deg)
            egruppenmap.Add(eg.ID, deg.ID)
            eg.GetMerkmaleValidRows.CopyTo(targetDs.Merkmale, deg)
        Next
        targetDs.EGruppen.EndLoadData()

        ' EFunktionen aufbauen
        Dim eSchliessungsMap As New Dictionary(Of Guid, Guid)
        targetDs.ESchliessungen.BeginLoadData()
        ' ESchliessungen need both earlier maps, and EGruppenID is remapped only when set, so
        ' ungrouped rows stay ungrouped in the copy.
        For Each es As ESchliessungenRow In Me.ESchliessungen
            Dim de As DsAuftrag.ESchliessungenRow = es.Copy(targetDs.ESchliessungen)
            de.SchliessungenID = schliessungsMap(es.SchliessungenID)
            If (Not es.IsEGruppenIDNull()) Then
                de.EGruppenID = egruppenmap(es.EGruppenID)
            End If
            targetDs.ESchliessungen.AddESchliessungenRow(de)
            es.GetMerkmaleValidRows.CopyTo(targetDs.Merkmale, de)
            eSchliessungsMap.Add(es.ID, de.ID)
        Next
        targetDs.ESchliessungen.EndLoadData()

        ' EFunktionen get no pass of their own; they are pulled in below through the positions
        ' that reference their ESchliessungen.
        targetDs.EFunktionen.BeginLoadData()
        ' Used only as a visited set, with each key mapped to itself, so an EFunktion reached from
        ' both sides or from several positions is examined once.
        Dim eFunktionsMap As New SortedDictionary(Of Guid, Guid)

        'PosDaten aufbauen
        targetDs.Positionen.BeginLoadData()
        ' Only positions in the Added state are copied; Unchanged and Modified positions are left
        ' out, and an EFunktion reachable only through those is left out with them.
        For Each pos As PositionenRow In Me.Positionen.Where(Function(p As PositionenRow) p.RowState = DataRowState.Added)
            Dim dp As DsAuftrag.PositionenRow = pos.Copy(targetDs.Positionen)
            dp.AuftragsKopfID = destAK.ID
            ' Head and plant links are set to the new rows, never kept from the source.
            If (Not pos.IsAnlagenKopfIdNull()) Then
                dp.AnlagenKopfId = destAnlagenKopf.ID
            End If

            If (Not pos.IsSchliessungenIDNull()) Then
                dp.SchliessungenID = schliessungsMap.Item(pos.SchliessungenID)
            End If

            If (Not pos.IsESchliessungenIDNull()) Then
                dp.ESchliessungenID = eSchliessungsMap.Item(pos.ESchliessungenID)
                Dim eSchlId As Guid = pos.ESchliessungenID
                Dim bezugsFunktionen As New List(Of DsAuftrag.EFunktionenRow)
                ' Gathers every EFunktion that references this ESchliessung on its Y or X side.
                bezugsFunktionen.AddRange(Me.EFunktionen.YeSchliessungenLookup(eSchlId))
                bezugsFunktionen.AddRange(Me.EFunktionen.XeSchliessungenLookup(eSchlId))

                For Each ef As EFunktionenRow In bezugsFunktionen
                    Dim id As Guid = ef.ID
                    ' For example, an EFunktion linking E1 and E2 is reached from a position on E1
                    ' and again from one on E2; the second time its ID is already in the map, so
                    ' it is skipped.
                    If Not eFunktionsMap.ContainsKey(id) Then
                        eFunktionsMap.Add(id, id)
                        ' Redundant EFunktionen are still recorded as visited, so later positions
                        ' never reconsider them, but they are not copied.
                        If Not ef.IsRedundant(cylinderGroupsPresent, Nothing) Then
                            Dim defe As EFunktionenRow = ef.Copy(targetDs.EFunktionen)
                            defe.YESchliessungenID = eSchliessungsMap(ef.YESchliessungenID)
                            ' The X side may reference an ESchliessung, an EGruppe, both or
                            ' neither; each reference that is present is remapped.
                            If Not ef.IsXESchlissungenIDNull Then defe.XESchlissungenID = eSchliessungsMap(ef.XESchlissungenID)
                            If (Not ef.IsXEGruppenIDNull) Then
                                defe.XEGruppenID = egruppenmap(ef.XEGruppenID)
                            End If
                            targetDs.EFunktionen.AddEFunctionRow(defe)
                        End If
                    End If
                Next

            End If

            ' Addresses are duplicated per position, so two positions sharing one address end up
            ' with two separate address rows.
            If (Not pos.IsAdressenIDNull()) Then
                Dim destAdresse As AuftragsAdressenRow = pos.AuftragsAdressenRow.Copy(targetDs.AuftragsAdressen)
                targetDs.AuftragsAdressen.AddAuftragsAdressenRow(destAdresse)
                dp.AdressenID = destAdresse.ID
            End If

            targetDs.Positionen.AddPositionenRow(dp)
            pos.GetMerkmaleValidRows.CopyTo(targetDs.Merkmale, dp)
        Next
        targetDs.Positionen.EndLoadData()


        ' EFunktionen and Merkmale leave load mode only after Positionen, the last section that
        ' adds rows to them.
        targetDs.EFunktionen.EndLoadData()

        targetDs.Merkmale.EndLoadData()

        'Sonderfunktion: die funnktion wird aufgerufen, wenn die Daten von einer bestehenden Maske zur Umsteuerung oder IAU in eine leere Maske kopiert werden
        'außerdem werden für die Umsteuerung alle Sonderattribute gelöscht
        targetDs.Merkmale.DeleteMerkmalForAuftragskopf(destAK, "OS")
        targetDs.Merkmale.DeleteMerkmalForAuftragskopf(destAK, "CLRVersion")
        targetDs.Merkmale.DeleteMerkmalForAuftragskopf(destAK, "ProgramVersion")

        targetDs.Merkmale.DeleteMerkmalForAuftragskopf(destAK, "AuftrArt")
        targetDs.Merkmale.DeleteMerkmalForAuftragskopf(destAK, "DateLieferDoku")

        ' If any constraint is violated at this point, setting this to True throws a
        ' ConstraintException.
        targetDs.EnforceConstraints = True

        Return targetDs
    End Function

    ''' <summary>
    ''' Clones through an in-memory XML round trip into a new DsAuftrag whose own schema shapes the
    ''' loaded data; unlike CopyToNewOrder, rows keep their IDs.
    ''' </summary>
    Public Function GetCopy() As DsAuftrag
        Dim targetDs As New DsAuftrag
        Dim ms = New MemoryStream()
        Me.WriteXml(ms)
        ms.Flush()
        ' The stream is rewound before reading, otherwise the reader would start after the written
        ' data.
        ms.Position = 0
        targetDs.ReadXml(ms)
        ms.Close()
        Return targetDs
    End Function

    ''' <summary>
    ''' Works on ds itself and returns the same instance, so no copy is made. Only key columns
    ''' receive new GUIDs (MerkmalID for Merkmale), and no referencing column is assigned here.
    ''' </summary>
    Public Shared Function GetCopyWithNewIds(ByVal ds As DsAuftrag) As DsAuftrag

        For Each adr As AuftragsAdressenRow In ds.AuftragsAdressen : adr.ID = Guid.NewGuid : Next adr
        For Each akRow As AuftragsKopfRow In ds.AuftragsKopf : akRow.ID = Guid.NewGuid : Next akRow
        For Each akRow As AnlagenKopfRow In ds.AnlagenKopf : akRow.ID = Guid.NewGuid : Next akRow
        For Each sika As SikaStringsRow In ds.SikaStrings : sika.ID = Guid.NewGuid : Next sika
        For Each aDten As AuftragsDatenRow In ds.AuftragsDaten : aDten.ID = Guid.NewGuid : Next aDten

        For Each s As SchliessungenRow In ds.Schliessungen : s.ID = Guid.NewGuid : Next s
        For Each eg As EGruppenRow In ds.EGruppen : eg.ID = Guid.NewGuid : Next eg
        For Each esl As ESchliessungenRow In ds.ESchliessungen : esl.ID = Guid.NewGuid : Next esl

        For Each f As FunktionenRow In ds.Funktionen : f.ID = Guid.NewGuid : Next f
        For Each ef As EFunktionenRow In ds.EFunktionen : ef.ID = Guid.NewGuid : Next ef

        For Each ps As PositionenRow In ds.Positionen : ps.ID = Guid.NewGuid : Next ps
        For Each mk As MerkmaleRow In ds.Merkmale : mk.MerkmalID = Guid.NewGuid : Next mk

        For Each tw As TechnischenWerteRow In ds.TechnischenWerte : tw.ID = Guid.NewGuid : Next tw

        Return ds
    End Function

    Public Function GetSchliessungsArtFilterByVerwendung(verwendung As SchliessungsArtVerwendung) As String
        Const Seperator As String = ", "
        ' Quotes each SchliessungsArt value for the given Verwendung and joins them with ", ", so
        ' values X and Y give 'X', 'Y' and no values give an empty string. It reads TableValues,
        ' not this dataset's SchliessungsArt table.
        Return String.Join(Seperator, TableValues.SchliessungsArt.GetSchliessart(verwendung).Select(Function(str As String) String.Format("'{0}'", str)))
    End Function

    Public Sub ChangeRowStateToAdded()
        ' DataRow.SetAdded only works on rows in the Unchanged state and throws for any other
        ' state, so all rows must be unchanged, for example after AcceptChanges. Afterwards,
        ' CopyToNewOrder's Added filter lets every position through.
        For Each dt As DataTable In Me.Tables
            For Each dr As DataRow In dt.Rows
                dr.SetAdded()
            Next dr
        Next dt
    End Sub
End Class
