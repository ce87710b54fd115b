' A dialog that lists stored Sika entries from the order manager in a grid, filters them by
' installation-number prefix, and lets the user pick one entry or delete unused ones. Suche and
' Initialize each fetch a fresh data set, replace the DataView and rebind the grid. Picking an
' entry builds a Sika from the row's string, marks the row as consumed, saves the data set and
' closes the dialog with DialogResult OK. Callers then read Sicherungskarte and
' SicherungskartenString. Both constructors throw unless MayUseSavedSikas allows the operation.
Imports PRIDARIX.CyriVik.InformationManager

Public Class frmEntriesFromStoredSikas

#Region "members"
    ''' <summary>
    ''' View over the StoredSikas table that the grid is bound to; every reload disposes the old
    ''' view and creates a new one.
    ''' </summary>
    Private _savedSikasView As DataView = Nothing
    Private _dsStoredSikas As DataAccessLayer.dsStoredSikas
    Private _mode As Modes
    ''' <summary>
    ''' Holds the result of the last successful pick; a submit without exactly one selected row sets
    ''' it to Nothing.
    ''' </summary>
    Private _sicherungskarte As InformationManager.Sika
    Private _sicherungskartenString As String
    ''' <summary>
    ''' Number of rows the filtered view held after the last Suche; Initialize does not update it.
    ''' </summary>
    Private _anzEintr As Integer
    Private _suchstring As String
#End Region

#Region "properties"
    Public Enum Modes
        SelectSika = 0
        ShowSikas = 1
        ' The stored cards the Tools menu shows, to load one for the next steps.
        LoadSelect = ShowSikas
    End Enum

    ''' <summary>
    ''' An unset _mode holds 0, so the dialog starts in SelectSika; only ShowSikas asks for
    ''' confirmation before taking an entry.
    ''' </summary>
    Public Property Mode As Modes
        Get
            If IsNothing(Me._mode) Then
                Return Modes.SelectSika
            Else
                Return Me._mode
            End If
        End Get
        Set(value As Modes)
            Me._mode = value
        End Set
    End Property

    Public ReadOnly Property Sicherungskarte As Sika
        Get
            Return _sicherungskarte
        End Get
    End Property

    Public ReadOnly Property SicherungskartenString As String
        Get
            Return _sicherungskartenString
        End Get
    End Property

    Public ReadOnly Property AnzahlEintraege As Integer
        Get
            Return _anzEintr
        End Get
    End Property

    Public Property Suchstring As String
        Get
            ' Non-empty search-box text wins over the stored value; with an empty box, the last
            ' assigned value is returned.
            If tstbSuche.Text.Length > 0 Then
                _suchstring = tstbSuche.Text
            End If
            Return _suchstring
        End Get
        Set(value As String)
            _suchstring = value
            ' Assigning an empty string leaves the box text unchanged.
            If value.Length > 0 Then
                tstbSuche.Text = value
            End If
        End Set
    End Property
#End Region

#Region "construction"
    ''' <summary>
    ''' immer new(anlagenNummer As String) verwenden! 
    ''' </summary>
    <[Obsolete]("immer new(anlagenNummer As String) verwenden! ")>
    Sub New()

        If Not ApplicationContext.ContextSecurityHelper.MayUseSavedSikas Then
            Throw New System.Exception(Localisation.Properties.Resources.NoPermissionForOperation)
        End If

        Me.InitializeComponent()
    End Sub

    Sub New(anlagenNummer As String)
        If Not ApplicationContext.ContextSecurityHelper.MayUseSavedSikas Then
            Throw New System.Exception(Localisation.Properties.Resources.NoPermissionForOperation)
        End If

        Me.InitializeComponent()

        ' "0" is treated like no installation number, so the list opens unfiltered.
        If Not String.IsNullOrEmpty(anlagenNummer) AndAlso anlagenNummer <> "0" Then
            Me.Suchstring = anlagenNummer

            ' This runs before Load; Load then calls Initialize, which fetches the data again with
            ' the same filter text.
            Me.Suche()
        End If
    End Sub
#End Region

#Region "events"
    Private Sub frmEntriesFromStoredSikas_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = My.Resources.CopySikasBlau

        Me.tsbSuche.Image = My.Resources.Suchen_16x16.ToBitmap
        Me.tsbSubmit.Image = My.Resources.Overlay_ok
        Me.tsbDeleteEntries.Image = My.Resources.DeleteSmall_16x16.ToBitmap

        Me.lblTitle.Text = Localisation.Properties.Resources.SikaImport_lblDatabaseEntries_text

        Me.tslSuche.Text = Localisation.Properties.Resources.SikaImport_tslSuche_text
        Me.tsbSuche.Text = Localisation.Properties.Resources.SikaImport_tsbSuche_text
        Me.tsbSubmit.Text = Localisation.Properties.Resources.SikaImport_tsbSubmit_text

        Me.dgvStoredSikas.Columns("AnlagenNummer").HeaderText = Localisation.Properties.Resources.SikaImport_dgvCol_Installation_text
        Me.dgvStoredSikas.Columns("SikaString").HeaderText = Localisation.Properties.Resources.SikaImport_dgvCol_Cardstring_text
        Me.dgvStoredSikas.Columns("EinleseDatum").HeaderText = Localisation.Properties.Resources.SikaImport_dgvCol_RecordDate_text

        ' Help Files
        HelpProvider1.HelpNamespace = Global.PRIDARIX.CyriVik.Common.Configuration.CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.AssociateIndex)

        Me.Initialize()
    End Sub

    ''' <summary>
    ''' Also wired to KeyUp, so each key released in the search box queries the stored entries again
    ''' and refilters them.
    ''' </summary>
    Private Sub Suche_Click(sender As Object, e As EventArgs) Handles tsbSuche.Click, tstbSuche.KeyUp
        Me.Suche()
    End Sub

    Private Sub Submit_Click(sender As Object, e As EventArgs) Handles tsbSubmit.Click, dgvStoredSikas.DoubleClick
        Me.SubmitAndClose()
    End Sub

    Private Sub DeleteEntries_Click(sender As Object, e As EventArgs) Handles tsbDeleteEntries.Click
        Me.DeleteSelectedEntries()
    End Sub

    Private Sub dgvStoredSikas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvStoredSikas.SelectionChanged
        ' Keeps the delete button usable only while at least one row is selected.
        Me.tsbDeleteEntries.Enabled = Me.dgvStoredSikas.SelectedRows.Count > 0
    End Sub
