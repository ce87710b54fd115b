' One step of a new-installation wizard: the user picks one locking platform from eight radio
' buttons, sees its picture, and on leaving writes matching system and profile codes into the
' order's installation header row. Both the load and unload paths read the same context object,
' stored under the key "NEUExpressContext" in the wizard's Context collection. LoadControl reads
' it through InstallContext, which expects the entry to exist already. UnloadControl uses
' GetContext, which creates the entry when it is missing.
Imports PRIDARIX.CyriVik.AdvancedControls
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Controls.Wizards.NEUExpressWizard.CtrlNeuAnlagenWizzard01
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.DataAccessLayer

Namespace Wizards.NEUExpressWizard
    Public Class CtrlNeuAnlagenWizzard03
        Inherits WizardControl

#Region "API"

        ''' <summary>
        ''' Loads the actual control.
        ''' </summary>
        ''' <param name="parentCtrl">The instance of the <b>parent</b> control.</param>
        Public Overrides Sub LoadControl(ByVal parentCtrl As WizardForm)
            ' The base class loads first, so that Context is available before InstallContext is
            ' read.
            MyBase.LoadControl(parentCtrl)
            'im Fahrzeugbau keine Profilzylinder
            With Me.InstallContext
                ' With SVA set, five of the options are disabled, while rbSK6VectorRib and rbRW6
                ' stay available in every case.
                Me.rbD11Protec2.Enabled = Not .SVA
                Me.rbSK6VectorRibExtra.Enabled = Not .SVA
                Me.rbRadienProfile.Enabled = Not .SVA
                Me.rbRadienProfileExtra.Enabled = Not .SVA
                Me.rbRadienProfileSW.Enabled = Not .SVA
                ' rbSK6SW is also disabled for installation types Z, ZUE and KHZ, even without
                ' SVA.
                Me.rbSK6SW.Enabled = Not .SVA AndAlso Not {"Z", "ZUE", "KHZ"}.Contains(.AnlagenArt)
            End With
        End Sub

