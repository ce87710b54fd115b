' Represents one matrix column bound to a Schliessungen row. RefreshData reads the row's type,
' SPos, description and SLA count, rebuilds the EGroupColumn children when the header is an
' electronic system, and then fills one mechanical-function character per header row. Cell clicks
' and range edits work out which of the column row and the position row is the key and which is
' the lock. They change the function through the order manager or the dataset, then refresh this
' column and the affected root column. Secondary characters and child rows exist only while the
' column is expanded, so row inserts, deletes and resets follow the same expanded and key-column
' rules.
Imports PRIDARIX.CyriVik
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.Drawing
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions

Namespace FunctionsMatrix
  Public Class MechanicalColumn
    Inherits MatrixColumn
    ''' <summary>
    ''' Nothing means the SLA property rebuilds the text on its next read; child-list changes and
    ''' reinitialize set it back to Nothing.
    ''' </summary>
    Private _slaString As String  ' zwischenspeicherung des sla strings'
    ''' <summary>
    ''' Set only by RefreshData; the SLA property uses it to choose between its two text formats.
    ''' </summary>
    Private _isGroupKey As Boolean ' Wenn True -> Schliessung ist GruppenSchliessung

    ''' <summary>
    ''' Text for the first header cell: empty, SchliessungsNr or SPos, depending on AnlagenTyp (see
    ''' RefreshData).
    ''' </summary>
    Private _col1 As String = String.Empty

    ' Spaltenteil über den MatrixFunctions'
    ' in der Regel Schliessungs Index'
    Public SPos As String = String.Empty
    ''' <summary>
    ''' Taken from the row's SLA field in RefreshData and shown in the SLA header text.
    ''' </summary>
    Public KeyCountMechanik As Integer = 0

    ' property wird nur für E-Systeme benötigt'
    Public KeyCountElektronik As Integer = 0
    ' True while RefreshData has the children count their electronic keys anew from zero.
    Friend RecountingKeys As Boolean = False
    ''' <summary>
    ''' Holds the row's SchliessungsArtID, or stays empty when that field is null.
    ''' </summary>
    Public SchliessungsArt As String = String.Empty
    Public SchliessungsArtVerwendung As SchliessungsArtVerwendung = Nothing

    ''' <summary>
    ''' One entry per header row once refreshed; Nothing marks a cell without a function, otherwise
    ''' 'X' in key mode or the first character of the function's SchliessungsArtID in lock mode.
    ''' </summary>
    Public PrimaryMechanicalFunctions(-1) As Char
    ''' <summary>
    ''' Filled only while the column is expanded and is not a key column, and always with key-mode
    ''' 'X' marks.
    ''' </summary>
    Public SecondaryMechanicaFunctions(-1) As Char

    ''' <summary>
    ''' The column starts unbound, with an empty SLA cache; RefreshData fills everything from the
    ''' bound row.
    ''' </summary>
    Public Sub New(ByVal parentHeader As MatrixView)
      MyBase.New(parentHeader, Nothing, Nothing, False, False)

      _slaString = Nothing
      _isGroupKey = False

    End Sub


#Region "Properties"
    ''''''''''''''''
    ' Properties '
    ''''''''''''''''
    Public ReadOnly Property SLA() As String
      Get
        ' Built lazily so that KeyCountElektronik, which is summed while the children refresh, is
        ' final before the text is fixed.
        If _slaString Is Nothing Then
          ' Example: with KeyCountMechanik 5 and KeyCountElektronik 3, a group key with children
          ' shows "5/3" and one without children shows "5"; other columns show "3", or nothing
          ' when they have no children.
          If _isGroupKey Then
            If ChildColumns.Count > 0 Then
              _slaString = KeyCountMechanik.ToString & "/" & KeyCountElektronik.ToString
            Else
              _slaString = KeyCountMechanik.ToString
            End If
          Else
            If ChildColumns.Count > 0 Then
              _slaString = KeyCountElektronik.ToString
            Else
              _slaString = String.Empty
            End If
          End If
        End If
        Return _slaString
      End Get
    End Property

    Public Overrides ReadOnly Property SupportedDataRowType() As Type
      Get
        ' Columns of this kind bind only to Schliessungen rows.
        Return GetType(DsAuftrag.SchliessungenRow)
      End Get
    End Property

    Public Overrides ReadOnly Property CanExpand() As Boolean
      Get
        ' Children are E-group columns, which exist only for electronic systems that have E
        ' groups, so other columns never expand.
        Return ChildColumns.Count > 0
      End Get
    End Property

    Public ReadOnly Property RowsCount() As Integer
      Get
        ' Equals the header row count after a successful refresh; it is zero when the refresh
        ' stopped early for lack of a header, row or SchliessungsArtID.
        Return PrimaryMechanicalFunctions.Length
      End Get
    End Property

#End Region
#Region "Overrides MatrixColumn"
    ' ColumnDataRowId '
    Public Overrides ReadOnly Property ColumnDataRowId() As Guid
      Get
        If ColumnDataRowIsValid() = False Then
          ' Guid.Empty signals that there is no usable bound row.
          Return Guid.Empty
        Else
          Return Me.SchliessungenRow.ID
        End If
      End Get
    End Property

    Public Overrides ReadOnly Property IsDisabled() As Boolean
      Get
        ' A column whose row or plant header is missing counts as disabled.
        If IsNothing(SchliessungenRow) OrElse IsNothing(SchliessungenRow.AnlagenKopfRow) Then
          Return True
        End If

        Dim rows() As DsAuftrag.AuftragsKopf_AnlagenKopfRow = _
            SchliessungenRow.AnlagenKopfRow.GetAuftragsKopf_AnlagenKopfRows

        ' A plant linked to exactly one order, and that order a direct order, keeps even saved
        ' rows editable.
        If rows.Length = 1 _
            AndAlso rows(0).AuftragsKopfRow.AuftragsArt = Common.Enums.AuftragsArt.Direktbestellung Then
          Return False
        End If

        ' In every other case only rows that are still new stay enabled.
        Return Not SchliessungenRow.IsNew
      End Get
    End Property

    Public ReadOnly Property HasDisabledEKeys() As Boolean
      Get
        ' Walks every electronic lock of every E group listed for the columns; the first one
        ' without an ESchluesselAuftragsPosition makes the result True.
        Dim eGruppen() As DsAuftrag.EGruppenRow = SchliessungenRow.GetEGruppenRowsForColumns()
        For Each eGruppe As DsAuftrag.EGruppenRow In eGruppen
          Dim eSchliessungen() As DsAuftrag.ESchliessungenRow = eGruppe.GetESchliessungenRows()

          For Each eSchliessung As DsAuftrag.ESchliessungenRow In eSchliessungen
            If eSchliessung.ESchluesselAuftragsPosition Is Nothing Then
              Return True
            End If
          Next
        Next

        Return False
      End Get
    End Property

    ' reset the cached SLA string '
    Public Overrides Sub AddElement(ByVal element As MatrixColumn)
      _slaString = Nothing
      MyBase.AddElement(element)
    End Sub

    ''' <summary>
    ''' Same cache reset as AddElement, because the SLA format depends on whether any children
    ''' exist.
    ''' </summary>
    Public Overrides Sub InsertElement(ByVal element As MatrixColumn, ByVal index As Integer)
      _slaString = Nothing
      MyBase.InsertElement(element, index)
    End Sub

    Public Overrides Sub RemoveElement(ByVal element As MatrixColumn)
      _slaString = Nothing
      MyBase.RemoveElement(element)
    End Sub

    Public Overrides Sub Clear()
      _slaString = Nothing
      MyBase.Clear()
    End Sub

#Region "InsertRow"
    ''' <summary>
    ''' Keeps the per-row arrays aligned with the header rows. The secondary array exists only for
    ''' expanded non-key columns, and children hold rows only while the column is expanded, so
    ''' skipping either case would shift later cells.
    ''' </summary>
    Public Overrides Sub InsertRow(ByVal index As Integer)

      ' Primary MechFunctions immer einfügen '
      InsertRowInternal(Me.PrimaryMechanicalFunctions, index)

      If Me.IsExpanded = True Then
        If Not Me.IsKeyColumn Then
          ' Secondary MechFunctions einfügen falls nötig '
          InsertRowInternal(Me.SecondaryMechanicaFunctions, index)
        End If

        ' Children die Reihe einfügen '
        For i As Integer = 0 To Me.ChildColumns.Count - 1
          Me.ChildColumns(i).InsertRow(index)
        Next
      End If

    End Sub
