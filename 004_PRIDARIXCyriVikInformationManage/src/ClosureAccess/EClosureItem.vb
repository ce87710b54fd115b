' EClosureItem shows one ESchliessungenRow as a leaf row of the closure-access tree grid, beneath
' the EGroupItem that owns it. The constructor caches the closure row and its related closure,
' group and position rows. Property getters read those rows, and setters write back after
' RestrictValue checks each value against its column. Marking and AltMarking only take effect for
' the Plombe and PlombeZp closure types, and the item counts as disabled whenever it has no
' position row. Tree navigation, visibility and deletion are handed to the owning EClosureItem's
' group, which holds the child list.
Imports System.Drawing
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag

Namespace ClosureAccess
    Public Class EClosureItem
        Inherits ClosureAccessItemBase

        ''' <summary>
        ''' The related rows are resolved once here from eClosureRow's relations. PositionRow may be
        ''' absent, which is why most members check HasPositionRow before reading it.
        ''' </summary>
        Public Sub New(parentGroup As EGroupItem, eClosureRow As ESchliessungenRow)
            _eGroup = parentGroup
            Me.EClosureRow = eClosureRow
            SchliessungenRow = eClosureRow.SchliessungenRow
            EGroupRow = eClosureRow.EGruppenRow
            PositionRow = eClosureRow.ESchluesselAuftragsPosition
        End Sub

