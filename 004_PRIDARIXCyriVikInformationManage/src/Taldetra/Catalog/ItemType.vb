Imports PRIDARIX.CyriVik.DataAccessLayer

Namespace Taldetra.Catalog


    ''' <summary>
    ''' The values are single bits, so they can be combined. All is 31.
    ''' </summary>
    <Flags>
    Public Enum ItemType
        Key = 1
        Cylinder = 2
        Other = 4
        Component = 8
        ProgDevs = 16

        All = Key Or Cylinder Or Other Or Component Or ProgDevs
        ' Names the article configurator (009) uses: no kind, the stock items (Other), the programming
        ' devices, and the articles of an order (every kind but programming devices).
        None = 0
        Stock = Other
        ProgDev = ProgDevs
        Article = Key Or Cylinder Or Other Or Component
        ' Names the positions view (009) uses: the keys of a plan, a single (cylinder) article,
        ' a finished product and a complaint's extra part.
        MasterKey = Key
        GroupKey = Key
        GroupingKey = Key
        ElectronicKey = Key
        [Single] = Cylinder
        EndProduct = Cylinder
        ComplaintExtension = Component
    End Enum

    Public Module ItemTypeFunctions
        ''' <summary>
        ''' The Taldetra numbering differs from the flag values: 1 is Cylinder and 2 is Key. Any other
        ''' value returns 0, which is not a named member.
        ''' </summary>
        Public Function ItemTypeFromTaldetraData(taldetraValue As Integer) As ItemType
            Dim result As ItemType
            If taldetraValue = 1 Then
                result = ItemType.Cylinder
            ElseIf taldetraValue = 2 Then
                result = ItemType.Key
            ElseIf taldetraValue = 3 Then
                result = ItemType.Other
            ElseIf taldetraValue = 4 Then
                result = ItemType.Component
            ElseIf taldetraValue = 5 Then
                result = ItemType.ProgDevs
            End If

            Return result
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function HasFlags(source As ItemType, flag As ItemType) As Boolean
            ' True when any bit is shared. For example, HasFlags(Key, All) is True.
            Return (source And flag) <> 0
        End Function

        Public Function GetItemType(posRow As DsAuftrag.PositionenRow) As ItemType

            ' PositionenArt 0 means every item type; any other value means Key.
            Return If(posRow.PositionenArt = 0, ItemType.All, ItemType.Key)
        End Function

    End Module
End Namespace