#End Region
#Region "DeleteRow"
    ''' <summary>
    ''' Mirror of InsertRow; the arrays must shrink under the same conditions in which they were
    ''' grown.
    ''' </summary>
    Public Overrides Sub DeleteRow(ByVal index As Integer)

      ' Primary MechFunctions immer löschen '
      DeleteRowInternal(Me.PrimaryMechanicalFunctions, index)

      If Me.IsExpanded = True Then
        If Not Me.IsKeyColumn Then
          ' Secondary MechFunctions löschen falls nötig'
          DeleteRowInternal(Me.SecondaryMechanicaFunctions, index)
        End If

        ' Children die Reihe löschen '
        For i As Integer = 0 To Me.ChildColumns.Count - 1
          Me.ChildColumns(i).DeleteRow(index)
        Next
      End If

    End Sub
#End Region

    Public Overrides Sub ResetFunction(ByVal index As Integer)
      ' Only the primary cell is cleared here; ResetSecondaryFunction clears the secondary cell on
      ' its own.
      PrimaryMechanicalFunctions(index) = Nothing

      If Me.IsExpanded = True Then
        ' Children die Funktion löschen '
        For i As Integer = 0 To Me.ChildColumns.Count - 1
          Me.ChildColumns(i).ResetFunction(index)
        Next
      End If
    End Sub

    ''' <summary>
    ''' Applies or removes the mechanical function on each row from rowIndexStart to rowIndexEnd
    ''' inclusive. It then refreshes this column and the root columns of the other rows it touched.
    ''' visibleColumnRemoved reports whether a delete removed a visible column.
    ''' </summary>
    Public Overrides Sub SetMatrixFunction(ByVal func As MatrixFunction, ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer, ByRef visibleColumnRemoved As Boolean)
      visibleColumnRemoved = False
      'only mechanic normally
      If func = MatrixFunction.Inactive Then
        Exit Sub
      End If
      ' Masking keeps only the Mechanical bit, so any request that contains it sets functions, and
      ' any other request deletes them.
      func = func And MatrixFunction.Mechanical
      Dim _changedRows As New List(Of DsAuftrag.SchliessungenRow)
      For i As Integer = rowIndexStart To rowIndexEnd
        Dim key As DsAuftrag.SchliessungenRow = Nothing
        Dim _lock As DsAuftrag.SchliessungenRow = Nothing
        Dim current As MatrixFunction = Me.GetCurrentMatrxFunction(i, key, _lock)
        ' Rows already in the requested state are skipped, as are rows that have no key/lock pair
        ' (no position, no Schliessung, or the column's own self-function row).
        If current = MatrixFunction.Inactive OrElse (func = current) OrElse key Is Nothing OrElse _lock Is Nothing Then Continue For
        ' Rows other than this column's own are collected for a later refresh. When this column is
        ' the lock, _lock is its own row, so nothing is collected.
        If Me.SchliessungenRow Is Nothing OrElse Me.SchliessungenRow.ID <> _lock.ID Then
          'add only if different to currently change row
          If _changedRows.Contains(_lock) = False Then
            _changedRows.Add(_lock)
          End If
        End If
        If func = MatrixFunction.Mechanical Then
          key.MyDataSet.Funktionen.SetMechFunction(key, _lock)
        Else
          Header.InfManager.OrderManager.DeleteMechFunction(key, _lock, Nothing, visibleColumnRemoved)
          ' The range stops as soon as a delete reports a removed visible column; the flag is
          ' passed back to the caller.
          If visibleColumnRemoved Then Exit For
        End If
      Next

      RefreshData() 'refresh because conformation might redraw matrix/fails
      ' Each collected row's root column is looked up in the header and refreshed; rows without
      ' one are skipped.
      For Each changedRow As DsAuftrag.SchliessungenRow In _changedRows
        Dim key As MechanicalColumn = Header.FindRootColumn(changedRow)
        If (key IsNot Nothing) Then key.RefreshData()
      Next
    End Sub

    ''' <summary>
    ''' Looks up the pair quietly, so no notification appears. It returns Mechanical only when a
    ''' Funktionen row exists for this key/lock pair, and None otherwise.
    ''' </summary>
    Private Overloads Function GetCurrentMatrxFunction(ByVal cellIndex As Integer, ByRef key As DsAuftrag.SchliessungenRow, ByRef lock As DsAuftrag.SchliessungenRow) As MatrixFunction
      If GetFunctionInfo(cellIndex, True, key, lock, Nothing) = False Then
        Return MatrixFunction.None
      End If
      Dim funKey As DsAuftrag.FunktionenRow = key.MyDataSet.Funktionen.GetFunktionenRow(key.ID, lock.ID)
      If funKey Is Nothing Then
        Return MatrixFunction.None
      End If
      Return MatrixFunction.Mechanical
    End Function

    ' cell function methods '
    Public Overrides Function GetCurrentMatrxFunction(ByVal cellIndex As Integer) As MatrixFunction
      ' The ByRef outputs are passed as Nothing, so Visual Basic uses temporaries and the key and
      ' lock found are discarded.
      Return GetCurrentMatrxFunction(cellIndex, Nothing, Nothing)
    End Function

    Public Overrides Function GetAllowedMatrixFunction(ByVal rowIndexStart As Integer, ByVal rowIndexEnd As Integer, ByVal allowed As MatrixFunction) As MatrixFunction
      ' The row range and the allowed value are ignored; the answer depends only on whether the
      ' header is read-only.
      If Header.IsReadOnly Then 'Ausrollung hat schon stattgefunden
        Return MatrixFunction.Inactive
      End If
      Return MatrixFunction.Mechanical
    End Function

    Public Sub ResetSecondaryFunction(ByVal index As Integer)
      ' Only expanded non-key columns have secondary cells, matching
      ' RefreshSecondaryMechanicalFunctions.
      If Me.IsExpanded = True AndAlso Me.IsKeyColumn = False Then
        ' Eigene Box Funktion entfernen '
        Me.SecondaryMechanicaFunctions(index) = Nothing
      End If
    End Sub

    Public Overrides Sub SetElectronicFunction(ByVal f As EFunction, ByVal index As Integer)
      'do nothing because no electronic function on column
    End Sub

    Public Overrides Function GetElectronicFunction(ByVal index As Integer) As EFunction
      ' Returns Nothing for every index.
      Return Nothing
    End Function

    ''' <summary>
    ''' Splits the header height into bands. Example with HeaderHeight 200, SlaHeaderHeight 20,
    ''' SposHeaderHeight 30 and SchlArtHeaderHeight 30 on a non-electronic system: y 10 is SLA, y
    ''' 190 is SPos (above 170), y 150 is SchlArt (above 140) and y 100 is Description. A y outside
    ''' 0 to 200 gives None.
    ''' </summary>
    Public Overrides Function ProcessHeaderClick(ByVal y As Integer) As ClickAction
      Dim headerTopPos As Integer = 0                                    ' ElectronicSystems : E-Header Höhe '
      Dim headerBottomPos As Integer = Header.HeaderHeight               ' gesamt Header Höhe'
      If y < 0 OrElse y > headerBottomPos Then
        Return ClickAction.None
      End If

      ' E_Header wird auch weiter als Header benötigt, wenn es keine elektr. e-Gruppe gibt (nur Mech.) '

      If Header.IsElectronicSystem Then
        ' Electronic systems reserve a 13-pixel band first, the same width Paint draws for them.
        headerTopPos += 13
      End If

      If y < headerTopPos Then Return ClickAction.Header

      headerTopPos += MatrixView.SlaHeaderHeight

      If y < headerTopPos Then Return ClickAction.SLA

      headerBottomPos -= MatrixView.SposHeaderHeight
      If y > headerBottomPos Then Return ClickAction.SPos

      headerBottomPos -= MatrixView.SchlArtHeaderHeight
      If y > headerBottomPos Then Return ClickAction.SchlArt

      Return ClickAction.Description

    End Function

    ''' <summary>
    ''' Toggles the function of one cell. The result lists this column and, when one is found, the
    ''' root column of the clicked position's row; both are refreshed first. Missing positions,
    ''' self-function cells and failed toggles return an empty result.
    ''' </summary>
    Public Overrides Function ProcessCellClick(ByVal cellIndex As Integer) As ProcessCellClickResult
      If Header.IsReadOnly = True Then
        Header.OnNotification(Me, New NotificationEventArgs(Localisation.Properties.Resources.Matrix_IsReadOnly))
        Return ProcessCellClickResult.Empty
      End If

      Dim key As DsAuftrag.SchliessungenRow = Nothing
      Dim _lock As DsAuftrag.SchliessungenRow = Nothing
      Dim row As DsAuftrag.SchliessungenRow = Nothing
      ' Not quiet, so the user is told why a cell cannot be toggled.
      If GetFunctionInfo(cellIndex, False, key, _lock, row) = False Then
        Return ProcessCellClickResult.Empty
      End If

      Dim success As Boolean = False
      Try
        success = Header.InfManager.OrderManager.ToggleMechFunction(key, _lock, Me.Header.ConformationRequiredDelegate)
      Catch ex As UserInformationException
        ' A UserInformationException turns into a notification and leaves success False.
        Header.OnNotification(Me, New NotificationEventArgs(ex.Message))
      End Try

      If success = False Then Return ProcessCellClickResult.Empty

      Dim ret As New ProcessCellClickResult
      ret.ChangedColumns.Add(Me)
      Me.RefreshData() 'refresh because conformation might redraw matrix
      Dim key_ As MechanicalColumn = Header.FindRootColumn(row)
      If Not key_ Is Nothing Then
        key_.RefreshData()
        ret.ChangedColumns.Add(key_)
      End If
      Return ret

    End Function

    ''' <summary>
    ''' Resolves a cell into key, lock and the position's Schliessung row (zeile). All three outputs
    ''' are reset first, so they are Nothing whenever False is returned. Unless quiet is set, it
    ''' notifies the user for cells without an SPos and for self-function cells.
    ''' </summary>
    Private Function GetFunctionInfo(ByVal cellIndex As Integer, ByVal quiet As Boolean, ByRef key As DsAuftrag.SchliessungenRow, ByRef kLock As DsAuftrag.SchliessungenRow, ByRef zeile As DsAuftrag.SchliessungenRow) As Boolean
      key = Nothing : kLock = Nothing : zeile = Nothing
      Dim rowSpos As DsAuftrag.PositionenRow = Me.Header(cellIndex)

      If rowSpos Is Nothing Then Return False

      zeile = rowSpos.SchliessungenRow
      Dim currentRow As DsAuftrag.SchliessungenRow = Me.SchliessungenRow 'row of the current column
      If zeile Is Nothing Then
        If quiet = False Then
          Header.OnNotification(Me, New NotificationEventArgs(Localisation.Properties.Resources.Matrix_NoSPosSet))
        End If
        Return False
      ElseIf zeile.ID = currentRow.ID AndAlso zeile.SchliessungsArtVerwendung = DataAccessLayer.SchliessungsArtVerwendung.Selbstfunktion Then 'Self-Column 
        If quiet = False Then
          Header.OnNotification(Me, New NotificationEventArgs(Localisation.Properties.Resources.Matrix_MechanicSelfFunction))
        End If
        Return False
      ElseIf zeile Is Nothing OrElse currentRow Is Nothing Then
        Return False
      End If

      ' Example: in a key column bound to K, clicking the position of lock L gives key K and lock
      ' L; in a lock column bound to L, the position row K becomes the key.
      If Me.IsKeyColumn Then
        key = currentRow
        kLock = zeile
      Else    'current column is a lock
        key = zeile
        kLock = currentRow
      End If
      Return True
    End Function


#End Region

    '''''''''''''''''''
    ' all methodes for painting matrix '
    '''''''''''''''''''
#Region "Paint"
#Region "Paint View"
    ''' <summary>
    ''' draws the header of the current column
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As Graphics, ByVal rect As Rectangle, ByVal textFont As System.Drawing.Font, ByVal textBrush As Brush, ByVal textFormat As StringFormat, ByVal pen As System.Drawing.Pen, ByVal activeBrush As Brush, ByVal normalBrush As Brush, ByVal eGroupBackgroundColor As Brush, ByVal eLockBackgroungColor As Brush, ByVal drawBackground As Boolean, ByVal matrixMode As Boolean, ByVal isActiveColumn As Boolean)
      ' Draws the SLA band at the right, preceded by a 13-pixel strip on electronic systems, and
      ' the SPos/SchliessungsArt bands at the left, with the description between. Example: rect X
      ' 100 and width 300, SposHeaderHeight 30, SchlArtHeaderHeight 30, SlaHeaderHeight 20,
      ' non-electronic: lines at 380, 130 and 160, and the description runs from 160 with width
      ' 218.
      Dim _top As Integer = rect.Y
      Dim _bottom As Integer = rect.Bottom
      Dim _batternKeyColumn As Integer = rect.Right

      ' Border zeichnen ' 
      g.DrawRectangle(pen, rect)

      If Header.IsElectronicSystem Then
        _batternKeyColumn -= 13
        g.DrawLine(pen, _batternKeyColumn, _top, _batternKeyColumn, _bottom)
      End If

      Dim tmpHeaderRect As Rectangle = rect

      _batternKeyColumn -= MatrixView.SlaHeaderHeight
      g.DrawLine(pen, _batternKeyColumn, _top, _batternKeyColumn, _bottom)
      tmpHeaderRect.X = _batternKeyColumn + 1
      tmpHeaderRect.Width = MatrixView.SlaHeaderHeight - 2
      g.DrawString(Me.SLA, textFont, textBrush, tmpHeaderRect, textFormat)

      _batternKeyColumn = rect.X + MatrixView.SposHeaderHeight

      ' These plant types draw one merged cell spanning the SPos and SchliessungsArt widths and
      ' showing _col1 only.
      If AnlagenTyp = Common.AnlagenTyp.Wohnungsgrundriss OrElse AnlagenTyp = Common.AnlagenTyp.Fabrikationstechnische_Anlage Then
        _batternKeyColumn += MatrixView.SchlArtHeaderHeight
        g.DrawLine(pen, _batternKeyColumn, _top, _batternKeyColumn, _bottom)
        tmpHeaderRect.X = rect.X + 1
        tmpHeaderRect.Width = MatrixView.SposHeaderHeight + MatrixView.SchlArtHeaderHeight - 2
        g.DrawString(Me._col1, textFont, textBrush, tmpHeaderRect, textFormat)
      Else
        g.DrawLine(pen, _batternKeyColumn, _top, _batternKeyColumn, _bottom)
        tmpHeaderRect.X = rect.X + 1
        tmpHeaderRect.Width = MatrixView.SposHeaderHeight - 2
        g.DrawString(Me._col1, textFont, textBrush, tmpHeaderRect, textFormat)
        _batternKeyColumn += MatrixView.SchlArtHeaderHeight
        g.DrawLine(pen, _batternKeyColumn, _top, _batternKeyColumn, _bottom)
        tmpHeaderRect.X = tmpHeaderRect.Right + 1
        tmpHeaderRect.Width = MatrixView.SchlArtHeaderHeight - 2
        g.DrawString(Me.SchliessungsArt, textFont, textBrush, tmpHeaderRect, textFormat)
      End If
      ' Description zeichnen '
      tmpHeaderRect.X = tmpHeaderRect.Right + 2

      If Header.IsElectronicSystem Then
        tmpHeaderRect.Width = rect.Width - 13 - MatrixView.SlaHeaderHeight - MatrixView.SchlArtHeaderHeight - _
            MatrixView.SposHeaderHeight - 2
      Else
        tmpHeaderRect.Width = rect.Width - MatrixView.SlaHeaderHeight - MatrixView.SchlArtHeaderHeight - MatrixView.SposHeaderHeight - 2
      End If

      g.DrawString(Me.Description, textFont, textBrush, tmpHeaderRect, textFormat)
    End Sub

    Public Overrides Sub PaintCell(ByVal g As Graphics, ByVal rect As RectangleF, ByVal backgroundBrush As Brush, ByVal activeBackgroundBrush As Brush, ByVal cellPenActive As Pen, ByVal rowIndex As Integer)
      'leer-Methode, da nicht verwendet.  columnpaint hat jetzt alles in sich
    End Sub
#End Region

#End Region

#Region "ToString"
    Public Overrides Function ToString() As String
      ' Joins SPos, type, description and SLA text with ", ".
      Return Me.SPos & ", " & Me.SchliessungsArt & ", " & Me.Description & ", " & Me.SLA
    End Function
#End Region

    ''' <summary>
    ''' Rebuilds all column state from the bound row. Everything is cleared first, so a column
    ''' without a row ends up blank. Key-column status must be set before the function arrays are
    ''' filled, and the children must be rebuilt before the SLA text is read.
    ''' </summary>
    Public Overrides Sub RefreshData()

      reinitialize()

      If SchliessungenRow Is Nothing Then
        Return
      End If

      Dim keyColumn As Boolean = False
      Dim verwendung As SchliessungsArtVerwendung = Nothing
      If SchliessungenRow.IsSchliessungsArtIDNull() = False Then
        verwendung = CType(SchliessungenRow.SchliessungsArtRow.Verwendung, SchliessungsArtVerwendung)
        ' The column acts as a key for Gruppenschliesselfunktion or Schliesselfunktion usage; any
        ' other type, or none, makes it a lock column.
        keyColumn = verwendung = DataAccessLayer.SchliessungsArtVerwendung.Gruppenschliesselfunktion OrElse verwendung = DataAccessLayer.SchliessungsArtVerwendung.Schliesselfunktion
        SchliessungsArt = SchliessungenRow.SchliessungsArtID
        SchliessungsArtVerwendung = verwendung
      End If

      SetIsKeyColumn(keyColumn)

      ' Marked electronic as soon as the row has at least one ESchliessungen row.
      SetIsElectronicColumn(SchliessungenRow.GetESchliessungenRows().Length > 0)

      'Spos
      Dim _newSpos As String = String.Empty
      ' SPos is the marker text followed by the number, e.g. "A" and 12 give "A12"; either part
      ' may be missing.
      If SchliessungenRow.IsSposKennzeichenNull = False Then
        _newSpos = SchliessungenRow.SposKennzeichen
      End If

      If SchliessungenRow.IsSPosNull = False Then
        _newSpos &= SchliessungenRow.SPos.ToString
      End If

      Me.SPos = _newSpos

      'for Matrix
      If AnlagenTyp = Common.AnlagenTyp.Wohnungsgrundriss Then
        ' The first header cell stays empty for Wohnungsgrundriss, shows SchliessungsNr for
        ' Fabrikationstechnische_Anlage, and shows SPos otherwise.
        Me._col1 = String.Empty
      ElseIf AnlagenTyp = Common.AnlagenTyp.Fabrikationstechnische_Anlage Then
        If SchliessungenRow.IsSchliessungsNrNull Then
          Me._col1 = String.Empty
        Else
          Me._col1 = SchliessungenRow.SchliessungsNr
        End If
      Else
        Me._col1 = Me.SPos
      End If

      'Description
      If verwendung = DataAccessLayer.SchliessungsArtVerwendung.Gruppenschliesselfunktion Then
        ' Group keys use Bezeichnung as the description, other rows SchliessungsNr; when that
        ' field is null the previous Description is kept.
        _isGroupKey = True
        If SchliessungenRow.IsBezeichnungNull() = False Then Me.Description = SchliessungenRow.Bezeichnung
      ElseIf SchliessungenRow.IsSchliessungsNrNull = False Then
        Me.Description = SchliessungenRow.SchliessungsNr
      End If

      ' Number '
      KeyCountMechanik = SchliessungenRow.SLA
      Id = SchliessungenRow.ID

      ' The flag is raised only around the child rebuild, so that the children's refresh counts
      ' electronic keys into a KeyCountElektronik that reinitialize has just set to zero.
      RecountingKeys = True
      refreshColumnHierarchie()
      RecountingKeys = False
      ' Runs last, after SetIsKeyColumn and the child rebuild, because both function arrays depend
      ' on the key-column status and the expanded state.
      RefreshFunctions()
    End Sub

    Public Overrides Function DataRowEquals(ByVal id As Guid) As Boolean
      ' Unbound or invalid columns never match any id.
      If Me.ColumnDataRow Is Nothing OrElse Me.ColumnDataRow.IsValid() = False Then
        Return False
      End If

      Return Me.SchliessungenRow.ID = id
    End Function

    Public Overrides Sub Dispose()

      ' Empties the function arrays and counters before the base class releases the column.
      reinitialize()

      MyBase.Dispose()
    End Sub

    Public Overrides Sub RefreshFunctions()
      ' Rebuilds both arrays from the dataset; the secondary one is left empty unless the column
      ' is expanded and not a key.
      RefreshPrimaryMechanicalFunctions()
      RefreshSecondaryMechanicalFunctions()
    End Sub

