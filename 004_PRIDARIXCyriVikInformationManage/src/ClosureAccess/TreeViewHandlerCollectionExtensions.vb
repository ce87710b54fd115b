Namespace ClosureAccess

    ''' <summary>
    ''' Reads the position behind a line of a tree-view grid, as the positions view (009) asks the
    ''' electronic-key grid's collection for it.
    ''' </summary>
    Public Module TreeViewHandlerCollectionExtensions

        ''' <summary>
        ''' The position of the item at the given index; Nothing outside the list or for an item
        ''' without a position (a group node).
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetDataItem(collection As PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerCollection, index As Integer) As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.PositionenRow
            If collection Is Nothing OrElse index < 0 OrElse index >= collection.Count Then Return Nothing
            Dim item As ClosureAccessItemBase = TryCast(collection(index), ClosureAccessItemBase)
            Return If(item Is Nothing, Nothing, item.PositionRow)
        End Function

    End Module

End Namespace