#End Region

#Region "methods"
    Public Sub Initialize()
        Me._dsStoredSikas = Nothing
        Me._dsStoredSikas = InfoManager.Current.OrderManager.GetStoredSikas(True)

        If Not (Me._savedSikasView Is Nothing) Then
            Me._savedSikasView.Dispose()
        End If

        Me._savedSikasView = New DataView(Me._dsStoredSikas.StoredSikas)

        ' The filter applies only when the box holds text; the pattern keeps installation numbers
        ' that start with the escaped search text.
        If Me.tstbSuche.Text.Length > 0 Then
            Me._savedSikasView.RowFilter = String.Format("AnlagenNummer LIKE '{0}*'", EscapeLikeValue(Me.Suchstring))
        End If

        Me.dgvStoredSikas.DataSource = Me._savedSikasView
    End Sub

    Private Sub SubmitAndClose()
        ' With zero or several selected rows, previous results are cleared and the dialog stays
        ' open.
        If (Me.dgvStoredSikas.SelectedRows.Count <> 1) Then
            _sicherungskarte = Nothing
            _sicherungskartenString = String.Empty
            Return
        End If

        ' Choosing Cancel leaves the dialog open and the row unchanged.
        If Mode = Modes.ShowSikas AndAlso Global.PRIDARIX.CyriVik.Controls.Common.ExceptionHandler.ShowQuestion(Localisation.Properties.Resources.SikaImport_UseSelectedEntryConfirmation, String.Empty, MessageBoxButtons.OKCancel, Nothing, String.Empty) = Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        Dim row = DirectCast(DirectCast(Me.dgvStoredSikas.SelectedRows(0).DataBoundItem, DataRowView).Row, DataAccessLayer.dsStoredSikas.StoredSikasRow)

        _sicherungskartenString = row.SikaString
        _sicherungskarte = New Sika(_sicherungskartenString)
        ' Marking the row consumed records its use, and DeleteSelectedEntries then refuses to
        ' delete it.
        row.Verbraucht = True

        ' The save must happen before Suche, which replaces _dsStoredSikas and would drop this
        ' pending change.
        InfoManager.OrderManager.UpdateStoredSikas(Me._dsStoredSikas)
        ' Filters the list to the chosen installation, so AnzahlEintraege counts that
        ' installation's entries after the save.
        Me.Suchstring = row.Anlagennummer
        Me.Suche()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Suche()
        Me._dsStoredSikas = Nothing
        Me._dsStoredSikas = InfoManager.Current.OrderManager.GetStoredSikas(True)

        If Not (Me._savedSikasView Is Nothing) Then
            Me._savedSikasView.Dispose()
        End If

        Me._savedSikasView = New DataView(Me._dsStoredSikas.StoredSikas)

        If Me.tstbSuche.Text.Length > 0 Then
            Me._savedSikasView.RowFilter = String.Format("AnlagenNummer LIKE '{0}*'", EscapeLikeValue(Me.Suchstring))
        End If

        Me.dgvStoredSikas.DataSource = Me._savedSikasView
        Me._anzEintr = Me._savedSikasView.Count
    End Sub

    Private Sub DeleteSelectedEntries()
        If (Me.dgvStoredSikas.SelectedRows.Count = 0) Then
            Return
        End If

        For Each dgvr As DataGridViewRow In Me.dgvStoredSikas.SelectedRows
            Dim row = DirectCast(DirectCast(dgvr.DataBoundItem, DataRowView).Row, DataAccessLayer.dsStoredSikas.StoredSikasRow)

            ' Consumed rows are skipped without notice; only unconsumed rows are marked deleted,
            ' and the following save removes them.
            If Not row.Verbraucht Then
                row.Delete()
            End If
        Next
        InfoManager.OrderManager.UpdateStoredSikas(Me._dsStoredSikas)
        ' Reloading rebinds the grid to a fresh data set that no longer holds the deleted rows.
        Me.Suche()
    End Sub

    ''' <summary>
    ''' Escapes text for a DataView LIKE literal: the characters * % [ ] each become bracketed, and
    ''' single quotes are doubled so they cannot end the literal. For example, 12*3' becomes
    ''' 12[*]3'', giving the filter AnlagenNummer LIKE '12[*]3''*'. Nothing yields an empty string.
    ''' </summary>
    Private Shared Function EscapeLikeValue(value As String) As String
        If value Is Nothing Then
            Return String.Empty
        End If

        Dim sb As New System.Text.StringBuilder()
        For Each c As Char In value
            Select Case c
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function
#End Region
End Class