#Region "Open-Close"
#Region "OpenClose"
    Protected Overrides Function OpenClose(ByVal open As Boolean) As Boolean

      ' first start open or close of current instance '
      Dim result As Boolean = MyBase.OpenClose(open)

      ' status changed'
      If result AndAlso Me.IsExpanded Then
        RefreshSecondaryMechanicalFunctions()
        For i As Integer = 0 To Me.ChildColumns.Count - 1
          ChildColumns(i).RefreshFunctions()
        Next
      End If
      Return result

    End Function
#End Region

    Public Function ExpandAll() As Boolean
      ' Children are expanded only if this column itself expanded; only direct children are
      ' touched.
      Dim result As Boolean = Me.Expand()

      If result Then
        For i As Integer = 0 To Me.ChildColumns.Count - 1
          Me.ChildColumns(i).Expand()
        Next
      End If
      Return result
    End Function

    Public Function CollapseAll() As Boolean
      Dim result As Boolean = False
      For i As Integer = 0 To Me.ChildColumns.Count - 1
        ' Or instead of OrElse, so every child is collapsed and the result is True if any of them,
        ' or this column, changed.
        result = result Or Me.ChildColumns(i).Collapse()
      Next

      result = result Or Me.Collapse()

      Return result
    End Function
#End Region

