' Second step of a wizard that edits a context object stored under the key "NEUExpressContext" in
' the wizard's Context dictionary. LoadControl copies the stored counts and flags into the
' controls, then picks the picture, labels and group-box positions by the installation type code.
' UnloadControl writes the control values back and may rewrite the type code. The Next button
' depends on both counts being positive, and changes to either count raise a status notification
' so the wizard can re-query it. Clicks on labels work as shortcuts that raise a count by one or
' toggle a checkbox or the radio choice.
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Localisation
Namespace Wizards.NEUExpressWizard
Public Class CtrlNeuAnlagenWizzard02
    Inherits WizardControl

    Public Overrides Sub LoadControl(parentCtrl As AdvancedControls.WizardForm)
        MyBase.LoadControl(parentCtrl)
        'aktuellen Kontext übernehmenen
        Dim ctxt As CtrlNeuAnlagenWizzard01.NeuExpressContext = InstallContext
        ' The limit of 100 is set before Value is assigned, so stored group counts up to 100 are
        ' accepted here; the "H" case may lower it afterwards.
        nbxNoOfGroups.Maximum = 100
        nbxNoOfGroups.Value = ctxt.AnzGruppen
        nbxNoOfCyl.Value = ctxt.AnzZylProGruppe
        cbxCCperGroup.Checked = ctxt.ZZperGroup
        cbxCommonCC.Checked = ctxt.ZZforAll
        ' Hidden by default; only the "KHZ"/"ZUE" case shows this group again.
        grbxZUE.Visible = False
        nbxNoOfGroups.Focus()
        Select Case ctxt.AnlagenArt
            Case "GH"
                picbxAnlArt.Image = My.Resources.AnlagenStruktur_GH
                lblInstType.Text = Properties.Resources.AnlagenArt_GHS
                grbxNoOfGroups.Location = New Point(370, 110)
                grbxNoOfCyl.Location = New Point(370, 200)
                grbxCCperGroup.Location = New Point(370, 350)
                grbxCommonCC.Location = New Point(370, 450)
                lblNoOfGroups.Text = Properties.Resources.NeuExpress_Step2_NoOfGroups
                lblNoOfCyl.Text = Properties.Resources.NeuExpress_Step2_NoOfCylindersPerGroup
                grbxCCperGroup.Visible = True

            Case "H"
                picbxAnlArt.Image = My.Resources.AnlagenStruktur_H
                lblInstType.Text = Properties.Resources.AnlagenArt_HS
                grbxNoOfGroups.Location = New Point(370, 60)
                grbxNoOfCyl.Location = New Point(370, 200)
                grbxCommonCC.Location = New Point(370, 400)
                lblNoOfGroups.Text = Properties.Resources.NeuExpress_Step2_NoOfMains
                lblNoOfCyl.Text = Properties.Resources.NeuExpress_Step2_NoOfCylinders
                grbxCCperGroup.Visible = False
                ' The limit drops to 5 only if the stored count already fits. For example, a
                ' stored 8 keeps the limit of 100, so the current value never exceeds Maximum.
                If ctxt.AnzGruppen <= 5 Then
                    nbxNoOfGroups.Maximum = 5
                End If

            Case "KHZ", "ZUE"
                picbxAnlArt.Image = My.Resources.AnlagenStruktur_KHZ
                lblInstType.Text = Properties.Resources.AnlagenArt_KHZ
                grbxNoOfGroups.Location = New Point(370, 290)
                grbxNoOfCyl.Location = New Point(370, 150)
                grbxCommonCC.Location = New Point(370, 370)
                lblNoOfGroups.Text = Properties.Resources.NeuExpress_Step2_NoOfGroups
                lblNoOfCyl.Text = Properties.Resources.NeuExpress_Step2_NoOfCylindersPerGroup
                ' For these types the per-group checkbox is forced on and hidden, overriding the
                ' stored flag. UnloadControl therefore saves ZZperGroup as True.
                cbxCCperGroup.Checked = True
                grbxCCperGroup.Visible = False
                ' The radio choice mirrors the current type code; UnloadControl maps it back to a
                ' code.
                If ctxt.AnlagenArt = "KHZ" Then rbAllCylinders.Checked = True Else rbOnlyCC.Checked = True
                grbxZUE.Visible = True
                grbxZUE.Location = New Point(370, 40)

            Case "Z"
                picbxAnlArt.Image = My.Resources.AnlagenStruktur_ZZ
                lblInstType.Text = Properties.Resources.AnlagenArt_Z
                grbxNoOfGroups.Location = New Point(370, 230)
                grbxNoOfCyl.Location = New Point(370, 65)
                grbxCommonCC.Location = New Point(370, 310)
                lblNoOfGroups.Text = Properties.Resources.NeuExpress_Step2_NoOfGroups
                lblNoOfCyl.Text = Properties.Resources.NeuExpress_Step2_NoOfCylindersPerGroup
                cbxCCperGroup.Checked = True
                grbxCCperGroup.Visible = False

        End Select
    End Sub

    Private ReadOnly Property InstallContext As CtrlNeuAnlagenWizzard01.NeuExpressContext
        Get
            Return Me.Context.Item("NEUExpressContext")
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription As String
        Get
            Return Properties.Resources.NeuExpress_Step2_Title
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextEnabled As Boolean
        Get
            ' For example, 3 groups and 0 cylinders gives False and disables Next.
            Return (nbxNoOfCyl.Value > 0) And (nbxNoOfGroups.Value > 0)
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption As String
        Get
            Return Properties.Resources.Buttons_Next
        End Get
    End Property

    Public Overrides Function UnloadControl() As Boolean
        ' GetContext creates and stores a new context if none is present or the entry is Nothing.
        Dim ctxt As CtrlNeuAnlagenWizzard01.NeuExpressContext = GetContext()
        ctxt.AnzGruppen = nbxNoOfGroups.Value
        ctxt.AnzZylProGruppe = nbxNoOfCyl.Value
        ctxt.ZZforAll = cbxCommonCC.Checked
        ctxt.ZZperGroup = cbxCCperGroup.Checked
        ' Only the "KHZ" and "ZUE" types are rewritten from the all-cylinders choice. Otherwise
        ' AnlagenArt keeps its current value.
        If ctxt.AnlagenArt = "KHZ" OrElse ctxt.AnlagenArt = "ZUE" Then
            ' For example, a "ZUE" installation with the all-cylinders radio checked is saved as
            ' "KHZ".
            ctxt.AnlagenArt = If(rbAllCylinders.Checked, "KHZ", "ZUE")
        End If
        Return MyBase.UnloadControl
    End Function


    Private Function GetContext() As CtrlNeuAnlagenWizzard01.NeuExpressContext
        Dim ctxt As CtrlNeuAnlagenWizzard01.NeuExpressContext = Nothing
        ' The key is checked first so a missing entry leads to creation instead of a lookup on an
        ' absent key.
        If Me.Context.ContainsKey("NEUExpressContext") Then
            ctxt = Me.Context.Item("NEUExpressContext")
        End If
        If ctxt Is Nothing Then
            ctxt = New CtrlNeuAnlagenWizzard01.NeuExpressContext()
            Me.Context.Item("NEUExpressContext") = ctxt
        End If
        Return ctxt
    End Function

    Private Sub nbx_ValueChanged(sender As Object, e As EventArgs) Handles nbxNoOfGroups.ValueChanged, nbxNoOfCyl.ValueChanged
        ' Lets the wizard re-evaluate ButtonNextEnabled after each change of either count.
        OnStatusChanged(EventArgs.Empty)
    End Sub

    Private Sub lblNoOfGroups_Click(sender As Object, e As EventArgs) Handles lblNoOfGroups.Click, lblDescrNoOfGroups.Click
        ' The increment stops at Maximum instead of wrapping around or exceeding it.
        If nbxNoOfGroups.Value < nbxNoOfGroups.Maximum Then
            nbxNoOfGroups.Value += 1
        End If
    End Sub

    Private Sub lblNoOfCyl_Click(sender As Object, e As EventArgs) Handles lblNoOfCyl.Click, lblDescrNoOfCyl.Click
        ' Same capped increment as for the group count, using this box's own Maximum.
        If nbxNoOfCyl.Value < nbxNoOfCyl.Maximum Then
            nbxNoOfCyl.Value += 1
        End If
    End Sub

    Private Sub lblCCperGroup_Click(sender As Object, e As EventArgs) Handles lblCCperGroup.Click, lblDescrCCperGroup.Click
        cbxCCperGroup.Checked = Not cbxCCperGroup.Checked
    End Sub

    Private Sub lblCommonCC_Click(sender As Object, e As EventArgs) Handles lblCommonCC.Click, lblDescrCommonCC.Click
        cbxCommonCC.Checked = Not cbxCommonCC.Checked
    End Sub

    Private Sub lblZUE_Click(sender As Object, e As EventArgs) Handles lblZUE.Click
        ' Switches to the other of the two radio buttons.
        If rbAllCylinders.Checked Then rbOnlyCC.Checked = True Else rbAllCylinders.Checked = True
    End Sub
End Class
End Namespace
