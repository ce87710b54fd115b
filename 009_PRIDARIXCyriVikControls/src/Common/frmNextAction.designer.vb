Namespace Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNextAction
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNextAction))
        Me.lblInstNo = New System.Windows.Forms.Label()
        Me.btnOpenLockchart = New System.Windows.Forms.Button()
        Me.btnReorderKeys = New System.Windows.Forms.Button()
        Me.btnReorderCylinder = New System.Windows.Forms.Button()
        Me.btnCreateExtension = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnShowLastOrders = New System.Windows.Forms.Button()
        Me.btnSaveSika = New System.Windows.Forms.Button()
        Me.btnSendSika = New System.Windows.Forms.Button()
        Me.adrObjectadresse = New PRIDARIX.CyriVik.Controls.Common.Address()
        Me.btnAdressSuche = New System.Windows.Forms.Button()
        Me.BtnDeleteAssignment = New System.Windows.Forms.Button()
        Me.prbWaitingForLockchart = New System.Windows.Forms.ProgressBar()
        Me.lblWaitingForLockchart = New System.Windows.Forms.Label()
        Me.lblSikaInfo = New System.Windows.Forms.Label()
        Me.lblSplInfo = New System.Windows.Forms.Label()
        Me.btnDocuOnlyOrder = New System.Windows.Forms.Button()
        Me.btnCliqCloneOrder = New System.Windows.Forms.Button()
        Me.btnCliqReturnAnnonuncement = New System.Windows.Forms.Button()
        Me.pnlActionButtons = New System.Windows.Forms.Panel()
        Me.pnlActionButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInstNo
        '
        resources.ApplyResources(Me.lblInstNo, "lblInstNo")
        Me.lblInstNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblInstNo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblInstNo.Name = "lblInstNo"
        '
        'btnOpenLockchart
        '
        resources.ApplyResources(Me.btnOpenLockchart, "btnOpenLockchart")
        Me.btnOpenLockchart.Name = "btnOpenLockchart"
        Me.btnOpenLockchart.UseVisualStyleBackColor = True
        '
        'btnReorderKeys
        '
        resources.ApplyResources(Me.btnReorderKeys, "btnReorderKeys")
        Me.btnReorderKeys.Name = "btnReorderKeys"
        Me.btnReorderKeys.UseVisualStyleBackColor = True
        '
        'btnReorderCylinder
        '
        resources.ApplyResources(Me.btnReorderCylinder, "btnReorderCylinder")
        Me.btnReorderCylinder.Name = "btnReorderCylinder"
        Me.btnReorderCylinder.UseVisualStyleBackColor = True
        '
        'btnCreateExtension
        '
        resources.ApplyResources(Me.btnCreateExtension, "btnCreateExtension")
        Me.btnCreateExtension.Name = "btnCreateExtension"
        Me.btnCreateExtension.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnShowLastOrders
        '
        resources.ApplyResources(Me.btnShowLastOrders, "btnShowLastOrders")
        Me.btnShowLastOrders.Name = "btnShowLastOrders"
        Me.btnShowLastOrders.UseVisualStyleBackColor = True
        '
        'btnSaveSika
        '
        resources.ApplyResources(Me.btnSaveSika, "btnSaveSika")
        Me.btnSaveSika.Name = "btnSaveSika"
        Me.btnSaveSika.UseVisualStyleBackColor = True
        '
        'btnSendSika
        '
        resources.ApplyResources(Me.btnSendSika, "btnSendSika")
        Me.btnSendSika.Name = "btnSendSika"
        Me.btnSendSika.UseVisualStyleBackColor = True
        '
        'adrObjectadresse
        '
        Me.adrObjectadresse.BackColor = System.Drawing.Color.White
        Me.adrObjectadresse.DataSource = Nothing
        Me.adrObjectadresse.DefaultAddToAddressBook = False
        Me.adrObjectadresse.InternalAddDelete = False
        resources.ApplyResources(Me.adrObjectadresse, "adrObjectadresse")
        Me.adrObjectadresse.Name = "adrObjectadresse"
        Me.adrObjectadresse.ShowDetails = True
        Me.adrObjectadresse.Value = Nothing
        '
        'btnAdressSuche
        '
        resources.ApplyResources(Me.btnAdressSuche, "btnAdressSuche")
        Me.btnAdressSuche.Name = "btnAdressSuche"
        Me.btnAdressSuche.UseVisualStyleBackColor = True
        '
        'BtnDeleteAssignment
        '
        resources.ApplyResources(Me.BtnDeleteAssignment, "BtnDeleteAssignment")
        Me.BtnDeleteAssignment.Name = "BtnDeleteAssignment"
        Me.BtnDeleteAssignment.UseVisualStyleBackColor = True
        '
        'prbWaitingForLockchart
        '
        resources.ApplyResources(Me.prbWaitingForLockchart, "prbWaitingForLockchart")
        Me.prbWaitingForLockchart.Name = "prbWaitingForLockchart"
        '
        'lblWaitingForLockchart
        '
        resources.ApplyResources(Me.lblWaitingForLockchart, "lblWaitingForLockchart")
        Me.lblWaitingForLockchart.Name = "lblWaitingForLockchart"
        '
        'lblSikaInfo
        '
        resources.ApplyResources(Me.lblSikaInfo, "lblSikaInfo")
        Me.lblSikaInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblSikaInfo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblSikaInfo.Name = "lblSikaInfo"
        '
        'lblSplInfo
        '
        resources.ApplyResources(Me.lblSplInfo, "lblSplInfo")
        Me.lblSplInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblSplInfo.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblSplInfo.Name = "lblSplInfo"
        '
        'btnDocuOnlyOrder
        '
        Me.btnDocuOnlyOrder.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.Zange
        resources.ApplyResources(Me.btnDocuOnlyOrder, "btnDocuOnlyOrder")
        Me.btnDocuOnlyOrder.Name = "btnDocuOnlyOrder"
        Me.btnDocuOnlyOrder.UseVisualStyleBackColor = True
        '
        'btnCliqCloneOrder
        '
        Me.btnCliqCloneOrder.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.Cliq_16x16
        resources.ApplyResources(Me.btnCliqCloneOrder, "btnCliqCloneOrder")
        Me.btnCliqCloneOrder.Name = "btnCliqCloneOrder"
        Me.btnCliqCloneOrder.UseVisualStyleBackColor = True
        '
        'btnCliqReturnAnnonuncement
        '
        Me.btnCliqReturnAnnonuncement.Image = Global.PRIDARIX.CyriVik.Controls.My.Resources.Resources.Cliq_16x16
        resources.ApplyResources(Me.btnCliqReturnAnnonuncement, "btnCliqReturnAnnonuncement")
        Me.btnCliqReturnAnnonuncement.Name = "btnCliqReturnAnnonuncement"
        Me.btnCliqReturnAnnonuncement.UseVisualStyleBackColor = True
        '
        'pnlActionButtons
        '
        Me.pnlActionButtons.Controls.Add(Me.btnReorderKeys)
        Me.pnlActionButtons.Controls.Add(Me.btnCliqReturnAnnonuncement)
        Me.pnlActionButtons.Controls.Add(Me.btnOpenLockchart)
        Me.pnlActionButtons.Controls.Add(Me.btnCliqCloneOrder)
        Me.pnlActionButtons.Controls.Add(Me.btnReorderCylinder)
        Me.pnlActionButtons.Controls.Add(Me.btnDocuOnlyOrder)
        Me.pnlActionButtons.Controls.Add(Me.btnCreateExtension)
        Me.pnlActionButtons.Controls.Add(Me.btnShowLastOrders)
        Me.pnlActionButtons.Controls.Add(Me.btnSaveSika)
        Me.pnlActionButtons.Controls.Add(Me.btnSendSika)
        Me.pnlActionButtons.Controls.Add(Me.btnAdressSuche)
        resources.ApplyResources(Me.pnlActionButtons, "pnlActionButtons")
        Me.pnlActionButtons.Name = "pnlActionButtons"
        '
        'frmNextAction
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.pnlActionButtons)
        Me.Controls.Add(Me.lblSplInfo)
        Me.Controls.Add(Me.lblSikaInfo)
        Me.Controls.Add(Me.prbWaitingForLockchart)
        Me.Controls.Add(Me.lblWaitingForLockchart)
        Me.Controls.Add(Me.BtnDeleteAssignment)
        Me.Controls.Add(Me.adrObjectadresse)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblInstNo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNextAction"
        Me.ShowInTaskbar = False
        Me.pnlActionButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblInstNo As System.Windows.Forms.Label
    Friend WithEvents btnOpenLockchart As System.Windows.Forms.Button
    Friend WithEvents btnReorderKeys As System.Windows.Forms.Button
    Friend WithEvents btnReorderCylinder As System.Windows.Forms.Button
    Friend WithEvents btnCreateExtension As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnShowLastOrders As System.Windows.Forms.Button
    Friend WithEvents btnSaveSika As Button
    Friend WithEvents btnSendSika As Button
    Friend WithEvents adrObjectadresse As Address
    Friend WithEvents btnAdressSuche As Button
    Friend WithEvents BtnDeleteAssignment As Button
    Friend WithEvents prbWaitingForLockchart As ProgressBar
    Friend WithEvents lblWaitingForLockchart As Label
    Friend WithEvents lblSikaInfo As Label
    Friend WithEvents lblSplInfo As Label
    Friend WithEvents btnDocuOnlyOrder As Button
    Friend WithEvents btnCliqCloneOrder As Button
    Friend WithEvents btnCliqReturnAnnonuncement As Button
    Friend WithEvents pnlActionButtons As Panel
End Class
End Namespace
