Namespace Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPositionList
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPositionList))
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.dgvItems = New PRIDARIX.CyriVik.Controls.PridarixDataGridView()
        Me.colDI_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AuftragsPositionenNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Kommission = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Bezeichnung1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Bezeichnung2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AnlagenKopfId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SPos = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SchliessungsNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_MarkingNonPridarix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Serienprofil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AltMarkingNonPridarix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_ESchliessung = New PRIDARIX.CyriVik.Controls.DataGridViewEClosuresColumn()
        Me.colDI_EMarking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_ArtikelNr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AnzZylinder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AnzSchluessel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Oberflaeche = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_LaengeA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_LaengeB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SobezZ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SobezS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_Marking = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_AK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_SikaOK = New System.Windows.Forms.DataGridViewImageColumn()
        Me.colDI_Lieferdatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_OrderNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDI_ComplaintReason = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.colDI_LieferKlammer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle.Image = My.Resources.Resources.ListDocTransparent
        Me.lblTitle.Name = "lblTitle"
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'dgvItems
        '
        Me.dgvItems.AllowUserToAddRows = False
        Me.dgvItems.AllowUserToResizeRows = False
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvItems.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(Me.dgvItems, "dgvItems")
        Me.dgvItems.BackgroundColor = System.Drawing.Color.White
        Me.dgvItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvItems.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        Me.dgvItems.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvItems.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDI_ID, Me.colDI_AuftragsPositionenNr, Me.colDI_Kommission, Me.colDI_Bezeichnung1, Me.colDI_Bezeichnung2, Me.colDI_AnlagenKopfId, Me.colDI_SPos, Me.colDI_SchliessungsNr, Me.colDI_MarkingNonPridarix, Me.colDI_Serienprofil, Me.colDI_AltMarkingNonPridarix, Me.colDI_ESchliessung, Me.colDI_EMarking, Me.colDI_ArtikelNr, Me.colDI_AnzZylinder, Me.colDI_AnzSchluessel, Me.colDI_Oberflaeche, Me.colDI_LaengeA, Me.colDI_LaengeB, Me.colDI_SobezZ, Me.colDI_SobezS, Me.colDI_Marking, Me.colDI_AK, Me.colDI_SikaOK, Me.colDI_Lieferdatum, Me.colDI_OrderNo, Me.colDI_ComplaintReason, Me.colDI_LieferKlammer})
        Me.dgvItems.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvItems.Name = "dgvItems"
        Me.dgvItems.ReadOnly = True
        Me.dgvItems.RowHeadersVisible = False
        Me.dgvItems.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvItems.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvItems.VirtualMode = True
        '
        'colDI_ID
        '
        resources.ApplyResources(Me.colDI_ID, "colDI_ID")
        Me.colDI_ID.Name = "colDI_ID"
        Me.colDI_ID.ReadOnly = True
        Me.colDI_ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AuftragsPositionenNr
        '
        resources.ApplyResources(Me.colDI_AuftragsPositionenNr, "colDI_AuftragsPositionenNr")
        Me.colDI_AuftragsPositionenNr.Name = "colDI_AuftragsPositionenNr"
        Me.colDI_AuftragsPositionenNr.ReadOnly = True
        Me.colDI_AuftragsPositionenNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Kommission
        '
        resources.ApplyResources(Me.colDI_Kommission, "colDI_Kommission")
        Me.colDI_Kommission.Name = "colDI_Kommission"
        Me.colDI_Kommission.ReadOnly = True
        Me.colDI_Kommission.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Bezeichnung1
        '
        resources.ApplyResources(Me.colDI_Bezeichnung1, "colDI_Bezeichnung1")
        Me.colDI_Bezeichnung1.Name = "colDI_Bezeichnung1"
        Me.colDI_Bezeichnung1.ReadOnly = True
        Me.colDI_Bezeichnung1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Bezeichnung2
        '
        resources.ApplyResources(Me.colDI_Bezeichnung2, "colDI_Bezeichnung2")
        Me.colDI_Bezeichnung2.Name = "colDI_Bezeichnung2"
        Me.colDI_Bezeichnung2.ReadOnly = True
        Me.colDI_Bezeichnung2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AnlagenKopfId
        '
        resources.ApplyResources(Me.colDI_AnlagenKopfId, "colDI_AnlagenKopfId")
        Me.colDI_AnlagenKopfId.Name = "colDI_AnlagenKopfId"
        Me.colDI_AnlagenKopfId.ReadOnly = True
        Me.colDI_AnlagenKopfId.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_SPos
        '
        resources.ApplyResources(Me.colDI_SPos, "colDI_SPos")
        Me.colDI_SPos.Name = "colDI_SPos"
        Me.colDI_SPos.ReadOnly = True
        Me.colDI_SPos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_SchliessungsNr
        '
        resources.ApplyResources(Me.colDI_SchliessungsNr, "colDI_SchliessungsNr")
        Me.colDI_SchliessungsNr.Name = "colDI_SchliessungsNr"
        Me.colDI_SchliessungsNr.ReadOnly = True
        Me.colDI_SchliessungsNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_MarkingNonPridarix
        '
        resources.ApplyResources(Me.colDI_MarkingNonPridarix, "colDI_MarkingNonPridarix")
        Me.colDI_MarkingNonPridarix.MaxInputLength = 12
        Me.colDI_MarkingNonPridarix.Name = "colDI_MarkingNonPridarix"
        Me.colDI_MarkingNonPridarix.ReadOnly = True
        Me.colDI_MarkingNonPridarix.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Serienprofil
        '
        resources.ApplyResources(Me.colDI_Serienprofil, "colDI_Serienprofil")
        Me.colDI_Serienprofil.Name = "colDI_Serienprofil"
        Me.colDI_Serienprofil.ReadOnly = True
        '
        'colDI_AltMarkingNonPridarix
        '
        resources.ApplyResources(Me.colDI_AltMarkingNonPridarix, "colDI_AltMarkingNonPridarix")
        Me.colDI_AltMarkingNonPridarix.Name = "colDI_AltMarkingNonPridarix"
        Me.colDI_AltMarkingNonPridarix.ReadOnly = True
        Me.colDI_AltMarkingNonPridarix.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_ESchliessung
        '
        Me.colDI_ESchliessung.ClosureType = CType(0, PRIDARIX.CyriVik.Common.AnlagenTyp)
        Me.colDI_ESchliessung.DisplayStyleForCurrentCellOnly = True
        resources.ApplyResources(Me.colDI_ESchliessung, "colDI_ESchliessung")
        Me.colDI_ESchliessung.Name = "colDI_ESchliessung"
        Me.colDI_ESchliessung.ReadOnly = True
        '
        'colDI_EMarking
        '
        resources.ApplyResources(Me.colDI_EMarking, "colDI_EMarking")
        Me.colDI_EMarking.Name = "colDI_EMarking"
        Me.colDI_EMarking.ReadOnly = True
        '
        'colDI_ArtikelNr
        '
        resources.ApplyResources(Me.colDI_ArtikelNr, "colDI_ArtikelNr")
        Me.colDI_ArtikelNr.Name = "colDI_ArtikelNr"
        Me.colDI_ArtikelNr.ReadOnly = True
        Me.colDI_ArtikelNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AnzZylinder
        '
        resources.ApplyResources(Me.colDI_AnzZylinder, "colDI_AnzZylinder")
        Me.colDI_AnzZylinder.Name = "colDI_AnzZylinder"
        Me.colDI_AnzZylinder.ReadOnly = True
        Me.colDI_AnzZylinder.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AnzSchluessel
        '
        resources.ApplyResources(Me.colDI_AnzSchluessel, "colDI_AnzSchluessel")
        Me.colDI_AnzSchluessel.Name = "colDI_AnzSchluessel"
        Me.colDI_AnzSchluessel.ReadOnly = True
        Me.colDI_AnzSchluessel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Oberflaeche
        '
        resources.ApplyResources(Me.colDI_Oberflaeche, "colDI_Oberflaeche")
        Me.colDI_Oberflaeche.Name = "colDI_Oberflaeche"
        Me.colDI_Oberflaeche.ReadOnly = True
        Me.colDI_Oberflaeche.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_LaengeA
        '
        resources.ApplyResources(Me.colDI_LaengeA, "colDI_LaengeA")
        Me.colDI_LaengeA.Name = "colDI_LaengeA"
        Me.colDI_LaengeA.ReadOnly = True
        Me.colDI_LaengeA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_LaengeB
        '
        resources.ApplyResources(Me.colDI_LaengeB, "colDI_LaengeB")
        Me.colDI_LaengeB.Name = "colDI_LaengeB"
        Me.colDI_LaengeB.ReadOnly = True
        Me.colDI_LaengeB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_SobezZ
        '
        resources.ApplyResources(Me.colDI_SobezZ, "colDI_SobezZ")
        Me.colDI_SobezZ.Name = "colDI_SobezZ"
        Me.colDI_SobezZ.ReadOnly = True
        Me.colDI_SobezZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_SobezS
        '
        resources.ApplyResources(Me.colDI_SobezS, "colDI_SobezS")
        Me.colDI_SobezS.Name = "colDI_SobezS"
        Me.colDI_SobezS.ReadOnly = True
        Me.colDI_SobezS.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_Marking
        '
        resources.ApplyResources(Me.colDI_Marking, "colDI_Marking")
        Me.colDI_Marking.MaxInputLength = 12
        Me.colDI_Marking.Name = "colDI_Marking"
        Me.colDI_Marking.ReadOnly = True
        Me.colDI_Marking.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_AK
        '
        resources.ApplyResources(Me.colDI_AK, "colDI_AK")
        Me.colDI_AK.Name = "colDI_AK"
        Me.colDI_AK.ReadOnly = True
        '
        'colDI_SikaOK
        '
        resources.ApplyResources(Me.colDI_SikaOK, "colDI_SikaOK")
        Me.colDI_SikaOK.Name = "colDI_SikaOK"
        Me.colDI_SikaOK.ReadOnly = True
        '
        'colDI_Lieferdatum
        '
        resources.ApplyResources(Me.colDI_Lieferdatum, "colDI_Lieferdatum")
        Me.colDI_Lieferdatum.Name = "colDI_Lieferdatum"
        Me.colDI_Lieferdatum.ReadOnly = True
        Me.colDI_Lieferdatum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_OrderNo
        '
        resources.ApplyResources(Me.colDI_OrderNo, "colDI_OrderNo")
        Me.colDI_OrderNo.Name = "colDI_OrderNo"
        Me.colDI_OrderNo.ReadOnly = True
        Me.colDI_OrderNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colDI_ComplaintReason
        '
        resources.ApplyResources(Me.colDI_ComplaintReason, "colDI_ComplaintReason")
        Me.colDI_ComplaintReason.Name = "colDI_ComplaintReason"
        Me.colDI_ComplaintReason.ReadOnly = True
        Me.colDI_ComplaintReason.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colDI_ComplaintReason.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'colDI_LieferKlammer
        '
        resources.ApplyResources(Me.colDI_LieferKlammer, "colDI_LieferKlammer")
        Me.colDI_LieferKlammer.Name = "colDI_LieferKlammer"
        Me.colDI_LieferKlammer.ReadOnly = True
        Me.colDI_LieferKlammer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'frmPositionList
        '
        Me.AcceptButton = Me.btnOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.dgvItems)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPositionList"
        Me.ShowIcon = False
        Me.TopMost = True
        CType(Me.dgvItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvItems As PRIDARIX.CyriVik.Controls.PridarixDataGridView
    Friend WithEvents colDI_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_AuftragsPositionenNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_Kommission As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_Bezeichnung1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_Bezeichnung2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_AnlagenKopfId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_SPos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_SchliessungsNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_MarkingNonPridarix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_Serienprofil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_AltMarkingNonPridarix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_ESchliessung As PRIDARIX.CyriVik.Controls.DataGridViewEClosuresColumn
    Friend WithEvents colDI_EMarking As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_ArtikelNr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_AnzZylinder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_AnzSchluessel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_Oberflaeche As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_LaengeA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_LaengeB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_SobezZ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_SobezS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_Marking As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_AK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_SikaOK As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents colDI_Lieferdatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_OrderNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDI_ComplaintReason As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colDI_LieferKlammer As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
