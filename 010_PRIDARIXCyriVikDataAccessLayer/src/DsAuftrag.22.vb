' Extends the typed DataSet row for E-Schliessungen with derived properties and key-value
' attribute handling. Most properties read child rows (Positionen, Merkmale, EFunktionen) or the
' parent Schliessungen row, and filter by IsValid. Attributes are stored as Merkmale rows, and
' SetMerkmalUnique deletes before it adds, so each name keeps one value. Reading Index can write a
' new FactoryIndex attribute, so the getter changes the dataset.
Imports PRIDARIX.CyriVik.Common
Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    Partial Class ESchliessungenRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Casts the owning table's DataSet; the row must belong to a table inside a DsAuftrag.
        ''' </summary>
        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                Return CType(Me.Table.DataSet, DsAuftrag)
            End Get
        End Property

        Public ReadOnly Property ESchluesselAuftragsPosition() As PositionenRow
            Get
                ' Any other kind yields Nothing without looking at positions.
                If Me.ESchliessungsArt <> 2 Then
                    Return Nothing
                End If

                Dim posRows = Me.GetPositionenRows()

                ' Zero or several linked positions both give Nothing, so a caller only gets a
                ' position when it is unambiguous.
                If posRows.Length = 1 Then
                    Return posRows(0)
                End If
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property AnlagenKopf() As AnlagenKopfRow
            Get
                Return Me.SchliessungenRow.AnlagenKopfRow
            End Get
        End Property

        Public ReadOnly Property AnlagenTyp() As AnlagenTyp
            Get
                Return Me.AnlagenKopf.AnlagenTyp
            End Get
        End Property

        Public ReadOnly Property IsSpecialEKey() As Boolean
            Get
                ' True if a valid "_E3ESchluessel" attribute exists, which SetInternalE3Merkmal
                ' sets or clears, or if any valid position is a dynamic key.
                Return (From m In Me.GetMerkmaleRows()
                       Where m.IsValid AndAlso m.Merkmal = "_E3ESchluessel"
                       ).Any() OrElse _
                        (From p In Me.GetPositionenRows()
                        Where p.IsValid AndAlso p.IsDynamicKey
                        ).Any()
            End Get
        End Property

        Public ReadOnly Property Art() As ESchliessungsArt
            Get
                Return CType(Me.ESchliessungsArt, ESchliessungsArt)
            End Get
        End Property

        Public ReadOnly Property IsPositionElectronic() As Boolean
            Get
                ' The row counts as electronic when any EFunktionen row references it through
                ' either the Y or the X foreign key.
                Return Me.GetEFunktionenRowsByFK_ESchliessungen_YESchliessungenID().Any OrElse _
                       Me.GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID.Any
            End Get
        End Property

        Public ReadOnly Property IsEGruppenPseudoPosition() As Boolean
            Get
                ' -2 marks a result not yet computed; after the first read the cached value is
                ' reused even if positions change later.
                If Me._isEGruppenPseudoPosition = -2 Then
                    ' Converting a Boolean to Integer in VB gives -1 for True and 0 for False, and
                    ' CBool maps both back correctly.
                    Me._isEGruppenPseudoPosition = CType(Me.GetPositionenRows().Any(Function(p) p.IsValid AndAlso p.IsCylinderGroupPseudoposition), Integer)
                End If
                Return CBool(Me._isEGruppenPseudoPosition)
            End Get
        End Property

        Public ReadOnly Property IsInCylinderGroup() As Boolean
            Get
                Return Me.GetPositionenRows().Any(Function(p) p.IsValid AndAlso p.IsInCylinderGroup)
            End Get
        End Property

        Public Property FactoryIndex() As String
            Get
                Return Me.GetMerkmalsWertByMerkmal("FactoryIndex")
            End Get
            Set(ByVal value As String)
                ' Going through SetMerkmalUnique replaces any earlier value instead of adding a
                ' second row.
                Me.SetMerkmalUnique("FactoryIndex", value.ToString)
            End Set
        End Property

        Public ReadOnly Property Index() As Integer
            Get
                If Not String.IsNullOrEmpty(Me.FactoryIndex) Then
                    Return CInt(Me.FactoryIndex)
                End If

                ' Only valid rows with a non-empty FactoryIndex count, so this row is never
                ' included on this path.
                If Not (From es In MyDataSet.ESchliessungen
                       Where es.IsValid AndAlso es.FactoryIndex <> "").Any Then
                    Me.FactoryIndex = "1"
                Else
                    ' Example: if other valid rows hold 1 and 3, this row gets 4 and keeps it on
                    ' later reads.
                    Me.FactoryIndex = CStr((From es In MyDataSet.ESchliessungen
                                   Where es.IsValid AndAlso es.FactoryIndex <> ""
                                   Select CInt(es.FactoryIndex)).Max + 1)
                End If

                Return CInt(Me.FactoryIndex)
            End Get
        End Property

        Public Function SetMerkmalUnique(ByVal merkmal As String, ByVal auspraegung As String) As MerkmaleRow
            If merkmal.Trim = String.Empty Then
                Return Nothing
            End If

            ' Existing values are removed first, so an empty or blank value leaves the attribute
            ' cleared.
            Me.DeleteMerkmal(merkmal)

            If String.IsNullOrEmpty(auspraegung) Then
                Return Nothing
            ElseIf String.IsNullOrEmpty(auspraegung.Trim) Then
                Return Nothing
            End If

            Return Me.AddMerkmal(merkmal.Trim, auspraegung.Trim)
        End Function

        Public Sub SetInternalE3Merkmal(ByVal isE3 As Boolean)
            ' An empty string only deletes the marker, because SetMerkmalUnique adds nothing for
            ' blank values.
            SetMerkmalUnique("_E3ESchluessel", If(isE3, "1", String.Empty))
        End Sub

        Public Function AddMerkmal(ByVal merkmal As String, ByVal auspraegung As String) As MerkmaleRow
            Return MyDataSet.Merkmale.AddMerkmal(Me, merkmal, auspraegung)
        End Function

        Public Function GetMerkmaleValidRows() As IEnumerable(Of MerkmaleRow)
            ' Sorting by name decides which row GetMerkmalsWertByMerkmal picks when a name occurs
            ' more than once.
            Return From m In Me.GetMerkmaleRows() Where m.IsValid Order By m.Merkmal
        End Function

        Public Function GetMerkmaleValidRows(ByVal merkmal As String) As IEnumerable(Of MerkmaleRow)
            Return Me.GetMerkmaleRows().Where(Function(m) m.Merkmal = merkmal)
        End Function

        Public Sub DeleteMerkmal(ByVal merkmal As String)
            If merkmal = String.Empty Then Exit Sub
            If merkmal.Trim = String.Empty Then Exit Sub

            'Für E-Schliessung alle Merkmals Records entfernen
            For Each toDelete As MerkmaleRow In Me.GetMerkmaleValidRows(merkmal)
                toDelete.Delete()
            Next

            ' A second pass catches rows stored under the trimmed name, matching how
            ' SetMerkmalUnique stores names.
            For Each toDelete As MerkmaleRow In Me.GetMerkmaleValidRows(merkmal.Trim)
                toDelete.Delete()
            Next
        End Sub

        Public Function GetMerkmalsWertByMerkmal(ByVal merkmal As String) As String
            Dim merkmalsRows As List(Of MerkmaleRow) = (From m In GetMerkmaleValidRows Where m.Merkmal = merkmal).ToList
            ' The first row in name order wins; with no match the result is an empty string, never
            ' Nothing.
            If (From m In merkmalsRows).Any Then
                'Gibts nur einmal, daher first
                Return merkmalsRows.First.Auspraegung
            End If
            Return String.Empty
        End Function

        Public Function CheckECliqMarkingIsUnique(ByVal marking As String) As Boolean
            ' Passes this row's ID and whether its kind is 2 to the table-level check.
            Return MyDataSet.ESchliessungen.CheckECliqMarkingIsUnique(marking, ID, Me.ESchliessungsArt = 2)
        End Function
    End Class
End Class
