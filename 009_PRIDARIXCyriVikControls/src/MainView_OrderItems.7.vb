' Handles cell editing in the grids of an order-items view. It formats and parses cells of the
' group-key grid into PositionenRow fields, and it checks edits in the group-key and
' electronic-key grids before they are committed. The fields _curOrder, _initializing, _isReadOnly
' and _isValidating are shared by all handlers and decide whether a handler does anything at all.
' In the grid, CellValidating runs before CellParsing, so bad text is rejected before parsing
' writes it into the row, and some validating branches already change data themselves. Saving and
' closing end pending edits before the base class acts, and sub-views are switched by clicking
' their toolbar buttons.
Option Strict On
Option Explicit On
Option Infer On
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports System.Data.SqlClient
Imports PRIDARIX.CyriVik.Common
Imports System.Drawing
Imports PRIDARIX.CyriVik.UI
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Common.Interfaces
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common.Threading
Imports PRIDARIX.CyriVik.InformationManager
Imports Extensions

Partial Public Class MainView_OrderItems
    Inherits PRIDARIX.CyriVik.Controls.PositionAndKeyFilterControl
    Implements ITriggerChanges

#Region " Fields "

    'Helper for the DataGridView

    'Current column and row index for right click menu >> This is necessary, because the .Find()returns the SAME column after a right click
#End Region

#Region " Controls "

#End Region

