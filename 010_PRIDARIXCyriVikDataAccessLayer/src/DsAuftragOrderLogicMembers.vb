''' <summary>
''' Row and table members that the order logic (004) reads and no piece holds: the typed table
''' and data set of a row, the names under which it reads closure data of positions and
''' functions, and the list of duplicate alternative markings.
''' </summary>
Partial Public Class DsAuftrag

    Partial Public Class ESchliessungenRow
        Public Shadows ReadOnly Property Table As ESchliessungenDataTable
            Get
                Return CType(MyBase.Table, ESchliessungenDataTable)
            End Get
        End Property

        Public ReadOnly Property DataSet As DsAuftrag
            Get
                Return CType(MyBase.Table.DataSet, DsAuftrag)
            End Get
        End Property

        ''' <summary>
        ''' A step function: the electronic closure carries a locking level (SLA).
        ''' </summary>
        Public ReadOnly Property SLF As Boolean
            Get
                Return SLA <> 0
            End Get
        End Property
    End Class

    Partial Public Class EGruppenRow
        Public Shadows ReadOnly Property Table As EGruppenDataTable
            Get
                Return CType(MyBase.Table, EGruppenDataTable)
            End Get
        End Property

        Public ReadOnly Property DataSet As DsAuftrag
            Get
                Return CType(MyBase.Table.DataSet, DsAuftrag)
            End Get
        End Property

        ''' <summary>
        ''' The group this one was copied from: Copy, which gives the copy a new ID, notes the master
        ''' under it (in a shared list, as an order the copy is merged into holds new rows of it); a
        ''' group that no Copy made (a copy that keeps the ID) is its own master.
        ''' </summary>
        Public ReadOnly Property IDMaster As Guid
            Get
                Dim master As Guid
                Return If(Masters.TryGetValue(ID, master), master, ID)
            End Get
        End Property

        Friend Shared ReadOnly Masters As New Dictionary(Of Guid, Guid)
    End Class

    Partial Public Class SchliessungenRow
        Public Shadows ReadOnly Property Table As SchliessungenDataTable
            Get
                Return CType(MyBase.Table, SchliessungenDataTable)
            End Get
        End Property

        ''' <summary>
        ''' True when none of this closure's electronic closures carries the marking.
        ''' </summary>
        Public Function CheckECliqMarkingIsUnique(marking As String) As Boolean
            Return Not GetESchliessungenRows().Any(Function(e) e.IsValid AndAlso Not e.IsSobezNull AndAlso e.Sobez = marking)
        End Function
    End Class

    Partial Public Class PositionenRow
        Public Shadows ReadOnly Property Table As PositionenDataTable
            Get
                Return CType(MyBase.Table, PositionenDataTable)
            End Get
        End Property

        ''' <summary>
        ''' The closure number of the position's closure (Nothing without one).
        ''' </summary>
        Public ReadOnly Property SchliessungenKey As String
            Get
                If SchliessungenRow Is Nothing OrElse SchliessungenRow.IsSchliessungsNrNull Then Return Nothing
                Return SchliessungenRow.SchliessungsNr
            End Get
        End Property

        ''' <summary>
        ''' The marking (Sobez) of the position's electronic closure, as the positions view's
        ''' PlusCliq marking column shows it; empty without one.
        ''' </summary>
        Public ReadOnly Property CliqMarking As String
            Get
                If ESchliessungenRow Is Nothing OrElse ESchliessungenRow.IsSobezNull Then Return String.Empty
                Return ESchliessungenRow.Sobez
            End Get
        End Property

        ''' <summary>
        ''' The organisation number (ESPos) of the position's electronic closure, as the positions
        ''' view's OrgNr column shows it; empty without one.
        ''' </summary>
        Public Function GetOrgNrForCurrentOrder() As String
            If ESchliessungenRow Is Nothing OrElse ESchliessungenRow.IsESPosNull Then Return String.Empty
            Return ESchliessungenRow.ESPos.ToString()
        End Function
    End Class

    Partial Public Class FunktionenRow
        ''' <summary>
        ''' The closure on the X side of the function (the key).
        ''' </summary>
        Public ReadOnly Property SchliessungenIDXSchlId As Guid
            Get
                Return XSchlID
            End Get
        End Property
    End Class

    Partial Public Class PositionenDataTable
        ''' <summary>
        ''' Alternative markings that more than one valid position of the given electronic closure
        ''' kind carries.
        ''' </summary>
        Public Function GetDuplicateAltMarkings(eSchlArt As ESchliessungsArt, anlTyp As Common.AnlagenTyp) As IEnumerable(Of String)
            Return (From p In Me
                    Where p.IsValid AndAlso Not p.IsESchliessungenIDNull AndAlso p.ESchliessungenRow IsNot Nothing AndAlso
                          p.ESchliessungenRow.ESchliessungsArt = eSchlArt AndAlso Not String.IsNullOrEmpty(p.AltMarking(anlTyp))
                    Group By m = p.AltMarking(anlTyp) Into g = Group
                    Where g.Count > 1
                    Select m).ToList()
        End Function

        ''' <summary>
        ''' Swaps the order numbers of two positions, as the positions grid (009) moves one line.
        ''' </summary>
        Public Shared Sub SwitchAuftragsPositionenNr(row1 As PositionenRow, row2 As PositionenRow)
            Dim nr As Integer = row1.AuftragsPositionNr
            row1.AuftragsPositionNr = row2.AuftragsPositionNr
            row2.AuftragsPositionNr = nr
        End Sub

        ''' <summary>
        ''' Moves a block of selected positions (sorted by grid index) one line past the target position,
        ''' up or down: the block and the target hand the order numbers they held out anew.
        ''' </summary>
        Public Shared Function MoveBlockOfPositions(posTarget As PositionenRow, fromIndex As Integer, toIndex As Integer,
                                                    sortedRows As SortedDictionary(Of Integer, PositionenRow), up As Boolean) As Boolean
            If posTarget Is Nothing OrElse sortedRows Is Nothing OrElse sortedRows.Count = 0 Then Return False
            Dim rows As New List(Of PositionenRow)(sortedRows.Values)
            Dim numbers As List(Of Integer) = rows.Select(Function(r) r.AuftragsPositionNr).Concat({posTarget.AuftragsPositionNr}).OrderBy(Function(n) n).ToList()
            If up Then rows.Add(posTarget) Else rows.Insert(0, posTarget)
            For i As Integer = 0 To rows.Count - 1
                rows(i).AuftragsPositionNr = numbers(i)
            Next
            Return True
        End Function
    End Class

End Class