#Region "TreeViewHandlerItem properties"
#Region "override Interface IHasValues"
        Public Overrides ReadOnly Property ParentItem As ClosureAccessItemBase
            Get
                Return _eGroup
            End Get
        End Property
        Public Overrides ReadOnly Property Id As Guid
            Get
                Return EClosureRow.ID
            End Get
        End Property
        Public Overrides ReadOnly Property PositionTreeValue As String
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Marking applies only to Plombe and PlombeZp; for other types the getter returns Nothing
        ''' and the setter drops the value. It maps to the same Sobez column as Mark, but writes
        ''' through SetUniqueMarking. CanEdit lets only one of the two be edited for a given closure
        ''' type.
        ''' </summary>
        Public Overrides Property Marking As String
            Get
                If Coll.ClosureType = Common.AnlagenTyp.Plombe OrElse Coll.ClosureType = Common.AnlagenTyp.PlombeZp Then
                    Return If(Not EClosureRow.IsSobezNull, EClosureRow.Sobez, Nothing)
                End If
                Return Nothing
            End Get
            Set(value As String)
                If Coll.ClosureType = Common.AnlagenTyp.Plombe OrElse Coll.ClosureType = Common.AnlagenTyp.PlombeZp Then
                    RestrictValue(value, EClosureRow.Table.SobezColumn)
                    EClosureRow.SetUniqueMarking(value, False)
                End If
            End Set
        End Property
        ''' <summary>
        ''' AltMarking lives in the position row's SobezS column, not on the closure row. An empty
        ''' value clears it to null instead of storing an empty string.
        ''' </summary>
        Public Overrides Property AltMarking As String
            Get
                If Coll.ClosureType = Common.AnlagenTyp.Plombe OrElse Coll.ClosureType = Common.AnlagenTyp.PlombeZp Then
                    Return If(HasPositionRow() AndAlso Not PositionRow.IsSobezSNull, PositionRow.SobezS, Nothing)
                End If
                Return Nothing
            End Get
            Set(value As String)
                If Coll.ClosureType = Common.AnlagenTyp.Plombe OrElse Coll.ClosureType = Common.AnlagenTyp.PlombeZp Then
                    If String.IsNullOrEmpty(value) Then
                        PositionRow.SetSobezSNull()
                    Else
                        RestrictValue(value, PositionRow.Table.SobezSColumn)
                        PositionRow.SobezS = value
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' An empty description is stored as a null Bezeichnung, so reading it back gives Nothing.
        ''' </summary>
        Public Overrides Property Description As String
            Get
                Return If(Not EClosureRow.IsBezeichnungNull, EClosureRow.Bezeichnung, Nothing)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then
                    EClosureRow.SetBezeichnungNull()
                Else
                    RestrictValue(value, EClosureRow.Table.BezeichnungColumn)
                    EClosureRow.Bezeichnung = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' For an alias article the raw ArtikelNr is returned; otherwise GetArticleString builds
        ''' the text, with "RD" passed in. In the setter an empty value is ignored, so features can
        ''' be replaced but not cleared. DisplayRow.ReadValues then reloads the grid row from the
        ''' changed position row.
        ''' </summary>
        Public Overrides Property Features As String
            Get
                If HasPositionRow() Then
                    If PositionRow.ArtikelIstAlias Then
                        Return If(PositionRow.IsArtikelNrNull(), Nothing, PositionRow.ArtikelNr)
                    Else
                        Return PositionRow.GetArticleString({"RD"})
                    End If
                Else
                    Return Nothing
                End If
            End Get
            Set(value As String)
                If Not String.IsNullOrEmpty(value) AndAlso HasPositionRow() Then
                    OrderManager.SetArticleString(PositionRow, value, Coll.Articles, GetFilterMerkmale())
                    DisplayRow.ReadValues()
                End If
            End Set
        End Property

        ''' <summary>
        ''' This list is shared by all instances and built lazily on first use. It holds the single
        ''' key "RD" with a Nothing value and is handed to SetArticleString as its filter.
        ''' </summary>
        Private Shared _filterMerkmale As SortedList(Of String, String)
        Private Shared Function GetFilterMerkmale() As SortedList(Of String, String)
            If _filterMerkmale Is Nothing Then
                _filterMerkmale = New SortedList(Of String, String)
                _filterMerkmale.Add("RD", Nothing)
            End If
            Return _filterMerkmale
        End Function

        ''' <summary>
        ''' ColorMark reads and writes the "RD" value on the position row, so it touches the same
        ''' key that Features passes along.
        ''' </summary>
        Public Overrides Property ColorMark As String
            Get
                If HasPositionRow() Then
                    Return PositionRow.GetMerkmalsWertByMerkmal("RD")
                End If
                Return Nothing
            End Get
            Set(value As String)
                If HasPositionRow() Then
                    PositionRow.SetMerkmalUnique("RD", value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' The setter ignores input; quantity is derived only from whether a position row exists.
        ''' </summary>
        Public Overrides Property Quantity As String
            Get
                Return QuantityValue.ToString
            End Get
            Set(value As String)

            End Set
        End Property
        ''' <summary>
        ''' QuantityValue is 1 with a position row and 0 without; EGroupItem.GetEClosuresSum adds
        ''' these values up.
        ''' </summary>
        Public ReadOnly Property QuantityValue As Integer
            Get
                If HasPositionRow Then
                    Return 1
                End If
                Return 0
            End Get
        End Property
        ''' <summary>
        ''' The order date is formatted with the current culture's short date pattern.
        ''' </summary>
        Public Overrides ReadOnly Property DeliveryDate As String
            Get
                If HasPositionRow() Then
                    Return If(PositionRow.IsPRIDARIXAuftragsDatumNull, Nothing, PositionRow.PRIDARIXAuftragsDatum.ToShortDateString)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Overrides ReadOnly Property OrderNumber As String
            Get
                If HasPositionRow() Then
                    Return If(PositionRow.IsPRIDARIXAuftragsNrNull, Nothing, CStr(PositionRow.PRIDARIXAuftragsNr))
                Else
                    Return Nothing
                End If
            End Get
        End Property
        ''' <summary>
        ''' When bit 16 of ClosureType is set, the result is the group's PositionNr, a dot, then
        ''' ESPos. For example, group 3 and ESPos 2 give "3.2", and with no group row it is ".2".
        ''' Otherwise the result is Nothing, and assigned values are ignored.
        ''' </summary>
        Public Overrides Property Org As String
            Get
                If (Coll.ClosureType And 16) = 16 Then
                    Return If(HasEGroupRow(), EGroupRow.PositionNr.ToString, String.Empty) & "." & EClosureRow.ESPos
                End If
                Return Nothing
            End Get
            Set(value As String)
            End Set
        End Property
        ''' <summary>
        ''' Mark uses the same Sobez column as Marking but assigns directly, with no uniqueness
        ''' handling. An empty value clears the column.
        ''' </summary>
        Public Overrides Property Mark As String
            Get
                Return If(Not EClosureRow.IsSobezNull, EClosureRow.Sobez, Nothing)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then
                    EClosureRow.SetSobezNull()
                Else
                    RestrictValue(value, EClosureRow.Table.SobezColumn)
                    EClosureRow.Sobez = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Without a position row the getter reports 0.
        ''' </summary>
        Public Overrides Property ComplaintReason As Integer
            Get
                Return If(HasPositionRow(), PositionRow.ComplaintReason, 0)
            End Get
            Set(value As Integer)
                PositionRow.ComplaintReason = value
            End Set
        End Property
        Public Overrides ReadOnly Property GroupId As String
            Get
                Return _eGroup.EGroupRow.ID.ToString
            End Get
        End Property
        ''' <summary>
        ''' Only "Marking" is checked, through CheckMarkingIsUnique; every other column accepts any
        ''' value.
        ''' </summary>
        Public Overrides Function IsValueValid(dataPropertyName As String, newValue As String) As Boolean
            Select Case dataPropertyName
                Case "Marking"
                    Return EClosureRow.CheckMarkingIsUnique(newValue)
            End Select
            Return True
        End Function
        ''' <summary>
        ''' An item with no position row is disabled. CanEdit, InitDisplayRow and
        ''' EGroupItem.IsDisabled all depend on this.
        ''' </summary>
        Public Overrides ReadOnly Property IsDisabled As Boolean
            Get
                Return Not HasPositionRow()
            End Get
        End Property
        Public Overrides Function IsTreeNode(dataPropertyName As String) As Boolean
            Return False
        End Function
        ''' <summary>
        ''' As a leaf, the item is a child in both the group column and the closure column, and
        ''' never a tree node.
        ''' </summary>
        Public Overrides Function IsChildNode(dataPropertyName As String) As Boolean
            Select Case dataPropertyName
                Case "EGroupTreeValue", "EClosureTreeValue"
                    Return True
            End Select
            Return False
        End Function
        ''' <summary>
        ''' Disabled items are never editable. On complaint (Reklamation) orders only
        ''' ComplaintReason may change. Otherwise, Description, Features and ColorMark are always
        ''' editable. Marking and AltMarking are editable only for Plombe and PlombeZp, and Mark
        ''' only for the other types. All other cases fall through to False.
        ''' </summary>
        Public Overrides Function CanEdit(dataPropertyName As String) As Boolean
            If IsDisabled Then
                Return False
            End If
            If PositionRow.AuftragsKopfRow.AuftragsArt = Enums.AuftragsArt.Reklamation Then
                Select Case dataPropertyName
                    Case "ComplaintReason"
                        Return True
                End Select
            Else
                Select Case dataPropertyName
                    Case "Description", "Features", "ColorMark"
                        Return True
                    Case "Marking", "AltMarking"
                        If Coll.ClosureType = Common.AnlagenTyp.Plombe OrElse Coll.ClosureType = Common.AnlagenTyp.PlombeZp Then
                            Return True
                        End If
                    Case "Mark"
                        If Not (Coll.ClosureType = Common.AnlagenTyp.Plombe OrElse Coll.ClosureType = Common.AnlagenTyp.PlombeZp) Then
                            Return True
                        End If
                End Select
            End If
            Return False
        End Function
        ''' <summary>
        ''' Returns -1 for columns without a length limit. ColorMark is limited by the Merkmale
        ''' Auspraegung column.
        ''' </summary>
        Public Overrides Function GetMaxLength(dataPropertyName As String) As Integer
            Select Case dataPropertyName
                Case "Description"
                    Return GetMaxLengthFromDataColumn(EClosureRow.Table.BezeichnungColumn)
                Case "Mark"
                    Return GetMaxLengthFromDataColumn(EClosureRow.Table.SobezColumn)
                Case "Marking"
                    Return GetMaxLengthFromDataColumn(EClosureRow.Table.SobezColumn)
                Case "AltMarking"
                    Return GetMaxLengthFromDataColumn(PositionRow.Table.SobezSColumn)
                Case "ColorMark"
                    Return GetMaxLengthFromDataColumn(EClosureRow.DataSet.Merkmale.AuspraegungColumn)
            End Select
            Return -1
        End Function

        Public Overrides Function GetChildren(dataPropertyName As String) As List(Of ITreeViewHandlerItem)
            Return Nothing
        End Function
        ''' <summary>
        ''' For the group column the parent is the group's own parent. For the closure column it is
        ''' the group itself.
        ''' </summary>
        Public Overrides Function GetParent(dataPropertyName As String) As ITreeViewHandlerItem
            Select Case dataPropertyName
                Case "EGroupTreeValue"
                    Return _eGroup.GetParent(dataPropertyName)
                Case "EClosureTreeValue"
                    Return _eGroup
            End Select
            Return Nothing
        End Function
        ''' <summary>
        ''' If the group is hidden by a filter, the base rule decides alone. Otherwise the row also
        ''' needs a visible group whose closure layer is Expanded.
        ''' </summary>
        Public Overrides Function CanShowDisplayRow() As Boolean
            If _eGroup.IsHiddenByFilter Then Return MyBase.CanShowDisplayRow()
            Return _eGroup.CanShowDisplayRow AndAlso _eGroup.GetTreeState("EClosureTreeValue") = TreeState.Expanded AndAlso MyBase.CanShowDisplayRow
        End Function
        ''' <summary>
        ''' A leaf has no descendants, so its own index is the last one.
        ''' </summary>
        Public Overrides Function GetLastChildIndex() As Integer
            Return Index
        End Function
        Public Overrides Function GetMClosure() As MClosureItem
            Return _eGroup.GetMClosure()
        End Function
        Public Overrides Sub InitDisplayRow(ByVal row As ITreeViewDisplayRow)
            MyBase.InitDisplayRow(row)
            If IsDisabled Then
                ' Disabled rows are drawn in gray text.
                row.RowStyle.TextColor = Color.FromArgb(128, 128, 128)
            End If
        End Sub
        Public Overrides Overloads Sub Remove()
            ' Removes without a confirmation delegate.
            Remove(Nothing)
        End Sub
        Public Overrides Function IsConnectedTo(row As System.Data.DataRow) As Boolean
            ' Only an ESchliessungenRow with the same ID counts as connected.
            If HasEClosureRow() AndAlso TypeOf row Is ESchliessungenRow AndAlso EClosureRow.ID = DirectCast(row, ESchliessungenRow).ID Then
                Return True
            End If
            Return False
        End Function

#End Region

#End Region
#Region "Public Methods and Properties"
        Public Overloads Sub Remove(confirmation As ConformationDelegate)
            ' The group performs the delete and drops this item from its list only if the order
            ' manager reports success.
            _eGroup.DeleteEClosure(Me, confirmation)
        End Sub

#End Region
#Region "private variables"
        Private _eGroup As EGroupItem
#End Region

    End Class
End Namespace
