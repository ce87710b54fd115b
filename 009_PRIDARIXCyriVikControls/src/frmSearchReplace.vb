' A search-and-replace dialog over the order-line grid it is given. Each radio choice is wrapped
' with its grid column, a replace flag and a data type, and the checked wrapper decides which
' panels show and which branch the search and replace handlers take. Search scans every grid row,
' builds a comma list from the second cell of each match and passes it to SetPositionNoFilter of
' the current position view. Replace edits either grid cells or the bound PositionenRow and then
' raises ReplacementFinished. The Shown handler must run first: it enables the choices, checks the
' first usable one and lays them out.
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag
Imports PRIDARIX.CyriVik.InformationManager
Imports System.Text
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.ApplicationContext


Public Class frmSearchReplace

#Region "Nested Types"

    ''' <summary>
    ''' Pairs one radio button with its grid column, which is Nothing when no column name was given
    ''' or the grid lacks that column.
    ''' </summary>
    Private Class SearchReplaceRadioButton


#Region "constructors"
        Public Sub New(ByVal radioButton As RadioButton, ByVal column As DataGridViewColumn)

            MyRadioButton = radioButton
            AccordingColoumn = column
        End Sub

#End Region

#Region "Nested Types"
        ''' <summary>
        ''' Decides the extra panels: Date shows the date-range group, Color shows the colour check
        ''' boxes, and Text shows neither.
        ''' </summary>
        Public Enum DataType
            [Text]
            [Color]
            [Date]
        End Enum

#End Region

#Region "Properties"
        Property MyRadioButton() As RadioButton

        Property AccordingColoumn() As DataGridViewColumn

        ''' <summary>
        ''' Drives tbReplace.Enabled directly and btnReplace.Enabled together with the order's
        ''' read-only flag.
        ''' </summary>
        Property ReplaceEnabled() As Boolean = True

        Property ButtonType() As DataType = DataType.Text

#End Region

    End Class

#End Region

#Region "Declarations"
    Private ReadOnly _dgv As DataGridView

    Private ReadOnly _radios As List(Of SearchReplaceRadioButton)

    ''' <summary>
    ''' When True, the replace button stays disabled whatever the checked choice allows.
    ''' </summary>
    Private ReadOnly _orderisreadonly As Boolean

    Private ReadOnly _anlTyp As PRIDARIX.CyriVik.Common.AnlagenTyp

    ''' <summary>
    ''' True only when the grid has a visible colDI_CliqMarking column; it enables the E-marking and
    ''' organisation-number choices.
    ''' </summary>
    Private ReadOnly _eColumns As Boolean

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Each choice searches the order-line grid's column of that name (in the order shown); split
    ''' and colour read the bound position row. Replacing is offered where the replace run handles
    ''' the choice.
    ''' </summary>
    Public Sub New(ByVal dgv As DataGridView, ByVal orderIsReadOnly As Boolean)
        InitializeComponent()
        _dgv = dgv
        _orderisreadonly = orderIsReadOnly
        _anlTyp = CyriVikContext.CurrentOrder.AnlagenTyp
        ' Contains is tested first so that Visible is never read from a column the grid does not
        ' have.
        _eColumns = dgv.Columns.Contains("colDI_CliqMarking") AndAlso dgv.Columns("colDI_CliqMarking").Visible
        ' The list order is the order in which ResizeForm stacks the visible buttons and in which
        ' the first usable choice is checked. Split and colour have no column, because their
        ' searches read the PositionenRow.
        _radios = New List(Of SearchReplaceRadioButton) From {
            Choice(rbDesignation1, "colDI_Bezeichnung1", True), Choice(rbDesignation2, "colDI_Bezeichnung2", True),
            Choice(rbArticle, "colDI_ArtikelNr", True), Choice(rbSurface, "colDI_Oberflaeche", True),
            Choice(rbLengthA, "colDI_LaengeA", True), Choice(rbLengthB, "colDI_LaengeB", True),
            Choice(rbMMarkingC, "colDI_SobezZ", True), Choice(rbMMarkingK, "colDI_SobezS", True),
            Choice(rbEMarking, "colDI_CliqMarking", False), Choice(rbOrgNr, "colDI_OrgNr", False),
            Choice(rbOrderNr, "colDI_OrderNo", False), Choice(rbOrderDate, "colDI_Lieferdatum", False, SearchReplaceRadioButton.DataType.Date),
            Choice(rbTeilung, Nothing, False), Choice(rbColor, Nothing, False, SearchReplaceRadioButton.DataType.Color),
            Choice(rbBracket, "colDI_LieferKlammer", True), Choice(rbOrigin, "colDI_Origin", False)}
        ' Every choice reports to one handler, so panel and button states always follow the
        ' current CheckedRadioButton.
        For Each r In _radios
            AddHandler r.MyRadioButton.CheckedChanged, AddressOf OnRadioButtonChanged
        Next
    End Sub

    ''' <summary>
    ''' Resolves the column by name, so code reading AccordingColoumn must expect Nothing.
    ''' </summary>
    Private Function Choice(rb As RadioButton, columnName As String, replaceEnabled As Boolean, Optional type As SearchReplaceRadioButton.DataType = SearchReplaceRadioButton.DataType.Text) As SearchReplaceRadioButton
        Dim column As DataGridViewColumn = If(columnName IsNot Nothing AndAlso _dgv.Columns.Contains(columnName), _dgv.Columns(columnName), Nothing)
        Return New SearchReplaceRadioButton(rb, column) With {.ReplaceEnabled = replaceEnabled, .ButtonType = type}
    End Function

#End Region

#Region "Properties"


    ''' <summary>
    ''' Returns Nothing while no choice is checked, because of FirstOrDefault.
    ''' </summary>
    Private ReadOnly Property CheckedRadioButton() As SearchReplaceRadioButton
        Get
            Return _radios.FirstOrDefault(Function(r) r.MyRadioButton.Checked)
        End Get
    End Property

