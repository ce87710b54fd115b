' A dialog that lists order positions from a DsAuftrag positions table in a grid and returns the
' rows the user picks. The constructor uses the filter to choose the row source, title and
' selection mode, then binds each grid column to a table column by name. The OK button is enabled
' only while a row is selected. Double-click or OK closes the dialog with an OK result, after
' which the caller reads SelectedRows.
Imports PRIDARIX.CyriVik.DataAccessLayer

Namespace Common
Public Class frmPositionList

    Public Enum PosFilter
        None = 0
        CylinderGroups
    End Enum

    ''' <summary>
    ''' Read after an OK result. Under CylinderGroups, multi-select is off, so this holds at most
    ''' one row.
    ''' </summary>
    Public ReadOnly Property SelectedRows As DataGridViewSelectedRowCollection
        Get
            Return dgvItems.SelectedRows
        End Get
    End Property


    Private _dsOrder As DsAuftrag

    Public Sub New(ByVal data As DsAuftrag.PositionenDataTable, ByVal filter As PosFilter)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _dsOrder = data.MyDataSet
        dgvItems.SuspendLayout()
        ' Only the designer-defined columns are shown; each is bound by its DataPropertyName
        ' below.
        dgvItems.AutoGenerateColumns = False

        Select Case filter
            Case PosFilter.CylinderGroups
                ' CylinderGroups lists group rows and allows one choice; any other filter lists
                ' matrix rows and allows several.
                dgvItems.DataSource = data.GetCylinderGroupRows(True)
                lblTitle.Text = Localisation.Properties.Resources.CylinderGroup_CylinderGroups
                dgvItems.MultiSelect = False
            Case Else
                dgvItems.DataSource = data.GetMatrixRows(Nothing)
                lblTitle.Text = Localisation.Properties.Resources.DialogTitlePositions
                dgvItems.MultiSelect = True
        End Select
        btnOK.Enabled = (dgvItems.SelectedRows.Count > 0)

        colDI_ID.DataPropertyName = _dsOrder.Positionen.IDColumn.ColumnName
        colDI_AnlagenKopfId.DataPropertyName = _dsOrder.Positionen.AnlagenKopfIdColumn.ColumnName
        colDI_AuftragsPositionenNr.DataPropertyName = _dsOrder.Positionen.AuftragsPositionNrColumn.ColumnName
        colDI_Bezeichnung1.DataPropertyName = _dsOrder.Positionen.Bezeichnung1Column.ColumnName
        colDI_Bezeichnung2.DataPropertyName = _dsOrder.Positionen.Bezeichnung2Column.ColumnName
        colDI_Kommission.DataPropertyName = _dsOrder.Positionen.KommissionColumn.ColumnName
        colDI_Lieferdatum.DataPropertyName = _dsOrder.Positionen.PRIDARIXAuftragsDatumColumn.ColumnName
        colDI_OrderNo.DataPropertyName = _dsOrder.Positionen.PRIDARIXAuftragsNrColumn.ColumnName
        colDI_AnzZylinder.DataPropertyName = _dsOrder.Positionen.AnzahlZColumn.ColumnName
        colDI_AnzSchluessel.DataPropertyName = _dsOrder.Positionen.AnzahlSColumn.ColumnName
        colDI_SobezZ.DataPropertyName = _dsOrder.Positionen.SobezZColumn.ColumnName
        colDI_AltMarkingNonPridarix.DataPropertyName = _dsOrder.Positionen.SobezZColumn.ColumnName
        colDI_SobezS.DataPropertyName = _dsOrder.Positionen.SobezSColumn.ColumnName
        colDI_AK.DataPropertyName = _dsOrder.Positionen.AuftragskennzeichenIDColumn.ColumnName
        colDI_Serienprofil.DataPropertyName = _dsOrder.Positionen.SerienprofilColumn.ColumnName


        dgvItems.ResumeLayout()
        ' Clears any row the binding selected, so the user starts with nothing chosen; the
        ' SelectionChanged handler keeps btnOK in step with this.
        dgvItems.ClearSelection()
    End Sub

    ''' <summary>
    ''' Handles both the grid's double-click and the OK button, so either one ends the dialog with
    ''' an OK result.
    ''' </summary>
    Private Sub dgvItems_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles dgvItems.DoubleClick, btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub dgvItems_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvItems.SelectionChanged
        btnOK.Enabled = (dgvItems.SelectedRows.Count > 0)
    End Sub
End Class
End Namespace
