<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchReplace
    Inherits CyriVikFormBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchReplace))
        Me.lblSearchString = New System.Windows.Forms.Label()
        Me.tbSearchString = New System.Windows.Forms.TextBox()
        Me.gbSearchContext = New System.Windows.Forms.GroupBox()
        Me.rbOrigin = New System.Windows.Forms.RadioButton()
        Me.rbBracket = New System.Windows.Forms.RadioButton()
        Me.rbColor = New System.Windows.Forms.RadioButton()
        Me.rbTeilung = New System.Windows.Forms.RadioButton()
        Me.rbOrderDate = New System.Windows.Forms.RadioButton()
        Me.rbOrderNr = New System.Windows.Forms.RadioButton()
        Me.rbOrgNr = New System.Windows.Forms.RadioButton()
        Me.rbEMarking = New System.Windows.Forms.RadioButton()
        Me.rbMMarkingK = New System.Windows.Forms.RadioButton()
        Me.rbMMarkingC = New System.Windows.Forms.RadioButton()
        Me.rbLengthB = New System.Windows.Forms.RadioButton()
        Me.rbLengthA = New System.Windows.Forms.RadioButton()
        Me.rbSurface = New System.Windows.Forms.RadioButton()
        Me.rbArticle = New System.Windows.Forms.RadioButton()
        Me.rbDesignation2 = New System.Windows.Forms.RadioButton()
        Me.rbDesignation1 = New System.Windows.Forms.RadioButton()
        Me.cbSelectionOnly = New System.Windows.Forms.CheckBox()
        Me.tbReplace = New System.Windows.Forms.TextBox()
        Me.lblReplace = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnReplace = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.cbGreen = New System.Windows.Forms.CheckBox()
        Me.cbBlue = New System.Windows.Forms.CheckBox()
        Me.cbYellow = New System.Windows.Forms.CheckBox()
        Me.cbOrange = New System.Windows.Forms.CheckBox()
        Me.cbPink = New System.Windows.Forms.CheckBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.gbOrderDate = New System.Windows.Forms.GroupBox()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.gbColors = New System.Windows.Forms.GroupBox()
        Me.cbRed = New System.Windows.Forms.CheckBox()
        Me.gbSearchContext.SuspendLayout()
        Me.gbOrderDate.SuspendLayout()
        Me.gbColors.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSearchString
        '
        resources.ApplyResources(Me.lblSearchString, "lblSearchString")
        Me.lblSearchString.Name = "lblSearchString"
        '
        'tbSearchString
        '
        resources.ApplyResources(Me.tbSearchString, "tbSearchString")
        Me.tbSearchString.Name = "tbSearchString"
        '
        'gbSearchContext
        '
        Me.gbSearchContext.Controls.Add(Me.rbOrigin)
        Me.gbSearchContext.Controls.Add(Me.rbBracket)
        Me.gbSearchContext.Controls.Add(Me.rbColor)
        Me.gbSearchContext.Controls.Add(Me.rbTeilung)
        Me.gbSearchContext.Controls.Add(Me.rbOrderDate)
        Me.gbSearchContext.Controls.Add(Me.rbOrderNr)
        Me.gbSearchContext.Controls.Add(Me.rbOrgNr)
        Me.gbSearchContext.Controls.Add(Me.rbEMarking)
        Me.gbSearchContext.Controls.Add(Me.rbMMarkingK)
        Me.gbSearchContext.Controls.Add(Me.rbMMarkingC)
        Me.gbSearchContext.Controls.Add(Me.rbLengthB)
        Me.gbSearchContext.Controls.Add(Me.rbLengthA)
        Me.gbSearchContext.Controls.Add(Me.rbSurface)
        Me.gbSearchContext.Controls.Add(Me.rbArticle)
        Me.gbSearchContext.Controls.Add(Me.rbDesignation2)
        Me.gbSearchContext.Controls.Add(Me.rbDesignation1)
        resources.ApplyResources(Me.gbSearchContext, "gbSearchContext")
        Me.gbSearchContext.Name = "gbSearchContext"
        Me.gbSearchContext.TabStop = False
        '
        'rbOrigin
        '
        resources.ApplyResources(Me.rbOrigin, "rbOrigin")
        Me.rbOrigin.Name = "rbOrigin"
        Me.HelpProvider1.SetShowHelp(Me.rbOrigin, CType(resources.GetObject("rbOrigin.ShowHelp"), Boolean))
        Me.rbOrigin.TabStop = True
        Me.rbOrigin.UseVisualStyleBackColor = True
        '
        'rbBracket
        '
        resources.ApplyResources(Me.rbBracket, "rbBracket")
        Me.rbBracket.Name = "rbBracket"
        Me.HelpProvider1.SetShowHelp(Me.rbBracket, CType(resources.GetObject("rbBracket.ShowHelp"), Boolean))
        Me.rbBracket.TabStop = True
        Me.rbBracket.UseVisualStyleBackColor = True
        '
        'rbColor
        '
        resources.ApplyResources(Me.rbColor, "rbColor")
        Me.rbColor.Name = "rbColor"
        Me.HelpProvider1.SetShowHelp(Me.rbColor, CType(resources.GetObject("rbColor.ShowHelp"), Boolean))
        Me.rbColor.TabStop = True
        Me.rbColor.UseVisualStyleBackColor = True
        '
        'rbTeilung
        '
        resources.ApplyResources(Me.rbTeilung, "rbTeilung")
        Me.rbTeilung.Name = "rbTeilung"
        Me.HelpProvider1.SetShowHelp(Me.rbTeilung, CType(resources.GetObject("rbTeilung.ShowHelp"), Boolean))
        Me.rbTeilung.TabStop = True
        Me.rbTeilung.UseVisualStyleBackColor = True
        '
        'rbOrderDate
        '
        resources.ApplyResources(Me.rbOrderDate, "rbOrderDate")
        Me.rbOrderDate.Name = "rbOrderDate"
        Me.HelpProvider1.SetShowHelp(Me.rbOrderDate, CType(resources.GetObject("rbOrderDate.ShowHelp"), Boolean))
        Me.rbOrderDate.TabStop = True
        Me.rbOrderDate.UseVisualStyleBackColor = True
        '
        'rbOrderNr
        '
        resources.ApplyResources(Me.rbOrderNr, "rbOrderNr")
        Me.rbOrderNr.Name = "rbOrderNr"
        Me.HelpProvider1.SetShowHelp(Me.rbOrderNr, CType(resources.GetObject("rbOrderNr.ShowHelp"), Boolean))
        Me.rbOrderNr.TabStop = True
        Me.rbOrderNr.UseVisualStyleBackColor = True
        '
        'rbOrgNr
        '
        resources.ApplyResources(Me.rbOrgNr, "rbOrgNr")
        Me.rbOrgNr.Name = "rbOrgNr"
        Me.HelpProvider1.SetShowHelp(Me.rbOrgNr, CType(resources.GetObject("rbOrgNr.ShowHelp"), Boolean))
        Me.rbOrgNr.TabStop = True
        Me.rbOrgNr.UseVisualStyleBackColor = True
        '
        'rbEMarking
        '
        resources.ApplyResources(Me.rbEMarking, "rbEMarking")
        Me.rbEMarking.Name = "rbEMarking"
        Me.HelpProvider1.SetShowHelp(Me.rbEMarking, CType(resources.GetObject("rbEMarking.ShowHelp"), Boolean))
        Me.rbEMarking.TabStop = True
        Me.rbEMarking.UseVisualStyleBackColor = True
        '
        'rbMMarkingK
        '
        resources.ApplyResources(Me.rbMMarkingK, "rbMMarkingK")
        Me.rbMMarkingK.Name = "rbMMarkingK"
        Me.HelpProvider1.SetShowHelp(Me.rbMMarkingK, CType(resources.GetObject("rbMMarkingK.ShowHelp"), Boolean))
        Me.rbMMarkingK.TabStop = True
        Me.rbMMarkingK.UseVisualStyleBackColor = True
        '
        'rbMMarkingC
        '
        resources.ApplyResources(Me.rbMMarkingC, "rbMMarkingC")
        Me.rbMMarkingC.Name = "rbMMarkingC"
        Me.HelpProvider1.SetShowHelp(Me.rbMMarkingC, CType(resources.GetObject("rbMMarkingC.ShowHelp"), Boolean))
        Me.rbMMarkingC.TabStop = True
        Me.rbMMarkingC.UseVisualStyleBackColor = True
        '
        'rbLengthB
        '
        resources.ApplyResources(Me.rbLengthB, "rbLengthB")
        Me.rbLengthB.Name = "rbLengthB"
        Me.rbLengthB.TabStop = True
        Me.rbLengthB.UseVisualStyleBackColor = True
        '
        'rbLengthA
        '
        resources.ApplyResources(Me.rbLengthA, "rbLengthA")
        Me.rbLengthA.Name = "rbLengthA"
        Me.rbLengthA.TabStop = True
        Me.rbLengthA.UseVisualStyleBackColor = True
        '
        'rbSurface
        '
        resources.ApplyResources(Me.rbSurface, "rbSurface")
        Me.rbSurface.Name = "rbSurface"
        Me.rbSurface.TabStop = True
        Me.rbSurface.UseVisualStyleBackColor = True
        '
        'rbArticle
        '
        resources.ApplyResources(Me.rbArticle, "rbArticle")
        Me.rbArticle.Name = "rbArticle"
        Me.rbArticle.TabStop = True
        Me.rbArticle.UseVisualStyleBackColor = True
        '
        'rbDesignation2
        '
        resources.ApplyResources(Me.rbDesignation2, "rbDesignation2")
        Me.rbDesignation2.Name = "rbDesignation2"
        Me.rbDesignation2.TabStop = True
        Me.rbDesignation2.UseVisualStyleBackColor = True
        '
        'rbDesignation1
        '
        resources.ApplyResources(Me.rbDesignation1, "rbDesignation1")
        Me.rbDesignation1.Name = "rbDesignation1"
        Me.rbDesignation1.TabStop = True
        Me.rbDesignation1.UseVisualStyleBackColor = True
        '
        'cbSelectionOnly
        '
        resources.ApplyResources(Me.cbSelectionOnly, "cbSelectionOnly")
        Me.cbSelectionOnly.Name = "cbSelectionOnly"
        Me.cbSelectionOnly.UseVisualStyleBackColor = True
        '
        'tbReplace
        '
        resources.ApplyResources(Me.tbReplace, "tbReplace")
        Me.tbReplace.Name = "tbReplace"
        '
        'lblReplace
        '
        resources.ApplyResources(Me.lblReplace, "lblReplace")
        Me.lblReplace.Name = "lblReplace"
        '
        'btnSearch
        '
        resources.ApplyResources(Me.btnSearch, "btnSearch")
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnReplace
        '
        resources.ApplyResources(Me.btnReplace, "btnReplace")
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        resources.ApplyResources(Me.btnClose, "btnClose")
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Name = "btnClose"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblTo
        '
        resources.ApplyResources(Me.lblTo, "lblTo")
        Me.lblTo.Name = "lblTo"
        Me.HelpProvider1.SetShowHelp(Me.lblTo, CType(resources.GetObject("lblTo.ShowHelp"), Boolean))
        '
        'cbGreen
        '
        resources.ApplyResources(Me.cbGreen, "cbGreen")
        Me.cbGreen.BackColor = System.Drawing.Color.PaleGreen
        Me.cbGreen.Name = "cbGreen"
        Me.HelpProvider1.SetShowHelp(Me.cbGreen, CType(resources.GetObject("cbGreen.ShowHelp"), Boolean))
        Me.cbGreen.UseVisualStyleBackColor = False
        '
        'cbBlue
        '
        resources.ApplyResources(Me.cbBlue, "cbBlue")
        Me.cbBlue.BackColor = System.Drawing.Color.LightSteelBlue
        Me.cbBlue.Name = "cbBlue"
        Me.HelpProvider1.SetShowHelp(Me.cbBlue, CType(resources.GetObject("cbBlue.ShowHelp"), Boolean))
        Me.cbBlue.UseVisualStyleBackColor = False
        '
        'cbYellow
        '
        resources.ApplyResources(Me.cbYellow, "cbYellow")
        Me.cbYellow.BackColor = System.Drawing.Color.Yellow
        Me.cbYellow.Name = "cbYellow"
        Me.HelpProvider1.SetShowHelp(Me.cbYellow, CType(resources.GetObject("cbYellow.ShowHelp"), Boolean))
        Me.cbYellow.UseVisualStyleBackColor = False
        '
        'cbOrange
        '
        resources.ApplyResources(Me.cbOrange, "cbOrange")
        Me.cbOrange.BackColor = System.Drawing.Color.DarkOrange
        Me.cbOrange.Name = "cbOrange"
        Me.HelpProvider1.SetShowHelp(Me.cbOrange, CType(resources.GetObject("cbOrange.ShowHelp"), Boolean))
        Me.cbOrange.UseVisualStyleBackColor = False
        '
        'cbPink
        '
        resources.ApplyResources(Me.cbPink, "cbPink")
        Me.cbPink.BackColor = System.Drawing.Color.Orchid
        Me.cbPink.Name = "cbPink"
        Me.HelpProvider1.SetShowHelp(Me.cbPink, CType(resources.GetObject("cbPink.ShowHelp"), Boolean))
        Me.cbPink.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Image = My.Resources.Resources.SearchReplace
        Me.lblTitle.Name = "lblTitle"
        Me.HelpProvider1.SetShowHelp(Me.lblTitle, CType(resources.GetObject("lblTitle.ShowHelp"), Boolean))
        '
        'lblResult
        '
        resources.ApplyResources(Me.lblResult, "lblResult")
        Me.lblResult.ForeColor = System.Drawing.Color.SteelBlue
        Me.lblResult.Name = "lblResult"
        Me.HelpProvider1.SetShowHelp(Me.lblResult, CType(resources.GetObject("lblResult.ShowHelp"), Boolean))
        '
        'dtpFrom
        '
        resources.ApplyResources(Me.dtpFrom, "dtpFrom")
        Me.dtpFrom.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpFrom.Name = "dtpFrom"
        '
        'dtpTo
        '
        resources.ApplyResources(Me.dtpTo, "dtpTo")
        Me.dtpTo.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpTo.Name = "dtpTo"
        '
        'gbOrderDate
        '
        Me.gbOrderDate.Controls.Add(Me.lblTo)
        Me.gbOrderDate.Controls.Add(Me.lblFrom)
        Me.gbOrderDate.Controls.Add(Me.dtpTo)
        Me.gbOrderDate.Controls.Add(Me.dtpFrom)
        resources.ApplyResources(Me.gbOrderDate, "gbOrderDate")
        Me.gbOrderDate.Name = "gbOrderDate"
        Me.gbOrderDate.TabStop = False
        '
        'lblFrom
        '
        resources.ApplyResources(Me.lblFrom, "lblFrom")
        Me.lblFrom.Name = "lblFrom"
        '
        'gbColors
        '
        Me.gbColors.Controls.Add(Me.cbPink)
        Me.gbColors.Controls.Add(Me.cbOrange)
        Me.gbColors.Controls.Add(Me.cbYellow)
        Me.gbColors.Controls.Add(Me.cbBlue)
        Me.gbColors.Controls.Add(Me.cbGreen)
        Me.gbColors.Controls.Add(Me.cbRed)
        resources.ApplyResources(Me.gbColors, "gbColors")
        Me.gbColors.Name = "gbColors"
        Me.gbColors.TabStop = False
        '
        'cbRed
        '
        resources.ApplyResources(Me.cbRed, "cbRed")
        Me.cbRed.BackColor = System.Drawing.Color.LightSalmon
        Me.cbRed.Name = "cbRed"
        Me.cbRed.UseVisualStyleBackColor = False
        '
        'frmSearchReplace
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.gbColors)
        Me.Controls.Add(Me.gbOrderDate)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnReplace)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.tbReplace)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.lblReplace)
        Me.Controls.Add(Me.cbSelectionOnly)
        Me.Controls.Add(Me.gbSearchContext)
        Me.Controls.Add(Me.tbSearchString)
        Me.Controls.Add(Me.lblSearchString)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearchReplace"
        Me.HelpProvider1.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowInTaskbar = False
        Me.gbSearchContext.ResumeLayout(False)
        Me.gbSearchContext.PerformLayout()
        Me.gbOrderDate.ResumeLayout(False)
        Me.gbOrderDate.PerformLayout()
        Me.gbColors.ResumeLayout(False)
        Me.gbColors.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSearchString As System.Windows.Forms.Label
    Friend WithEvents tbSearchString As System.Windows.Forms.TextBox
    Friend WithEvents gbSearchContext As System.Windows.Forms.GroupBox
    Friend WithEvents rbDesignation1 As System.Windows.Forms.RadioButton
    Friend WithEvents cbSelectionOnly As System.Windows.Forms.CheckBox
    Friend WithEvents rbLengthA As System.Windows.Forms.RadioButton
    Friend WithEvents rbSurface As System.Windows.Forms.RadioButton
    Friend WithEvents rbArticle As System.Windows.Forms.RadioButton
    Friend WithEvents rbDesignation2 As System.Windows.Forms.RadioButton
    Friend WithEvents tbReplace As System.Windows.Forms.TextBox
    Friend WithEvents lblReplace As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnReplace As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents rbLengthB As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents rbOrgNr As System.Windows.Forms.RadioButton
    Friend WithEvents rbEMarking As System.Windows.Forms.RadioButton
    Friend WithEvents rbMMarkingC As System.Windows.Forms.RadioButton
    Friend WithEvents rbMMarkingK As System.Windows.Forms.RadioButton
    Friend WithEvents rbOrderNr As System.Windows.Forms.RadioButton
    Friend WithEvents rbOrderDate As System.Windows.Forms.RadioButton
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbOrderDate As System.Windows.Forms.GroupBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents rbTeilung As System.Windows.Forms.RadioButton
    Friend WithEvents rbColor As System.Windows.Forms.RadioButton
    Friend WithEvents gbColors As System.Windows.Forms.GroupBox
    Friend WithEvents cbPink As System.Windows.Forms.CheckBox
    Friend WithEvents cbOrange As System.Windows.Forms.CheckBox
    Friend WithEvents cbYellow As System.Windows.Forms.CheckBox
    Friend WithEvents cbBlue As System.Windows.Forms.CheckBox
    Friend WithEvents cbGreen As System.Windows.Forms.CheckBox
    Friend WithEvents cbRed As System.Windows.Forms.CheckBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents rbBracket As System.Windows.Forms.RadioButton
    Friend WithEvents rbOrigin As System.Windows.Forms.RadioButton
End Class