#End Region


#Region "Events"
    ''' <summary>
    ''' Raised after a replace run even when it changed nothing. It is not raised when the search
    ''' text is empty or the bracket input is not numeric.
    ''' </summary>
    Public Event ReplacementFinished(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "EventHandlers"

    ''' <summary>
    ''' Runs at Shown rather than in the constructor, so the current order's flags are read when the
    ''' dialog appears.
    ''' </summary>
    Private Sub OnFormShown() Handles Me.Shown

        InitializeVisibilities()
    End Sub


#End Region

#Region "Helper"

    Private Sub InitializeVisibilities()

        ' The IsReadOnlySpl flag of the first order header row gates the order-number, order-date,
        ' split and origin choices below.
        Dim posCanBeEdited As Boolean = CyriVikContext.CurrentOrder.AuftragsKopf(0).IsReadOnlySpl

        ' For a SIP plant type, the designation and marking choices are disabled.
        Dim SIP As Boolean = CyriVikContext.CurrentOrder.AnlagenTyp = PRIDARIX.CyriVik.Common.AnlagenTyp.SIP

        rbDesignation1.Enabled = Not SIP
        rbDesignation2.Enabled = Not SIP

        rbMMarkingC.Enabled = Not SIP
        rbMMarkingK.Enabled = Not SIP

        rbEMarking.Enabled = _eColumns
        rbOrgNr.Enabled = _eColumns

        rbOrderNr.Enabled = posCanBeEdited
        rbOrderDate.Enabled = posCanBeEdited
        rbTeilung.Enabled = posCanBeEdited
        rbBracket.Enabled = CyriVikContext.CurrentOrder.AuftragsKopf(0).ContainsLieferklammern
        ' Origin is shown only when the security helper allows it. It is enabled only when the
        ' flag above is set and at least one position is a customer delivery documentation.
        rbOrigin.Visible = ContextSecurityHelper.MayDocumentSVA()
        rbOrigin.Enabled = (posCanBeEdited AndAlso CyriVikContext.CurrentOrder.Positionen.Any(Function(p) p.IsKundenLieferDoku))

        ' Checks the first wrapper in list order that is visible and enabled, which fires
        ' OnRadioButtonChanged. First throws when no choice qualifies.
        _radios.First(Function(r) r.MyRadioButton.Visible AndAlso r.MyRadioButton.Enabled).MyRadioButton.Checked = True

        ResizeForm()


    End Sub
    Private Sub ResizeForm()

        Dim previousControl As RadioButton = Nothing
        Dim tabIndex As Integer = 0
        ' Stacks visible buttons from (10,19), each placed its own height plus 6 px below the
        ' previous one, and numbers their tab indexes 0, 1, 2. With 17 px buttons the Y values are
        ' 19, 42, 65.
        For Each control As RadioButton In _radios.Select(Function(r) r.MyRadioButton)
            If control.Visible Then
                If previousControl Is Nothing Then
                    control.Location = New Point(10, 19)
                Else
                    control.Location = New Point(previousControl.Location.X, previousControl.Location.Y + control.Height + 6)
                End If
                control.TabIndex = tabIndex
                tabIndex += 1
                previousControl = control
            End If
        Next

        ' The group box ends 6 px below the last visible button. The form then grows to the group
        ' box bottom plus 6 px and a fixed 37 px.
        gbSearchContext.Size = New System.Drawing.Size(gbSearchContext.Size.Width, previousControl.Location.Y + previousControl.Height + 6)
        Me.Size = New System.Drawing.Size(Me.Size.Width, gbSearchContext.Location.Y + gbSearchContext.Size.Height + 6 + 37)

        Me.Refresh()
    End Sub

#End Region

#Region "EventHandlers"
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' Empty search text ends the search, except for the date and colour choices, which take
        ' their criteria from the pickers and check boxes.
        If String.IsNullOrEmpty(tbSearchString.Text) And Not (rbOrderDate.Checked OrElse rbColor.Checked) Then
            Return
        End If

        ' Stays -1 for choices without a column.
        Dim coloumnIndex As Integer = -1
        If Not IsNothing(CheckedRadioButton.AccordingColoumn) Then
            coloumnIndex = CheckedRadioButton.AccordingColoumn.Index
        End If
        Dim foundCount As Integer = 0

        Dim foundEntries As String = String.Empty
        ' Search always covers every grid row; the selection-only box affects replace alone.
        For Each row As DataGridViewRow In _dgv.Rows
            If rbTeilung.Checked Then
                ' Split matches only when TeilungTDB equals the text exactly, including case.
                If CType(CType(row.DataBoundItem, DataRowView).Row, PositionenRow).TeilungTDB = tbSearchString.Text Then
                    foundCount += 1
                    foundEntries += String.Format(", {0}", row.Cells(1).Value.ToString())
                End If

            ElseIf rbBracket.Checked Then

                ' A non-numeric bracket number reports no success and stops the whole search
                ' before any count is shown.
                If Not IsNumeric(tbSearchString.Text) Then
                    lblResult.Text = Properties.Resources.SearchReplace_SearchResultNoSuccess
                    Return
                End If
                If CType(CType(row.DataBoundItem, DataRowView).Row, PositionenRow).LieferKlammer = CInt(tbSearchString.Text) Then
                    foundCount += 1
                    foundEntries += String.Format(", {0}", row.Cells(1).Value.ToString)
                End If

            Else
                ' The order number matches case-insensitively in either direction. For example,
                ' cell "4711" matches search "4711-A". Continue For keeps the general test below
                ' from counting the same row twice.
                If rbOrderNr.Checked AndAlso (Not String.IsNullOrEmpty(tbSearchString.Text)) AndAlso Not IsNothing(row.Cells(coloumnIndex).Value) AndAlso Not String.IsNullOrEmpty(row.Cells(coloumnIndex).Value.ToString()) Then
                    If row.Cells(coloumnIndex).Value.ToString().ToLower().Contains(tbSearchString.Text.ToLower()) OrElse tbSearchString.Text.ToLower().Contains(row.Cells(coloumnIndex).Value.ToString().ToLower()) Then
                        foundCount += 1
                        foundEntries += String.Format(", {0}", row.Cells(1).Value.ToString())
                        Continue For
                    End If
                End If
                ' The general test is a case-insensitive substring match on the cell value. The
                ' date and colour branches are reached only when this test fails.
                If Not String.IsNullOrEmpty(tbSearchString.Text) AndAlso Not IsNothing(row.Cells(coloumnIndex).Value) AndAlso row.Cells(coloumnIndex).Value.ToString().ToLower().Contains(tbSearchString.Text.ToLower()) Then
                    foundCount += 1
                    foundEntries += String.Format(", {0}", row.Cells(1).Value.ToString())
                ElseIf rbOrderDate.Checked AndAlso Not IsNothing(row.Cells(coloumnIndex).Value) Then
                    If Not IsDBNull(row.Cells(coloumnIndex).Value) Then
                        Dim compareDate As Date = CType(row.Cells(coloumnIndex).Value, Date)
                        ' The pickers are reduced to their date part, so both bounds are midnight
                        ' of the chosen days and are inclusive. A cell dated 14:00 on the To day
                        ' falls outside the range.
                        If (compareDate >= CType(dtpFrom.Value.ToShortDateString, Date)) And (compareDate <= CType(dtpTo.Value.ToShortDateString, Date)) Then
                            foundCount += 1
                            foundEntries += String.Format(", {0}", row.Cells(1).Value.ToString)
                        End If
                    End If
                ElseIf rbColor.Checked Then
                    ' ToHtml yields a colour name for named colours and a #RRGGBB string
                    ' otherwise, so LineColor only matches when it is stored in that same form.
                    Dim rowColor As String = CType(CType(row.DataBoundItem, DataRowView).Row, PositionenRow).LineColor
                    ' The leading False has no effect on the result; a row matches if any checked
                    ' colour equals its LineColor.
                    If (False) OrElse _
                       (cbBlue.Checked AndAlso rowColor = ColorTranslator.ToHtml(cbBlue.BackColor)) OrElse _
                       (cbGreen.Checked AndAlso rowColor = ColorTranslator.ToHtml(cbGreen.BackColor)) OrElse _
                       (cbOrange.Checked AndAlso rowColor = ColorTranslator.ToHtml(cbOrange.BackColor)) OrElse _
                       (cbPink.Checked AndAlso rowColor = ColorTranslator.ToHtml(cbPink.BackColor)) OrElse _
                       (cbRed.Checked AndAlso rowColor = ColorTranslator.ToHtml(cbRed.BackColor)) OrElse _
                       (cbYellow.Checked AndAlso rowColor = ColorTranslator.ToHtml(cbYellow.BackColor)) Then
                        foundCount += 1
                        foundEntries += String.Format(", {0}", row.Cells(1).Value.ToString())
                    End If
                End If
            End If
        Next

        If foundCount > 0 Then
            ' Only commas are trimmed, so ", 3, 7" becomes " 3, 7" with a leading space.
            foundEntries = foundEntries.Trim(","c)
            ' The filter is applied only when something matched; on no match, the previous filter
            ' stays in place.
            CyriVikContext.CurrentPositionView.SetPositionNoFilter(foundEntries)
            lblResult.Text = String.Format(Properties.Resources.SearchReplace_SearchResultSuccess, foundCount)
        Else
            lblResult.Text = Properties.Resources.SearchReplace_SearchResultNoSuccess
        End If

    End Sub

    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        ' Empty search text does nothing at all: no edits, no event and no label change.
        If Not String.IsNullOrEmpty(tbSearchString.Text) Then
            Dim rb As RadioButton = CheckedRadioButton.MyRadioButton
            ' Read before branching, so the checked choice must have a column; all choices that
            ' enable replace are given a column name.
            Dim coloumnindex As Integer = CheckedRadioButton.AccordingColoumn.Index
            Dim replaceCount As Integer = 0

            Dim cellValue As String

            ' With selection-only checked, just the SelectedRows are edited; otherwise every row
            ' is.
            Dim gridItems As IEnumerable
            If cbSelectionOnly.Checked Then
                gridItems = _dgv.SelectedRows
            Else
                gridItems = _dgv.Rows
            End If

            If System.Object.ReferenceEquals(rb, rbDesignation1) OrElse System.Object.ReferenceEquals(rb, rbDesignation2) Then

                ' Replace designation
                For Each row As DataGridViewRow In gridItems

                    ' Replaces every case-sensitive occurrence and writes the result back through
                    ' the grid cell.
                    cellValue = row.Cells(coloumnindex).Value.ToString()

                    If cellValue.Contains(tbSearchString.Text) Then
                        replaceCount += 1

                        Dim stringBuilder As New StringBuilder(cellValue)
                        stringBuilder.Replace(tbSearchString.Text, tbReplace.Text)
                        row.Cells(coloumnindex).Value = stringBuilder.ToString()

                    End If
                Next


            ElseIf System.Object.ReferenceEquals(rb, rbArticle) Then
                'Replace article
                For Each row As DataGridViewRow In gridItems

                    ' The formatted cell is matched against the upper-cased search. The
                    ' replacement, however, is applied to the row's ArtikelString and then
                    ' reparsed. For example, "ab" is searched and replaced as "AB".
                    cellValue = row.Cells(coloumnindex).FormattedValue.ToString()

                    If cellValue.Contains(tbSearchString.Text.ToUpper) Then

                        Dim thisRow As PositionenRow = CType(CType(row.DataBoundItem, DataRowView).Row, PositionenRow)
                        replaceCount += 1
                        Dim stringBuilder As New StringBuilder(thisRow.ArtikelString)
                        stringBuilder.Replace(tbSearchString.Text.ToUpper(), tbReplace.Text)
                        Dim CompleteArticleString As String = stringBuilder.ToString
                        Dim parseResult As ArticleParseResult = Nothing
                        ' An empty article string clears the attributes, the article number and
                        ' the alias flag; the parse below is still attempted.
                        If CompleteArticleString.Equals(String.Empty) Then
                            thisRow.DeleteAlleMerkmale()
                            thisRow.SetArtikelNrNull()
                            thisRow.ArtikelIstAlias = False
                        End If

                        ' On a successful parse, all attributes are replaced from the result. On
                        ' failure, the row keeps its values, yet it still counts as replaced.
                        If ArticleConfigurator.ParseArticleString(CyriVikContext.Articles, CompleteArticleString, parseResult, True) Then
                            thisRow.DeleteAlleMerkmale()
                            thisRow.ArtikelNr = parseResult.Article
                            thisRow.ArtikelBU = CInt(parseResult.ArticleBu)
                            If parseResult.IsAlias.HasValue Then thisRow.ArtikelIstAlias = parseResult.IsAlias.Value
                            With thisRow
                                For Each attr As String In parseResult.Attributes.Keys
                                    .SetMerkmalUnique(attr, parseResult.Attributes(attr))
                                Next
                            End With
                        End If
                    End If
                Next

            ElseIf System.Object.ReferenceEquals(rb, rbSurface) Then
                'Replace surface

                For Each row As DataGridViewRow In gridItems

                    cellValue = row.Cells(coloumnindex).FormattedValue.ToString()

                    If cellValue.Contains(tbSearchString.Text) Then

                        Dim thisRow As PositionenRow = CType(CType(row.DataBoundItem, DataRowView).Row, PositionenRow)
                        replaceCount += 1
                        Dim stringBuilder As New StringBuilder(cellValue)
                        stringBuilder.Replace(tbSearchString.Text, tbReplace.Text)

                        ' The new surface text is written to the "OF" attribute only when the row
                        ' already has a valid one.
                        Dim surfaceAttribute As MerkmaleRow = thisRow.GetMerkmaleValidRows("OF").FirstOrDefault
                        If surfaceAttribute IsNot Nothing Then
                            thisRow.SetMerkmalUnique("OF", stringBuilder.ToString())
                        End If
                    End If
                Next

            ElseIf System.Object.ReferenceEquals(rb, rbLengthA) OrElse System.Object.ReferenceEquals(rb, rbLengthB) Then
                ' Replace length

                For Each row As DataGridViewRow In gridItems

                    cellValue = row.Cells(coloumnindex).FormattedValue.ToString()

                    If cellValue.Contains(tbSearchString.Text) Then

                        Dim thisRow As PositionenRow = CType(CType(row.DataBoundItem, DataRowView).Row, PositionenRow)
                        replaceCount += 1

                        Dim stringBuilder As New StringBuilder(cellValue)
                        stringBuilder.Replace(tbSearchString.Text, tbReplace.Text)

                        ' The existing "L" attribute may be Nothing. ParseAttributeL merges the
                        ' new text into part 1 for length A or part 2 for length B, and the result
                        ' replaces "L".
                        Dim lengthAttribute As MerkmaleRow = thisRow.GetMerkmaleValidRows("L").FirstOrDefault

                        Dim lengthValue As String

                        If System.Object.ReferenceEquals(rb, rbLengthA) Then
                            lengthValue = InfoManager.ArticleManager.ParseAttributeL(lengthAttribute, stringBuilder.ToString(), LengthPart.Part1)
                        Else
                            lengthValue = InfoManager.ArticleManager.ParseAttributeL(lengthAttribute, stringBuilder.ToString(), LengthPart.Part2)
                        End If
                        thisRow.SetMerkmalUnique("L", lengthValue)
                    End If
                Next

            ElseIf System.Object.ReferenceEquals(rb, rbMMarkingC) OrElse System.Object.ReferenceEquals(rb, rbMMarkingK) Then

                For Each row As DataGridViewRow In gridItems

                    ' Markings are replaced the same case-sensitive way as designations, writing
                    ' back through the cell.
                    cellValue = row.Cells(coloumnindex).Value.ToString()

                    If cellValue.Contains(tbSearchString.Text) Then
                        replaceCount += 1

                        Dim stringBuilder As New StringBuilder(cellValue)
                        stringBuilder.Replace(tbSearchString.Text, tbReplace.Text)
                        row.Cells(coloumnindex).Value = stringBuilder.ToString()
                    End If
                Next
            ElseIf System.Object.ReferenceEquals(rb, rbBracket) Then
                ' Both numbers must be numeric; otherwise zero replacements are reported and no
                ' event is raised.
                If Not IsNumeric(tbSearchString.Text) OrElse Not IsNumeric(tbReplace.Text) Then
                    lblResult.Text = String.Format(Properties.Resources.SearchReplace_ReplaceResult, 0)
                    Return
                End If
                For Each row As DataGridViewRow In gridItems
                    Dim thisRow As PositionenRow = CType(CType(row.DataBoundItem, DataRowView).Row, PositionenRow)
                    ' Whole-number match on LieferKlammer after trimming; matching rows get the
                    ' new bracket number.
                    If thisRow.LieferKlammer = CInt(tbSearchString.Text.Trim) Then
                        replaceCount += 1
                        thisRow.LieferKlammer = CInt(tbReplace.Text.Trim)
                    End If
                Next
            End If

            ' Raised for every branch, including choices that have no replace branch.
            RaiseEvent ReplacementFinished(Me, EventArgs.Empty)
            lblResult.Text = String.Format(Properties.Resources.SearchReplace_ReplaceResult, replaceCount)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the newly checked choice: date pickers and the date group only for Date, colour boxes
    ''' only for Color, and replace controls as described by ReplaceEnabled and the read-only flag.
    ''' </summary>
    Private Sub OnRadioButtonChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gbOrderDate.Visible = (Me.CheckedRadioButton.ButtonType = SearchReplaceRadioButton.DataType.Date)
        dtpFrom.Enabled = (Me.CheckedRadioButton.ButtonType = SearchReplaceRadioButton.DataType.Date)
        dtpTo.Enabled = (Me.CheckedRadioButton.ButtonType = SearchReplaceRadioButton.DataType.Date)
        gbColors.Visible = (Me.CheckedRadioButton.ButtonType = SearchReplaceRadioButton.DataType.Color)
        tbReplace.Enabled = Me.CheckedRadioButton.ReplaceEnabled
        btnReplace.Enabled = (Me.CheckedRadioButton.ReplaceEnabled AndAlso Not _orderisreadonly)
    End Sub

#End Region


End Class
