' Wraps one order position row and its linked closure row as a child node below an MClosureItem in
' a tree-style grid. Most getters and setters branch on the collection's closure type. For Verso
' closures, Marking, AltMarking and Description map to the position's SobezZ, SobezS and
' Bezeichnung1; for other types, SobezS appears as SpecialMark and Description comes from the
' closure row. CanEdit, GetMaxLength and IsValueValid tell the grid which columns may be edited,
' how long they may be and whether a Verso marking is unique. Quantity changes and Remove are
' passed on to the parent.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation
Imports System.Data
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag


Namespace ClosureAccess
  Public Class MClosurePositionItem : Inherits ClosureAccessItemBase

    ''' <summary>
    ''' Set once in the constructor; ParentItem, GetParent, GetMClosure, CanShowDisplayRow, Quantity
    ''' and Remove all go through this parent.
    ''' </summary>
    Private ReadOnly _parentMClosureItem As MClosureItem

    ''' <summary>
    ''' Konstruktor.
    ''' </summary>
    ''' <param name="parent">Die übergeordnete Schließung.</param>
    ''' <param name="posRow">Die Positionszeile.</param>
    Public Sub New(ByVal parent As MClosureItem, ByVal posRow As DsAuftrag.PositionenRow)
      PositionRow = posRow
      ' posRow is dereferenced here, so it must not be Nothing; the closure row is captured once
      ' and is not re-read if the position's relation changes later.
      SchliessungenRow = posRow.SchliessungenRow
      _parentMClosureItem = parent
    End Sub

    Public Overrides ReadOnly Property ParentItem As ClosureAccessItemBase
      Get
        Return _parentMClosureItem
      End Get
    End Property


    Public Overrides ReadOnly Property Id() As System.Guid
      Get
        Return PositionRow.ID
      End Get
    End Property
    Public Overrides Property Marking() As String
      Get
        ' Marking only has a value for Verso closures; every other type returns Nothing whatever
        ' SobezZ holds.
        Return If(Coll.ClosureType = Common.AnlagenTyp.Verso, If(PositionRow.IsSobezZNull, Nothing, PositionRow.SobezZ), CStr(Nothing))
      End Get
      Set(ByVal Value As String)
        ' RestrictValue runs before the type check, so it also sees values that non-Verso types
        ' then discard; Verso writes go through SetVersoSchluesselMarking rather than straight
        ' into SobezZ.
        RestrictValue(Value, DirectCast(PositionRow.Table, PositionenDataTable).SobezZColumn)
        If Coll.ClosureType = Common.AnlagenTyp.Verso Then
          PositionRow.SetVersoSchluesselMarking(Value)
        End If
      End Set
    End Property

    Public Overrides Property AltMarking() As String
      Get
        ' AltMarking and SpecialMark share the SobezS column, one for Verso and one for all other
        ' types, so at most one of the two shows the stored value.
        Return If(Coll.ClosureType = Common.AnlagenTyp.Verso, If(PositionRow.IsSobezSNull, Nothing, PositionRow.SobezS), CStr(Nothing))
      End Get

      Set(ByVal Value As String)
        If Coll.ClosureType = Common.AnlagenTyp.Verso Then
          ' Nothing or an empty string clears the column to DBNull instead of storing "", and it
          ' skips the length restriction.
          If String.IsNullOrEmpty(Value) Then
            PositionRow.SetSobezSNull()
          Else
            RestrictValue(Value, DirectCast(PositionRow.Table, PositionenDataTable).SobezSColumn)
            PositionRow.SobezS = Value
          End If
        End If
      End Set
    End Property

    Public Overrides Property Description() As String
      Get
        If Coll.ClosureType = Common.AnlagenTyp.Verso Then
          Return If(PositionRow.IsBezeichnung1Null, Nothing, PositionRow.Bezeichnung1)
        Else
          ' For non-Verso types the text comes from the closure row, and the setter below ignores
          ' writes for those types.
          Return If(SchliessungenRow.IsBezeichnungNull, Nothing, SchliessungenRow.Bezeichnung)
        End If
      End Get

      Set(ByVal Value As String)
        If Coll.ClosureType = Common.AnlagenTyp.Verso Then
          If String.IsNullOrEmpty(Value) Then
            PositionRow.SetBezeichnung1Null()
          Else
            PositionRow.Bezeichnung1 = Value
          End If
        End If
      End Set
    End Property
    Public Overrides Property Features() As String
      Get
        ' Alias articles show the raw ArtikelNr, and others show the composed ArtikelString;
        ' writes are parsed by OrderManager against the collection's article list.
        Return If(PositionRow.ArtikelIstAlias, If(PositionRow.IsArtikelNrNull, Nothing, PositionRow.ArtikelNr), PositionRow.ArtikelString)
      End Get
      Set(ByVal Value As String)
        OrderManager.SetArticleString(PositionRow, Value, Coll.Articles)
      End Set
    End Property

    Public Overrides Property ColorMark() As String
      Get
        ' Color is tested as a bit flag, so any closure type whose value includes that bit shows
        ' Reidenfarbe. The setter discards input.
        If CInt(Coll.ClosureType) And Common.AnlagenTyp.Color Then
          Return SchliessungenRow.Reidenfarbe
        Else
          Return String.Empty
        End If
      End Get
      Set(ByVal Value As String)
      End Set
    End Property

    Public Overrides Property SpecialMark() As String
      Get
        Return If(Coll.ClosureType <> Common.AnlagenTyp.Verso, If(PositionRow.IsSobezSNull, Nothing, PositionRow.SobezS), CStr(Nothing))
      End Get
      Set(ByVal Value As String)
        If Coll.ClosureType <> Common.AnlagenTyp.Verso Then
          If String.IsNullOrEmpty(Value) Then
            PositionRow.SetSobezSNull()
          Else
            RestrictValue(Value, DirectCast(PositionRow.Table, PositionenDataTable).SobezSColumn)
            PositionRow.SobezS = Value
          End If
        End If
      End Set
    End Property

    Public Overrides Property Quantity() As String
      Get
        ' The stored integer is shown as plain text, for example 3 becomes "3".
        Return PositionRow.AnzahlS.ToString
      End Get
      Set(ByVal Value As String)
        ' Mengen nur von irganz 0 nach irgendwas ganz 1 korrigieren
        ' Von überall nach überall müsste man alle Mengen von Schließungen mit einer bestehenden
        ' Bestellung verschieben!!!!
        If CInt(Coll.ClosureType) And Common.AnlagenTyp.Irgendwas Then
          ' For types carrying the Irgendwas bit, any entry is replaced, so typing "5" stores 1;
          ' CanEdit also locks Quantity for these types.
          Value = "1"
        End If

        ' AnzahlS is only written when the text parses, so text like "abc" or "" keeps the
        ' previous quantity. The parent's totals are then refreshed in every case.
        Dim anzahl As Integer
        If Integer.TryParse(Value, anzahl) Then
          PositionRow.AnzahlS = anzahl
        End If
        ' SLA muss neu kalkuliert werden
        _parentMClosureItem.RefreshSLA()
      End Set
    End Property
    Public Overrides Property ClosureType() As String
      Get
        ' Shows the closure type ID from the closure row; the empty setter means a choice made in
        ' the dropdown is not written back here.
        Return If(SchliessungenRow.IsSchliessungsArtIDNull, String.Empty, SchliessungenRow.SchliessungsArtID)
      End Get
      Set
      End Set
    End Property

    Public Overrides ReadOnly Property DeliveryDate() As String
      Get
        ' ToShortDateString formats with the current culture.
        Return If(PositionRow.IsPRIDARIXAuftragsDatumNull, Nothing, PositionRow.PRIDARIXAuftragsDatum.ToShortDateString)
      End Get
    End Property

    Public Overrides ReadOnly Property OrderNumber() As String
      Get
        Return If(PositionRow.IsPRIDARIXAuftragsNrNull, Nothing, CStr(PositionRow.PRIDARIXAuftragsNr))
      End Get
    End Property
    Public Overrides Property ComplaintReason As Integer
      Get
        Return PositionRow.ComplaintReason
      End Get
      Set(ByVal value As Integer)
        PositionRow.ComplaintReason = value
      End Set
    End Property

    ''' <summary>
    ''' Only a Marking on a Verso closure is checked for uniqueness; every other column or type
    ''' accepts any value.
    ''' </summary>
    Public Overrides Function IsValueValid(ByVal dataPropertyName As String, ByVal newValue As String) As Boolean
      Select Case dataPropertyName
        Case "Marking"
          If Coll.ClosureType = Common.AnlagenTyp.Verso Then
            Return PositionRow.CheckVersoSchluesselMarkingIsUnique(newValue)
          End If
      End Select
      Return True
    End Function

    Public Overrides ReadOnly Property IsDisabled() As Boolean

      Get
        Return False
      End Get
    End Property

    Public Overrides Function IsTreeNode(ByVal dataPropertyName As String) As Boolean
      Return False

    End Function

    Public Overrides Function IsChildNode(ByVal dataPropertyName As String) As Boolean
      ' A position is a child only in the PositionTreeValue column, and GetParent returns the
      ' parent for that same column name.
      Return dataPropertyName = "PositionTreeValue"
    End Function

    ''' <summary>
    ''' The order of the checks decides the result. Fabergeneutralbeutel locks everything, then
    ''' online complaints allow only ComplaintReason, then Features and (flag permitting) Quantity
    ''' are open. Example: on a normal order, SpecialMark on a Verso position gives False, because
    ''' the Verso branch returns before the check below it.
    ''' </summary>
    Public Overrides Function CanEdit(ByVal dataPropertyName As String) As Boolean
      ' Spezialfall verso/Beutel

      If Coll.ClosureType = Common.AnlagenTyp.Fabergeneutralbeutel Then
        Return False
      End If
      ' Requires the position to have an AuftragsKopfRow.
      If PositionRow.AuftragsKopfRow.AuftragsArt = Enums.AuftragsArt.OnlineReklamation Then
        Select Case dataPropertyName
          Case "ComplaintReason"
            Return True
          Case Else
            Return False
        End Select
      End If

      If dataPropertyName = "Features" Then
        Return True
      End If

      If dataPropertyName = "Quantity" Then
        If CInt(Coll.ClosureType) And Common.AnlagenTyp.Irgendwas Then
          Return False
        Else
          Return True
        End If
      End If

      If Coll.ClosureType = Common.AnlagenTyp.Verso Then
        Return (dataPropertyName = "Marking" OrElse
                dataPropertyName = "AltMarking" OrElse
                dataPropertyName = "Description")
      End If

      If dataPropertyName = "SpecialMark" Then
        Return True
      End If


      Return False
    End Function

    Public Overrides Function GetMaxLength(ByVal dataPropertyName As String) As Integer
      Select Case dataPropertyName
        Case "SpecialMark", "AltMarking"
          Return GetMaxLengthFromDataColumn(DirectCast(PositionRow.Table, PositionenDataTable).SobezSColumn)
        Case "Marking"
          Return GetMaxLengthFromDataColumn(DirectCast(PositionRow.Table, PositionenDataTable).SobezZColumn)
        Case "Description"
          Return GetMaxLengthFromDataColumn(DirectCast(PositionRow.Table, PositionenDataTable).Bezeichnung1Column)

      End Select
      ' -1 is returned for columns that have no backing text column.
      Return -1
    End Function

    Public Overrides Function GetChildren(ByVal dataPropertyName As String) As List(Of PRIDARIX.CyriVik.Common.Interfaces.ITreeViewHandlerItem)
      Return Nothing

    End Function

    Public Overrides Function GetParent(ByVal dataPropertyName As String) As ITreeViewHandlerItem
      If dataPropertyName = "PositionTreeValue" Then
        Return _parentMClosureItem
      Else
        Return Nothing
      End If

    End Function

    ''' <summary>
    ''' A position row is shown only when its parent is hidden by a filter, or when the parent's
    ''' PositionTreeValue node is open top-down; in both cases the base class still has the final
    ''' say.
    ''' </summary>
    Public Overrides Function CanShowDisplayRow() As Boolean
      If _parentMClosureItem.IsHiddenByFilter Then
        Return MyBase.CanShowDisplayRow()
        ' von oben hineingedrillt => zeigen
      ElseIf _parentMClosureItem.GetTreeState("PositionTreeValue") = TreeState.TopDown Then
        Return MyBase.CanShowDisplayRow()
      Else
        Return False
      End If

    End Function

    Public Overrides Function GetLastChildIndex() As Integer
      ' A position has no children, so its own Index serves as the last child index.
      Return Index

    End Function

    Public Overrides Function GetMClosure() As MClosureItem
      Return _parentMClosureItem
    End Function

    Public Overrides Function GetDataSource(ByVal dataPropertyName As String) As Object
      If dataPropertyName = "ClosureType" Then
        ' The dropdown list is built from the closure type's Verwendung and the closure row's
        ' DsAuftrag; it is Nothing when no closure type is set.
        Return If(SchliessungenRow.IsSchliessungsArtIDNull, Nothing, Coll.GetClosureTypeDataSource(SchliessungenRow.SchliessungsArtRow.Verwendung, DirectCast(SchliessungenRow.Table.DataSet, DsAuftrag)))
      Else
        Return Nothing
      End If
    End Function

    Public Overrides Sub Remove()
      _parentMClosureItem.RemovePosition(Me)
    End Sub

    Public Overrides Function IsConnectedTo(row As DataRow) As Boolean
      ' Rows are matched by ID, not by reference, and only PositionenRow instances qualify;
      ' HasPositionRow is checked before PositionRow is read.
      If HasPositionRow() AndAlso TypeOf row Is DsAuftrag.PositionenRow AndAlso
         PositionRow.ID = DirectCast(row, DsAuftrag.PositionenRow).ID Then
        Return True
      Else
        Return False
      End If
    End Function
    Public Overrides Sub InitDisplayRow(row As ITreeViewDisplayRow)
      MyBase.InitDisplayRow(row)
      ' The back colour is set after base initialisation, so it replaces whatever the base
      ' applied.
      row.RowStyle.BackColor = Drawing.Color.FromArgb(235, 235, 255)
    End Sub

  End Class


End Namespace