#End Region

        ''' <summary>
        ''' Returns the Installcontext out of the collection.
        ''' </summary>
        Private ReadOnly Property InstallContext() As NeuExpressContext
            Get
                Return DirectCast(Me.Context.Item("NEUExpressContext"), NeuExpressContext)
            End Get
        End Property

        ''' <summary>
        ''' Description of the step. This text is shown in the header of the wizard.
        ''' </summary>
        Public Overrides ReadOnly Property StepDescription() As String
            Get
                Return Resources.NeuExpress_Step3_Title
            End Get
        End Property


        ''' <summary>
        ''' If true then the Next Button is enabled
        ''' </summary>
        Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
            Get
                ' Next is enabled once a platform is chosen.
                Return Me.rbD11Protec2.Checked OrElse Me.rbSK6SW.Checked OrElse Me.rbSK6VectorRib.Checked OrElse Me.rbSK6VectorRibExtra.Checked OrElse Me.rbRW6.Checked OrElse Me.rbRadienProfile.Checked OrElse Me.rbRadienProfileExtra.Checked OrElse Me.rbRadienProfileSW.Checked
            End Get
        End Property

        ''' <summary>
        ''' Localized caption of the next Button
        ''' </summary>
        Public Overrides ReadOnly Property ButtonNextCaption() As String
            Get
                Return Resources.Buttons_Next
            End Get
        End Property

        ''' <summary>
        ''' A single handler serves all eight buttons, so it also runs for the button being
        ''' unchecked. The If chain shows the first checked button in this fixed order, and the
        ''' picture stays unchanged if none is checked.
        ''' </summary>
        Private Sub rbPlatforms_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSK6SW.CheckedChanged, rbSK6VectorRibExtra.CheckedChanged, rbSK6VectorRib.CheckedChanged, rbRW6.CheckedChanged, rbRadienProfileSW.CheckedChanged, rbRadienProfileExtra.CheckedChanged, rbRadienProfile.CheckedChanged, rbD11Protec2.CheckedChanged
            If Me.rbD11Protec2.Checked Then
                Me.picbxPlatform.Image = My.Resources.BELDERIA_PROTEC2
            ElseIf Me.rbSK6SW.Checked Then
                Me.picbxPlatform.Image = My.Resources.SK6_Undercut_Sperrw_Extra_Code
            ElseIf Me.rbSK6VectorRib.Checked Then
                Me.picbxPlatform.Image = My.Resources.SK6_Vectorprofil_Rippe
            ElseIf Me.rbSK6VectorRibExtra.Checked Then
                Me.picbxPlatform.Image = My.Resources.SK6_Vectorprofil_Rippe_Extra
            ElseIf Me.rbRW6.Checked Then
                Me.picbxPlatform.Image = My.Resources.RW6_Wendeschlüsselprofil
            ElseIf Me.rbRadienProfile.Checked Then
                Me.picbxPlatform.Image = My.Resources.SK6_Radienprofil
            ElseIf Me.rbRadienProfileExtra.Checked Then
                Me.picbxPlatform.Image = My.Resources.SK6_RadienprofilExtra
            ElseIf Me.rbRadienProfileSW.Checked Then
                Me.picbxPlatform.Image = My.Resources.SK6_RadienProfilSperrwelle
            End If
            ' Raises the status-changed notification after every toggle, so the Next button state
            ' can follow the new selection.
            OnStatusChanged(EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Maps the selected radio button to a pair of AnlagenSystem and ProfilAusfuehrung codes on
        ''' the first AnlagenKopf row. For example, rbRadienProfileSW gives "SK6"/"29" and rbRW6
        ''' gives "RW6"/"24". If nothing is checked, both fields keep whatever the row already held.
        ''' </summary>
        Public Overrides Function UnloadControl() As Boolean
            Dim nec = Me.GetContext()
            Dim ds = nec.Order
            Dim ankr As DsAuftrag.AnlagenKopfRow
            ' Reusing row 0 means coming back to this step overwrites the header instead of adding
            ' a second one.
            If ds.AnlagenKopf.Rows.Count = 0 Then
                ankr = ds.AnlagenKopf.AddNewAnlagenKopfRow()
            Else
                ankr = ds.AnlagenKopf(0)
            End If
            With ankr
                .AnlagenArt = nec.AnlagenArt
                .AnlagenNr = "0"
                ' Reset on every unload, so an SVA flag from an earlier pass through this step
                ' does not survive a change of platform.
                .IsSVA = False
                If Me.rbD11Protec2.Checked Then
                    .AnlagenSystem = "D11"
                    .ProfilAusfuehrung = "21"
                ElseIf Me.rbSK6SW.Checked Then
                    .AnlagenSystem = "SK6"
                    .ProfilAusfuehrung = "19"
                ElseIf Me.rbSK6VectorRib.Checked Then

                    .AnlagenSystem = "SK6"
                    .ProfilAusfuehrung = "25"
                    ' rbSK6VectorRib is the only choice that can mark the header as SVA, and only
                    ' when the context has SVA set.
                    If nec.SVA Then
                        .IsSVA = True
                    End If
                ElseIf Me.rbSK6VectorRibExtra.Checked Then
                    .AnlagenSystem = "SK6"
                    .ProfilAusfuehrung = "26"
                ElseIf Me.rbRW6.Checked Then
                    .AnlagenSystem = "RW6"
                    .ProfilAusfuehrung = "24"
                ElseIf Me.rbRadienProfile.Checked Then
                    .AnlagenSystem = "SK6"
                    .ProfilAusfuehrung = "45"
                ElseIf Me.rbRadienProfileExtra.Checked Then
                    .AnlagenSystem = "SK6"
                    .ProfilAusfuehrung = "46"
                ElseIf Me.rbRadienProfileSW.Checked Then
                    .AnlagenSystem = "SK6"
                    .ProfilAusfuehrung = "29"
                End If
            End With
            ' CalculationOnly is written for every choice; it holds only for an SVA header.
            If ds.AuftragsKopf.Rows.Count > 0 Then
                ' Example: CalculationOnly True with rbRW6 selected gives IsSVA False, so the
                ' order is stored with CalculationOnly False.
                ds.AuftragsKopf(0).CalculationOnly = nec.CalculationOnly AndAlso ankr.IsSVA
            End If
            Return MyBase.UnloadControl
        End Function

        ''' <summary>
        ''' Unlike InstallContext, this covers both a missing key and a stored Nothing by creating a
        ''' new context and storing it. The wizard's other users of the key then share that same
        ''' instance.
        ''' </summary>
        Private Function GetContext() As NeuExpressContext
            Dim Context As NeuExpressContext = Nothing
            If Me.Context.ContainsKey("NEUExpressContext") Then
                Context = DirectCast(Me.Context.Item("NEUExpressContext"), NeuExpressContext)
            End If

            If Context Is Nothing Then
                Context = New NeuExpressContext()
                Me.Context.Item("NEUExpressContext") = Context
            End If

            Return Context
        End Function

    End Class
End Namespace