#Region "Private Methodes"

    Public Overrides Function GetMechanicalFunctions() As Char()

      ' Returns the live array, not a copy, so changes made through it alter this column's cells.
      Return Me.PrimaryMechanicalFunctions

    End Function
    ' Refreshed die Primary Mechanic-Funktionen '
#Region "Refresh Mechanical Functions"
    Private Sub RefreshPrimaryMechanicalFunctions()
      ReDim PrimaryMechanicalFunctions(-1)
      ' The mode follows the column: key columns mark lock positions with 'X', and lock columns
      ' mark key positions with the function's type letter.
      refreshMechanicalFunctionsInternal(PrimaryMechanicalFunctions, IsKeyColumn)
    End Sub

    ' Refreshed die Schließboxfunktionen '
    Private Sub RefreshSecondaryMechanicalFunctions()
      ReDim SecondaryMechanicaFunctions(-1)
      ' The array stays empty unless the column is expanded and is not a key column.
      If Not Me.IsExpanded OrElse Me.IsKeyColumn Then Exit Sub
      refreshMechanicalFunctionsInternal(SecondaryMechanicaFunctions, True)
    End Sub


    ''' <summary>
    ''' collection is ByRef so that the ReDim below replaces the caller's field. Without a header,
    ''' rows, a bound row or a SchliessungsArtID, the array is left as the caller emptied it.
    ''' </summary>
    Private Sub refreshMechanicalFunctionsInternal(ByRef collection() As Char, ByVal keyFunctions As Boolean)
      If Me.Header Is Nothing OrElse Me.Header.Rows Is Nothing OrElse Me.SchliessungenRow Is Nothing _
         OrElse Me.SchliessungenRow.IsSchliessungsArtIDNull Then
        Exit Sub
      End If

      With Me.Header.Rows
        Dim i As Integer = .Count - 1
        ' Sized to the header row count with every cell Nothing, so index m lines up with header
        ' row m.
        ReDim collection(i)

        If i < 0 Then Exit Sub

        Dim mingKey As DsAuftrag.SchliessungenRow = Me.SchliessungenRow
        Dim mingKeyId As Guid = mingKey.ID
        Dim funktionenRows() As DsAuftrag.FunktionenRow
        ' Key mode reads functions where this row is the X side; lock mode reads those where it is
        ' the Y side.
        If keyFunctions Then
          funktionenRows = mingKey.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId()
        Else
          funktionenRows = mingKey.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId()
        End If

        ' With no functions, every cell stays empty, except for self-function rows, which can
        ' still mark their own position.
        If funktionenRows.Length = 0 AndAlso mingKey.SchliessungsArtRow.Verwendung <> DataAccessLayer.SchliessungsArtVerwendung.Selbstfunktion Then Exit Sub

        ' Maps the other side's Schliessung id to the function's SchliessungsArtID; for duplicate
        ' ids the first function row wins.
        Dim dc As New Dictionary(Of Guid, String)(funktionenRows.Length)

        For iLoop_ As Integer = 0 To funktionenRows.Length - 1
          With funktionenRows(iLoop_)
            If keyFunctions Then
              If Not dc.ContainsKey(.YSchlID) Then dc.Add(.YSchlID, .SchliessungsArtID)
            Else
              If Not dc.ContainsKey(.XSchlID) Then dc.Add(.XSchlID, .SchliessungsArtID)
            End If
          End With
        Next

        Dim sFunctionChar As Char
        For m As Integer = 0 To i
          ' Positions without a Schliessung stay empty.
          Dim row As DsAuftrag.PositionenRow = CType(.Item(m).Row, DsAuftrag.PositionenRow)

          If row.IsSchliessungenIDNull Then Continue For
          Dim rowId As Guid = row.SchliessungenID
          ' A cell is marked only if a function links this column's row to that position's row;
          ' the column's own row is always marked in key mode, in lock mode only by a function.
          If Not (dc.ContainsKey(rowId) OrElse mingKeyId = rowId) Then Continue For 'diese Position hat mit mir keine Funktion

          If keyFunctions Then
            sFunctionChar = "X"c
          Else
            Try
              ' Lock mode shows the first letter of the function's SchliessungsArtID; e.g. a
              ' function from key K1 with type "GS" marks K1's position with 'G'.
              sFunctionChar = CType(dc.Item(rowId).Chars(0), Char)
            Catch ex As Exception
              Debugger.Break()
              Continue For
            End Try
          End If
          collection(m) = sFunctionChar
        Next

      End With


    End Sub