#Region " Methods - DataGridView Events "

    ''' <summary>
    ''' Shows the AnlagenNr of the linked AnlagenKopfRow in place of the stored id. Setting
    ''' FormattingApplied stops the grid from applying its own conversion to the raw id.
    ''' </summary>
    Private Sub dgvGroupKeys_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgvGroupKeys.CellFormatting

        ' Welche Spalte wird formatiert?

        If _curOrder Is Nothing Then
            ' With no order loaded, the cell keeps its raw value and no row lookup is tried.
            Return
        End If

        ' The Catch only rethrows, so any exception reaches the grid unchanged.
        Try
            If e.ColumnIndex = Me.colGK_AnlagenKopfId.Index Then
                e.FormattingApplied = True
                Dim currentRow As PositionenRow = CType(
                    CType(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row,
                    PositionenRow)
                ' A position without an installation head shows an empty cell rather than a
                ' number.
                If currentRow.IsAnlagenKopfIdNull = False Then
                    e.Value = currentRow.AnlagenKopfRow.AnlagenNr
                Else
                    e.Value = String.Empty
                End If
            End If

        Catch ex As Exception
            'Keine Inhalte übergenen
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Turns the typed cell text back into row values. Several columns also change the
    ''' PositionenRow directly here, not only through e.Value.
    ''' </summary>
    Private Sub dgvGroupKeys_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles dgvGroupKeys.CellParsing

        If _curOrder Is Nothing Then
            Return
        End If

        ' The row is read before the Try, so a failing cast here is not caught by the block below.
        Dim curPositionRow As PositionenRow = CType(
            CType(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row,
            PositionenRow)

        Try

            ' Both this text and the stored numbers are upper-cased, so matching ignores case and
            ' outer spaces. For example, " ab12 " becomes "AB12" and matches an AnlagenNr of
            ' "Ab12".
            Dim value As String = e.Value.ToString().Trim.ToUpper()

            Select Case e.ColumnIndex
                Case Me.colGK_AnlagenKopfId.Index

                    ' ParsingApplied tells the grid to store e.Value as set here, without its own
                    ' type conversion.
                    e.ParsingApplied = True

                    ' ----- Existierende Merkmale löschen -----
                    CyriVikControlBase.InfoManager.OrderManager.ChangeSchliessungForPosition(curPositionRow, Nothing, Nothing)

                    ' Prüfen, ob die Kopfnummer korrekt geschrieben wurde
                    For Each aktAnlagenKopf As AuftragsKopf_AnlagenKopfRow In _curOrder.GetAuftragsKopf_AnlagenKopfRows()
                        ' The first head of the order whose AnlagenNr matches wins. Its id goes
                        ' into the cell, and ArtikelBU is derived again from that head's
                        ' ProfilAusfuehrung.
                        If aktAnlagenKopf.AnlagenKopfRow.AnlagenNr.ToUpper() = value Then
                            e.Value = aktAnlagenKopf.AnlagenKopfId
                            ' Artikelbu updaten.
                            If aktAnlagenKopf.AnlagenKopfRow IsNot Nothing AndAlso Not aktAnlagenKopf.AnlagenKopfRow.IsProfilAusfuehrungNull Then
                                ' The result depends on the order type, the profile and the
                                ' manufacturer from the order header, and it is narrowed with
                                ' CInt.
                                curPositionRow.ArtikelBU = CInt(InfoManager.OrderManager.GetArticleBuByOrderTypeAndProfile(OrderType, aktAnlagenKopf.AnlagenKopfRow.ProfilAusfuehrung, DsOrder.Kopf.Hersteller(False)))
                            Else
                                curPositionRow.ArtikelBU = 0
                            End If

                            ' Leaving here skips the reset below, which runs only when no head
                            ' matched the text.
                            Exit Sub
                        End If
                    Next

                    ' ----- Kopfnummer ist nicht gefunden -> Wert zurücksetzen -----
                    curPositionRow.ArtikelBU = 0

                    ' Wert zurücksetzen
                    e.Value = Nothing
                ' The article text replaces the position's article together with all its
                ' attributes.
                Case Me.colGK_ArtikelNr.Index
                    ' ArtikelNr ============================================

                    e.ParsingApplied = True
                    Dim articleParseResult As ArticleParseResult = Nothing
                    ' Empty text clears the article. All Merkmale go except those in
                    ' MerkmaleToKeepFromDeleting, and the alias flag drops to False. The parse
                    ' below still runs on the empty string.
                    If value.Equals(String.Empty) Then
                        ' Artikel aus Position löschen.
                        curPositionRow.DeleteAlleMerkmale(InfoManager.OrderManager.MerkmaleToKeepFromDeleting)
                        curPositionRow.SetArtikelNrNull()

                        curPositionRow.ArtikelIstAlias = False
                    End If

                    ' When the parse succeeds, the old Merkmale are deleted before the parsed ones
                    ' are set, so no attribute of the previous article remains. When it fails, the
                    ' row is left as it is; CellValidating has already refused non-empty text that
                    ' does not parse.
                    If ArticleConfigurator.ParseArticleString(CyriVikContext.Articles, value, articleParseResult, False) Then
                        ' Merkmale löschen.
                        curPositionRow.DeleteAlleMerkmale(InfoManager.OrderManager.MerkmaleToKeepFromDeleting)

                        curPositionRow.ArtikelNr = articleParseResult.Article
                        curPositionRow.ArtikelBU = CInt(articleParseResult.ArticleBu)
                        ' When the parse result carries no alias information, the previous
                        ' ArtikelIstAlias value is kept.
                        If articleParseResult.IsAlias.HasValue Then
                            curPositionRow.ArtikelIstAlias = articleParseResult.IsAlias.Value
                        End If

                        ' SetMerkmalUnique is called once per parsed attribute key, with that
                        ' key's value.
                        For Each merkmal As String In articleParseResult.Attributes.Keys
                            curPositionRow.SetMerkmalUnique(merkmal, articleParseResult.Attributes(merkmal))
                        Next
                    End If

                ' Only empty text is handled here. It becomes 0, and the SLA of the linked closure
                ' is set to 0. For non-empty text, e.Value stays the typed string, and
                ' CellValidating has already written the SLA.
                Case Me.colGK_AnzSchluessel.Index
                    ' SLA ============================================

                    e.ParsingApplied = True
                    If value.Equals(String.Empty) Then
                        e.Value = 0

                        Dim curPosition As PositionenRow = CType(
                            CType(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row,
                            PositionenRow)
                        ' A position need not have a closure, so SchliessungenRow can be Nothing
                        ' and is checked before use.
                        Dim slaSchliessung As SchliessungenRow = curPosition.SchliessungenRow

                        If slaSchliessung IsNot Nothing Then
                            slaSchliessung.SLA = CInt(e.Value)
                        End If

                    End If
                ' Documentation-only orders whose AuftragsArt is not 1 keep the text as
                ' KundenLieferDokuAuftragsNr. Every other order stores an integer in
                ' PRIDARIXAuftragsNr.
                Case Me.colGK_PRIDARIXAuftragsNr.Index
                    e.ParsingApplied = True
                    If DsOrder.Kopf.AuftragsArt <> 1 AndAlso DsOrder.Kopf.DocumentationOnlyBool Then
                        curPositionRow.KundenLieferDokuAuftragsNr = e.Value.ToString
                    Else
                        Dim i As Integer = curPositionRow.PRIDARIXAuftragsNr
                        ' TryParse sets i to 0 when the text is not a number, so the old value
                        ' does not survive. "42" stores 42, while "4x" stores 0.
                        Integer.TryParse(e.Value.ToString, i)
                        curPositionRow.PRIDARIXAuftragsNr = i
                    End If

            End Select

        Catch ex As Exception
            'Keine Inhalte übergenen
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Checks typed text before it is committed. e.Cancel = True keeps the cell in edit mode. Some
    ''' branches also change data: they add an installation head, write the SLA, or link a closure.
    ''' </summary>
    Private Sub dgvGroupKeys_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvGroupKeys.CellValidating

        ' While cells are refreshed under _initializing, no check runs and no dialog can appear.
        If _initializing Then
            Return
        End If

        ' _isValidating prevents a nested run while a check is still in progress. The Finally
        ' below clears it on every exit, including each Exit Sub.
        If _curOrder Is Nothing OrElse _isReadOnly OrElse _isValidating Then
            Exit Sub
        End If

        Dim value As String = e.FormattedValue.ToString().Trim.ToUpper()

        Try
            _isValidating = True

            Select Case e.ColumnIndex

                ' Empty text and a number already linked to the order pass. Any other number must
                ' name a valid installation for this order type and manufacturer, and the user
                ' must confirm before it is added to the order.
                Case colGK_AnlagenKopfId.Index
                    'Prüfen, ob die Kopfnummer noch verändert wurde, wenn ja zulassen
                    If value.Equals(String.Empty) Then
                        e.Cancel = False
                        Exit Sub
                    End If

                    Dim kopfRows() As AuftragsKopf_AnlagenKopfRow = _curOrder.GetAuftragsKopf_AnlagenKopfRows()
                    ' Uses the same upper-cased comparison as CellParsing, so text accepted here
                    ' is also matched there.
                    If kopfRows.Any(Function(x) x.AnlagenKopfRow.AnlagenNr.ToUpper.Equals(value)) Then
                        'nummer ist valid, wurde noch nicht geändert
                        e.Cancel = False
                        Exit Sub
                    End If

                    'prüfe od kopf existiert
                    Dim anlage As DsAuftrag.AnlagenKopfRow = InfoManager.OrderManager.FindValidInstallation(OrderType, value, DsOrder.Kopf.Hersteller(False))

                    ' The head is added to DsOrder.AnlagenKopf only after the user answers OK.
                    ' Cancel keeps the cell in edit mode.
                    If anlage IsNot Nothing Then
                        'Kopf kann der Anlage zugewiesen werden
                        If Common.ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.InstallationValidation_AssociateInstallation, Localisation.Properties.Resources.InstallationValidation_AssociateInstallationTitle, MessageBoxButtons.OKCancel, Nothing, "") = Windows.Forms.DialogResult.OK Then

                            ' Nur hinzufügen, wenn wirklich ok
                            DsOrder.AnlagenKopf.AddNewAnlagenKopfRow(anlage)
                            e.Cancel = False
                        Else
                            e.Cancel = True
                        End If

                    Else
                        ' An unknown number is refused with a message, and the cell stays in edit
                        ' mode.
                        Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.InstallationValidation_WrongInstallationNumber, "", Nothing, MessageBoxButtons.OK, "")
                        e.Cancel = True
                    End If

                ' A changed designation is refused when the closure's AuftragskennzeichenID is
                ' "B". Positions without a closure always pass.
                Case colGK_Bezeichnung.Index
                    Dim currentPosition As PositionenRow = CType(CType(Me.dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, DataRowView).Row, PositionenRow)
                    If currentPosition.SchliessungenRow IsNot Nothing Then
                        ' AndAlso binds tighter than OrElse. The test therefore reads: the value
                        ' was null and is now non-empty, or the stored text differs from the new
                        ' value.
                        If currentPosition.SchliessungenRow.IsBezeichnungNull AndAlso Not String.IsNullOrEmpty(e.FormattedValue.ToString) OrElse Not currentPosition.SchliessungenRow.Bezeichnung.Equals(e.FormattedValue) Then
                            If Not currentPosition.SchliessungenRow.IsAuftragskennzeichenIDNull AndAlso currentPosition.SchliessungenRow.AuftragskennzeichenID = "B" Then
                                Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.GroupkeyView_EditDesignationNotAllowed, "", Nothing, MessageBoxButtons.OK, "")
                                e.Cancel = True
                                Exit Sub
                            Else
                                'OK
                            End If
                        Else
                            'OK
                        End If
                    End If
                    e.Cancel = False

                ' The shown closure type text is mapped through _closureTypeDictionary to its id,
                ' and an empty id means no type. A type needs an installation head. Without a
                ' closure the type must stay empty. With a closure the type must be non-empty, and
                ' it may not change when the closure is marked "B".
                Case colGK_SchliessungsartID.Index
                    'find new value
                    Dim row As DataGridViewRow = Me.dgvGroupKeys.Rows(e.RowIndex)
                    ' The lookup is done with the formatted display text, not with the stored id.
                    Dim entry As String = Me._closureTypeDictionary(e.FormattedValue.ToString)

                    Dim currentPosition As PositionenRow = CType(CType(row.DataBoundItem, DataRowView).Row, PositionenRow)
                    'no installation selected -> not allowed
                    If currentPosition.IsAnlagenKopfIdNull AndAlso Not entry.Equals(String.Empty) Then
                        Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Validation_InstallationMissing, "", Nothing, MessageBoxButtons.OK, "")
                        e.Cancel = True
                        Exit Sub
                    End If

                    ' For example, a position with no closure that picks a type whose id is not
                    ' empty gets Validation_ClosureMissing.
                    If currentPosition.IsSchliessungenIDNull Then
                        'no closure selected, closure type must be empty
                        If Not entry.Equals(String.Empty) Then
                            Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Validation_ClosureMissing, "", Nothing, MessageBoxButtons.OK, "")
                            e.Cancel = True
                            Exit Sub
                        End If
                    Else
                        'check if user tryes to change closure type on an engraved closure or if closure type is already set
                        If (currentPosition.SchliessungenRow.IsSchliessungsArtIDNull() AndAlso Not String.IsNullOrEmpty(entry)) OrElse (Not currentPosition.SchliessungenRow.IsSchliessungsArtIDNull() AndAlso Not currentPosition.SchliessungenRow.SchliessungsArtID.Equals(entry)) Then
                            If Not currentPosition.SchliessungenRow.IsAuftragskennzeichenIDNull AndAlso currentPosition.SchliessungenRow.AuftragskennzeichenID = "B" Then
                                Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Validation_ClosureNotWritable, "", Nothing, MessageBoxButtons.OK, "")
                                e.Cancel = True
                                Exit Sub
                            End If
                        Else
                            'old value as new value OK
                        End If
                        ' Once a closure is linked, an empty type is refused even when the type
                        ' did not change.
                        If entry.Equals(String.Empty) Then
                            Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Validation_ClosureTypeMissing, "", Nothing, MessageBoxButtons.OK, "")
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                    e.Cancel = False

                ' Empty text passes, and CellParsing then clears the article. Other text must
                ' parse. Too-long strings get a message that includes the parsed article; every
                ' other parse error gets the syntax message.
                Case Me.colGK_ArtikelNr.Index
                    ' ArtikelNr ============================================
                    If value.Equals(String.Empty) Then
                        e.Cancel = False
                        Exit Sub
                    End If

                    Dim parseResult As ArticleParseResult = Nothing
                    If ArticleConfigurator.ParseArticleString(CyriVikContext.Articles, value, parseResult, False) Then
                        e.Cancel = False
                        Exit Sub
                    Else
                        'Artikelnummer nicht ermittelbar
                        If parseResult.ParseError = ArticleParseError.TooLong Then
                            Common.ExceptionHandler.ShowInformation(String.Format(Localisation.Properties.Resources.Validation_ArticleStringTooLong, parseResult.Article), "", Nothing, MessageBoxButtons.OK, "")
                        Else
                            Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Validation_ArticleStringWrongSyntax, "", Nothing, MessageBoxButtons.OK, "")
                        End If
                        e.Cancel = True
                    End If

                ' Empty text passes and is turned into 0 by CellParsing. Other text must be an
                ' integer of at least 0, so "-1" and "x" are refused. An accepted count is written
                ' to the closure's SLA here, before parsing.
                Case colGK_AnzSchluessel.Index
                    'entry has to be a number >=0 
                    If value.Equals(String.Empty) Then
                        e.Cancel = False
                        Exit Sub
                    End If

                    Dim keyCount As Integer
                    If Not Integer.TryParse(value, keyCount) OrElse keyCount < 0 Then
                        Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Validation_NotPositivNumeric, "", Nothing, MessageBoxButtons.OK, "")
                        e.Cancel = True
                        Exit Sub
                    End If

                    Dim curPosition As PositionenRow = CType(
                        CType(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row,
                        PositionenRow)
                    Dim slaSchliessung As SchliessungenRow = curPosition.SchliessungenRow
                    If slaSchliessung IsNot Nothing Then
                        slaSchliessung.SLA = CInt(e.FormattedValue)
                    End If

                Case colGK_SchliessungsNr.Index
                    ' Spaces are removed before the text goes through GetStringForColumnCapacity
                    ' with the SchliessungsNr column. For example, "12 34" becomes "1234".
                    value = SqlHelper.GetStringForColumnCapacity(value.Replace(" ", ""), InfoManager.OrderManager.DataSetWithPridarixTables.Schliessungen.SchliessungsNrColumn)

                    Dim pos As PositionenRow = CType(
                        CType(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row,
                        PositionenRow)

                    Try
                        ' Links or changes the closure of the position from its key number.
                        ' OnConformationRequired is passed in so the manager can ask the user for
                        ' confirmation during the edit.
                        Dim result As HandleEditOfSchliessungsInfoResult = CyriVikControlBase.InfoManager.OrderManager.HandleEditOfSchliessungsInfo(value, SchliessungsInfoType.KEY, pos, DsOrder, "HS", AddressOf OnConformationRequired)

                        If result = HandleEditOfSchliessungsInfoResult.WarningInstallationMismatch Then
                            Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.AssociateClosure_InstallationMissmatch, "", Nothing, MessageBoxButtons.OK, "")
                        End If

                        ' The result enum is turned into the Cancel flag. A value of zero accepts
                        ' the edit and any other value cancels it. The mismatch message above is
                        ' shown before that conversion.
                        e.Cancel = CBool(result)
                    Catch
                        ' Any exception from the manager ends in a generic error message and a
                        ' cancelled edit. It does not reach the outer Catch that rethrows.
                        Common.ExceptionHandler.ShowInformation(Localisation.Properties.Resources.Error, "", Nothing, MessageBoxButtons.OK, "")
                        e.Cancel = True
                    End Try

                Case Me.colGK_Lieferdatum.Index
                    'Lieferdatum
                    Dim pos As PositionenRow = CType(
                        CType(dgvGroupKeys.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row,
                        PositionenRow)
                    ' The helper's return value is used directly as the Cancel flag.
                    e.Cancel = Common.PositionenDataGridViewHelper.ValidateAuftragsDatumColoumn(pos, value)

            End Select
        Catch ex As System.IndexOutOfRangeException
            'Wenn bei selectRows(0) nichts zurück geliefert wird, hier abfangen.
            Return

        Catch ex As Exception
            'Keine Inhalte übergenen
            Throw

        Finally
            ' Runs after every path above, so a cancelled or failed check cannot leave further
            ' checks blocked.
            _isValidating = False
        End Try

    End Sub

    ''' <summary>
    ''' The grid's own row removal is always cancelled, and deleting goes through _dataGridHelper
    ''' instead. Without a helper, the delete key removes nothing.
    ''' </summary>
    Private Sub dgvGroupKeys_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvGroupKeys.UserDeletingRow
        If _dataGridHelper IsNot Nothing Then
            _dataGridHelper.DeleteItem(Me.dgvGroupKeys)
        End If
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Only a cell that is in edit mode is checked. The new text comes from the event, and the old
    ''' text is the cell's current formatted value.
    ''' </summary>
    Private Sub dgvElectronicKeys_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvElectronicKeys.CellValidating

        Dim dgv As DataGridTreeView = CType(sender, DataGridTreeView)
        Dim dgvCell As DataGridViewCell = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex)

        If _initializing OrElse _curOrder Is Nothing OrElse _isReadOnly OrElse _isValidating OrElse Not dgvCell.IsInEditMode Then
            Exit Sub
        Else
            ' A True result cancels the edit and keeps the cell in edit mode.
            e.Cancel = ValidateEKeyColumn(dgv, dgvCell, e.FormattedValue.ToString, dgvCell.FormattedValue.ToString)
        End If

    End Sub

    Private Sub dgvElectronicKeys_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgvElectronicKeys.CellBeginEdit

        ' All electronic-key positions are checked again whenever an edit begins, and again on
        ' scroll below.
        ValidateAllElectronicKeyPositions(dgvElectronicKeys)

    End Sub

    ''' <summary>
    ''' Overload that always checks against dgvElectronicKeys.
    ''' </summary>
    Private Function ValidateEKeyColumn(dgvCell As DataGridViewCell, newVal As String, curVal As String) As Boolean

        Return ValidateEKeyColumn(dgvElectronicKeys, dgvCell, newVal, curVal)

    End Function

    ''' <summary>
    ''' Returns True to refuse the new value. It repeats the guards of the handler because it can
    ''' also be called directly. The item bound to the row decides through IsValueValid whether the
    ''' value is allowed for the column named by DataPropertyName.
    ''' </summary>
    Private Function ValidateEKeyColumn(dgv As DataGridTreeView, dgvCell As DataGridViewCell, newVal As String, curVal As String) As Boolean

        If _initializing OrElse _curOrder Is Nothing OrElse _isReadOnly OrElse _isValidating OrElse Not dgvCell.IsInEditMode Then
            Return False
        End If

        Try
            _isValidating = True
            ' The column is identified by its bound property name, and the Marking and
            ' ClosureNumber branches compare it exactly.
            Dim dataColumn As String = dgvCell.OwningColumn.DataPropertyName

            'prüfen ob Markung/SchliessungsNr bereits vorhanden
            If Not CType(dgv.DataSource, ClosureAccess.ClosureAccessCollection)(dgvCell.RowIndex).IsValueValid(dataColumn, newVal) Then
                'vorhandene Markungen => neue(andere) Werte springen zurück
                If dataColumn = "Marking" Then
                    ' A refused value in a column other than Marking or ClosureNumber returns True
                    ' without any notification.
                    OnMatrixNotification(Me, New NotificationEventArgs(Localisation.Properties.Resources.Marking_AlreadyExists))
                ElseIf dataColumn = "ClosureNumber" Then
                    OnMatrixNotification(Me, New NotificationEventArgs(Localisation.Properties.Resources.ClosureNumber_AlreadyExists))
                End If
                Return True
            End If

            'falls bereits gültiger Date vorhanden ist, alten löschen, sonst exception bei id:create für comoPositionKSMerkmal
            If dataColumn = "Marking" Then
                ' The old marking is removed only when the value really changes, the old value was
                ' not empty, and the order has an Anlage. "A1" to "A2" removes "A1", while "" to
                ' "A2" removes nothing.
                If curVal <> newVal AndAlso curVal <> String.Empty AndAlso _curOrder.Anlage IsNot Nothing Then
                    _curOrder.Anlage.RemoveVersoKeyMarking(curVal)
                End If
            End If

        Catch
            ' Exceptions are rethrown, and the Finally still clears _isValidating first.
            Throw

        Finally
            _isValidating = False
        End Try

        ' False lets the edit through.
        Return False

    End Function

    Private Sub dgvElectronicKeys_Scroll(sender As Object, e As ScrollEventArgs) Handles dgvElectronicKeys.Scroll

        ValidateAllElectronicKeyPositions(dgvElectronicKeys)

    End Sub

    ''' <summary>
    ''' Serves both the item grid and the group-key grid. The indices are stored on every right
    ''' click, including clicks on headers, where an index is -1.
    ''' </summary>
    Private Sub dgv_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvItems.CellMouseDown, dgvGroupKeys.CellMouseDown

        'Speichern der Spalte und Zeile
        'es kann später aus dem Eventargument der Crosshair abgerufen werden
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'Zeile und Spalte zuweisen
            _rightClickColumnIndex = e.ColumnIndex
            _rightClickRowIndex = e.RowIndex
        End If

        ' A right click outside the current selection selects only the clicked cell. A right click
        ' inside a multi-row selection keeps that selection for the context menu.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso e.Button = Windows.Forms.MouseButtons.Right Then
            Dim grid As DataGridView = DirectCast(sender, DataGridView)
            If grid.Rows(e.RowIndex).Selected = False Then
                grid.ClearSelection()
                grid.Item(e.ColumnIndex, e.RowIndex).Selected = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Leaves 270 pixels for the second pane. A width of 1000 gives a splitter distance of 730, and
    ''' a width of 270 or less changes nothing.
    ''' </summary>
    Private Sub scGrid_DoubleClick(sender As Object, e As EventArgs) Handles scGrid.DoubleClick

        'Desired size of the filter
        Dim newActionsSize As Integer = Me.scGrid.Width - 270

        'Check if there is enough space in the splitPane
        If newActionsSize > 0 Then
            'Setting the pane size
            Me.scGrid.SplitterDistance = newActionsSize
        End If

    End Sub

    'adjust the content of the grid according to available results
    Private Sub _configurator_ChangedStateChanged(sender As Object, e As EventArgs)
        ' Reacts only when the configurator that raised the event belongs to the current item.
        If CurrentItem Is Nothing Then
            Exit Sub
        End If

        Dim configurator As ArticleConfigurator = CType(sender, ArticleConfigurator)

        If CurrentItem.Equals(configurator.UnderlyingDeliveryItem) Then
            ' _initializing suppresses the validating handlers while the cells of the current row
            ' are redrawn.
            _initializing = True
            If Me.dgvItems.CurrentRow IsNot Nothing Then
                'Grid Update
                For Each cell As DataGridViewCell In Me.dgvItems.CurrentRow.Cells
                    Me.dgvItems.UpdateCellValue(cell.ColumnIndex, cell.RowIndex)
                Next
            End If
            _initializing = False
        End If
    End Sub

#End Region

#Region " Methods - new Filter Events "

    ''' <summary>
    ''' Runs only while the view is active. It updates the status text and the filter look, then
    ''' checks again all positions of the active grid.
    ''' </summary>
    Private Sub FilterChanged(sender As Object, e As EventArgs)
        If IsActive Then
            ShowStatusBarText()
            RefreshFilterAppearance()
            If _dataGridHelper IsNot Nothing Then
                _dataGridHelper.ValidateAllItemPositions(_activeGrid)
            End If
        End If
    End Sub

#End Region

#Region " Methods - Event Handling "

    ''' <summary>
    ''' Serves as the confirmation callback for the closure-number edit. Any answer other than Yes
    ''' cancels the pending change.
    ''' </summary>
    Private Shared Sub OnConformationRequired(sender As Object, e As ConformationEventArg)

        If Common.ExceptionHandler.ShowQuestion(e.Message, Localisation.Properties.Resources.DialogTitle_Conformation, MessageBoxButtons.YesNo, Nothing, "") <> DialogResult.Yes Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Routes notification text from the grid checks to the view's notification area.
    ''' </summary>
    Private Overloads Sub OnMatrixNotification(ByVal sender As Object, ByVal e As NotificationEventArgs)
        ShowWarnings(e.Notification)
    End Sub

    Private Sub ShowWarnings(ByVal warning As String)
        SetNotificationText(warning)
    End Sub

    ''' <summary>
    ''' Selection handling reruns only while the item grid is the active one.
    ''' </summary>
    Private Sub OnInstallationListUpdateRequired(sender As Object, e As EventArgs)

        If Object.ReferenceEquals(_activeGrid, dgvItems) Then
            OnDataGridSelectionChanged(Me, EventArgs.Empty)
        End If

    End Sub

#End Region

#Region " Methods - Auftrag "

    ''' <summary>
    ''' Pending edits are ended before the base class closes the order.
    ''' </summary>
    Public Overrides Function CloseCurrentOrder(allowCancel As Boolean, Optional save As Boolean = True) As FunctionResult

        EndEdit()
        Return MyBase.CloseCurrentOrder(allowCancel, save)

    End Function

    Public Overrides Function SaveCurrentOrder(force As Boolean, allowCancel As Boolean) As FunctionResult

        ' Pending edits are ended before the base class saves, and an editor of the group-key grid
        ' that could not be ended is closed: the first save of a new order rebuilds the grid's rows,
        ' and Mono's grid, which does not leave a cell whose editor stands open, kept the cell of the
        ' removed row as its current cell; the next click into the grid, Send order or Close order
        ' ended the program.
        EndEdit()
        dgvGroupKeys.CancelEdit()
        Return MyBase.SaveCurrentOrder(force, allowCancel)

    End Function

#End Region

#Region " Methods - View "

    ''' <summary>
    ''' Rebuilds the grid helper before the electronic filter follows ShowElectronicLayer, then
    ''' updates which buttons are shown.
    ''' </summary>
    Private Sub tsbHideElecronic_Click(sender As Object, e As EventArgs) Handles tsbHideElecronic.Click

        RefreshDataGridViewHelper()
        EnableElectronicFilter = ShowElectronicLayer
        Me.RefreshButtons_Visibility()

    End Sub

#End Region

#Region " Methods - Sub Views "

    Public Sub SwitchToDeliveryItemsView()
        SwitchToSubView(CInt(CurrentView.ArticleList))
    End Sub

    ''' <summary>
    ''' Switches by clicking the toolbar button, so the same handlers run as for a user click. Any
    ''' unknown value shows the delivery items. The paste columns are set up afterwards for the grid
    ''' that is now shown.
    ''' </summary>
    Public Sub SwitchToSubView(subview As Integer)
        Select Case CType(subview, CurrentView)
            Case CurrentView.GroupKeys
                tsbShowGroupKeys.PerformClick()
            Case CurrentView.ElectronicKeys
                tsbShowElectronicKeys.PerformClick()
            Case Else
                tsbShowDeliveryItems.PerformClick()
        End Select
        InitializePasteColumns()
    End Sub

    ''' <summary>
    ''' The inverse of SwitchToSubView: any grid other than the electronic-key or group-key grid is
    ''' reported as the article list.
    ''' </summary>
    Public Function GetCurrentSubView() As Integer
        If CurrentDataGrid Is dgvElectronicKeys Then
            Return CInt(CurrentView.ElectronicKeys)
        ElseIf CurrentDataGrid Is dgvGroupKeys Then
            Return CInt(CurrentView.GroupKeys)
        Else
            Return CInt(CurrentView.ArticleList)
        End If
    End Function

#End Region

End Class
