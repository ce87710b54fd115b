' Partial Windows Forms class holding the designer-declared grids, toolbar buttons and
' context-menu items, plus the form's working state: two datasets, a string-to-integer dictionary
' and one filter text per tab. The Dispose override frees the designer component container before
' the base form cleans up. The default Item property gives indexed access to the filter texts,
' either by explicit tab index or by the tab currently selected in tabAlles.
Imports System.Data.SqlClient
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.[Global]
Imports PRIDARIX.CyriVik.Controls.UCS
Imports PRIDARIX.CyriVik.Globalisation
Imports PRIDARIX.CyriVik.Global.GlobalCoreLibrary.Kontrolle

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmExcelPlan
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose call (disposing True) and only
            ' if the designer created it; on the finalizer path managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls' events; Friend makes them
    ''' reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents dgvLPos As System.Windows.Forms.DataGridView
    Friend WithEvents dgvGS As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbToMatrix As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbToExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbWeitereHilfsmittel As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tpgKopf As System.Windows.Forms.TabPage
    Friend WithEvents dgvKopf As System.Windows.Forms.DataGridView
    Friend WithEvents tsbSPosfortlaufend As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbKDSposToSobez As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmsExcel As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmSPosBestehend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssSPosBestehend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmsSuchenErsetzen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuchenErsetzenInMarkierterSpalteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFilterweg As System.Windows.Forms.ToolStripButton
    Friend WithEvents FilternToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiSucheWert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiSucheFeld As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiAutoFill As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbFehlerListe As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmiAuswahlweg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbFehlerZeigen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbHinweiseZeigen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiAddCol As System.Windows.Forms.ToolStripMenuItem

    Private _excel As dsExcelImport
    Private _auftrag As DsAuftrag

    ''' <summary>
    ''' No initializer, so it stays Nothing until some code assigns it; lookups before that would
    ''' fail.
    ''' </summary>
    Private _dictSposen As Dictionary(Of String, Integer)

    ' The filter text of each tab (positions, key groups, head); index -1 is the selected tab's.
    Private ReadOnly _filterTexts As String() = {"", "", ""}
    ''' <summary>
    ''' Being Default, the form can be indexed directly: with tab 1 selected, form(-1) and form(1)
    ''' both address _filterTexts(1).
    ''' </summary>
    Default Friend Property Item(tabIndex As Integer) As String
        Get
            ' Only indices 0 to 2 exist. Any other tabIndex, or a selected tab at index 3 or
            ' higher, raises IndexOutOfRangeException. The same happens when no tab is selected,
            ' since SelectedIndex is then -1.
            Return _filterTexts(If(tabIndex = -1, tabAlles.SelectedIndex, tabIndex))
        End Get
        Set(value As String)
            ' The setter uses the same index mapping as the getter, so a value written through -1
            ' is read back through the selected tab's explicit index.
            _filterTexts(If(tabIndex = -1, tabAlles.SelectedIndex, tabIndex)) = value
        End Set
    End Property

End Class