#End Region

#Region "Refresh Schliessungscolumn hierarchie"
    Private Sub refreshColumnHierarchie()
      If Not Header.IsElectronicSystem Then
        ' Example of what is kept from the previous children: for children A, B, C and groups A,
        ' C, A is reused, a new C is inserted at index 1, and the old B and C are then removed
        ' from the end.
        Me.Clear() 'delete children! immer, auch vor return,  nicht nur für E-syst.!!  sonst kann elektr als letzte spalte bleiben!
        Exit Sub
      End If

      Dim schliessung As DsAuftrag.SchliessungenRow = Me.SchliessungenRow
      Dim eGruppenRows() As DsAuftrag.EGruppenRow = schliessung.GetEGruppenRowsForColumns
      If eGruppenRows.Length = 0 Then
        Me.Clear()
        Exit Sub
      End If

      For i As Integer = 0 To eGruppenRows.Length - 1
        Dim currentRow As DsAuftrag.EGruppenRow = eGruppenRows(i)
        Dim newEGroupColumn As EGroupColumn
        ' Children are matched by position only; a mismatch inserts a fresh column before the old
        ' one rather than searching for it further along.
        If i < Me.ChildColumns.Count Then
          Dim _childColumn As MatrixColumn = Me.ChildColumns(i)
          If _childColumn.DataRowEquals(currentRow.ID) Then
            'use this row
            _childColumn.RefreshData()
            Continue For
          End If
          newEGroupColumn = New EGroupColumn(Me.Header, Me, Me)
          newEGroupColumn.DataBind(schliessung, currentRow)
          Me.InsertElement(newEGroupColumn, i)
        Else
          newEGroupColumn = New EGroupColumn(Me.Header, Me, Me)
          newEGroupColumn.DataBind(schliessung, currentRow)
          Me.AddElement(newEGroupColumn)
        End If
      Next

      ' Removes the leftover children from the end backwards, so the indexes still to be visited
      ' stay valid.
      For i As Integer = Me.ChildColumns.Count - 1 To eGruppenRows.Length Step -1
        Me.RemoveElement(ChildColumns(i))
      Next

    End Sub
#End Region

#Region "Reinitialisieren der Variablen"
    ''' <summary>
    ''' Resets every counter, cached text and function array to empty; RefreshData and Dispose both
    ''' start from this state.
    ''' </summary>
    Private Sub reinitialize()

      SPos = String.Empty
      KeyCountMechanik = 0
      KeyCountElektronik = 0
      SchliessungsArt = String.Empty
      SchliessungsArtVerwendung = Nothing

      _slaString = Nothing
      _isGroupKey = False
      ReDim PrimaryMechanicalFunctions(-1)
      ReDim SecondaryMechanicaFunctions(-1)
    End Sub
#End Region
#End Region

  End Class
End Namespace
