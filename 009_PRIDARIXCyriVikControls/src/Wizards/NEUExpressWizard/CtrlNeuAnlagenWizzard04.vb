' A wizard step where the user chooses an article kind, a start variant and lengths; on leaving
' the step it turns those choices into an article string stored in the shared wizard context.
' LoadControl uses the first AnlagenKopf row's AnlagenSystem to fill the knob images and dropdown
' and to enable the variant buttons. The product CheckedChanged handler then fills in defaults,
' and UnloadControl reads the controls to compose ArtikelString. All steps share the context
' object stored in MyBase.Context under "NEUExpressContext".
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.AdvancedControls

Namespace Wizards.NEUExpressWizard
    Public Class CtrlNeuAnlagenWizzard04

        Inherits PRIDARIX.CyriVik.AdvancedControls.WizardControl


        Public Overrides Sub LoadControl(ByVal parentCtrl As AdvancedControls.WizardForm)
            MyBase.LoadControl(parentCtrl)
            KnaufImaList.Images.Clear()
            ' Holds one entry for RW6. Otherwise it is replaced below with an array sized to the
            ' image count, so dropdown item i always matches image i, which the DrawItem handler
            ' depends on.
            Dim tmpItems As String() = New String(0) {}
            If Me.InstallContext.Order.AnlagenKopf(0).AnlagenSystem = "RW6" Then
                KnaufImaList.Images.Add(My.Resources.KNF_95, Color.Transparent)
                tmpItems(0) = "95"
            Else
                KnaufImaList.Images.Add(My.Resources.KNF_2MV, Color.Transparent)
                KnaufImaList.Images.Add(My.Resources.KNF_2MP, Color.Transparent)
                KnaufImaList.Images.Add(My.Resources.KNF_2MG, Color.Transparent)
                KnaufImaList.Images.Add(My.Resources.KNF_91MV, Color.Transparent)
                KnaufImaList.Images.Add(My.Resources.KNF_1F1, Color.Transparent)
                KnaufImaList.Images.Add(My.Resources.KNF_1F2, Color.Transparent)
                KnaufImaList.Images.Add(My.Resources.KNF_9F1, Color.Transparent)
                KnaufImaList.Images.Add(My.Resources.KNF_9F2, Color.Transparent)

                tmpItems = New String(KnaufImaList.Images.Count - 1) {}
                tmpItems(0) = "2MV"
                tmpItems(1) = "2MP"
                tmpItems(2) = "2MG"
                tmpItems(3) = "91MV"
                tmpItems(4) = "1F1"
                tmpItems(5) = "1F2"
                tmpItems(6) = "9F1"
                tmpItems(7) = "9F2"
            End If


            ' Each variant is enabled only for the listed systems. SK6 enables MV, MG and MP, D11
            ' enables MP and CS, RW6 enables only MV, and any other system enables none.
            rbMV.Enabled = New String() {"SK6", "RW6"}.Contains(Me.InstallContext.Order.AnlagenKopf(0).AnlagenSystem)
            rbMG.Enabled = New String() {"SK6"}.Contains(Me.InstallContext.Order.AnlagenKopf(0).AnlagenSystem)
            rbMP.Enabled = New String() {"SK6", "D11"}.Contains(Me.InstallContext.Order.AnlagenKopf(0).AnlagenSystem)
            rbCS.Enabled = New String() {"D11"}.Contains(Me.InstallContext.Order.AnlagenKopf(0).AnlagenSystem)

            drbxKNF.Items.Clear()
            drbxKNF.Items.AddRange(tmpItems)
            drbxKNF.DropDownStyle = ComboBoxStyle.DropDownList

            ' Items are owner-drawn as images, so each row takes the image height, the box is 20
            ' pixels wider than an image, and every item fits in the drop-down without scrolling.
            drbxKNF.DrawMode = DrawMode.OwnerDrawVariable
            drbxKNF.ItemHeight = KnaufImaList.ImageSize.Height
            drbxKNF.Width = KnaufImaList.ImageSize.Width + 20
            drbxKNF.MaxDropDownItems = KnaufImaList.Images.Count

            ' Each load starts with no article selected, whatever the user chose on an earlier
            ' visit.
            rbNoArticle.Checked = True
        End Sub

        ''' <summary>
        ''' Casts the stored entry directly and creates nothing, unlike GetContext, so it relies on
        ''' an earlier step having stored the context.
        ''' </summary>
        Private ReadOnly Property InstallContext As CtrlNeuAnlagenWizzard01.NeuExpressContext
            Get
                Return CType(MyBase.Context("NEUExpressContext"), CtrlNeuAnlagenWizzard01.NeuExpressContext)
            End Get
        End Property


        Public Overrides ReadOnly Property StepDescription As String
            Get
                Return PRIDARIX.CyriVik.Localisation.Properties.Resources.NeuExpress_Step4_Title
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonNextEnabled As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonBackEnabled As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property ButtonNextCaption As String
            Get
                Return PRIDARIX.CyriVik.Localisation.Properties.Resources.Buttons_Next
            End Get
        End Property

        ''' <summary>
        ''' Runs when any of the three product buttons changes, including when one is unchecked.
        ''' Controls are reset to their enabled state first, and each branch then narrows them.
        ''' Default lengths are 30, or 31 for D11. The default knob is "95" for RW6 and "2MV"
        ''' otherwise, and each value is an item LoadControl adds for that system.
        ''' </summary>
        Private Sub rbProducts_CheckedChanged(sender As Object, e As EventArgs) Handles rbHZ.CheckedChanged, rbDZ.CheckedChanged, rbKNF.CheckedChanged
            Dim defaultLValue As Integer = 30
            Dim defaultKNFValue As String = "2MV"
            Dim tmpContext As CtrlNeuAnlagenWizzard01.NeuExpressContext = GetContext()
            If tmpContext.Order.AnlagenKopf(0).AnlagenSystem = "D11" Then
                defaultLValue = 31
            End If
            'RW6
            If tmpContext.Order.AnlagenKopf(0).AnlagenSystem = "RW6" Then
                defaultKNFValue = "95"
            End If
            grbxOF.Enabled = True
            grbxL.Enabled = True
            txtbxLB.Enabled = True
            grbxKNF.Visible = False
            lblKNF.Visible = False

            If rbNoArticle.Checked Then
                rbMG.Checked = False
                rbMV.Checked = False
                rbMP.Checked = False
                rbCS.Checked = False
                txtbxLA.Text = ""
                txtbxLB.Text = ""
                grbxOF.Enabled = False
                grbxL.Enabled = False
            ElseIf rbDZ.Checked Then
                CheckDefaultVariant()
                txtbxLA.Text = defaultLValue.ToString()
                txtbxLB.Text = defaultLValue.ToString()
            ElseIf rbKNF.Checked Then
                grbxKNF.Visible = True
                lblKNF.Visible = True
                CheckDefaultVariant()
                txtbxLA.Text = defaultLValue.ToString()
                txtbxLB.Text = defaultLValue.ToString()
                ' Items are plain strings, so selecting by value finds the matching entry.
                drbxKNF.SelectedItem = defaultKNFValue
            ElseIf rbHZ.Checked Then
                ' This product uses only the first length, so the second is disabled and cleared.
                txtbxLB.Enabled = False
                txtbxLB.Text = ""
                CheckDefaultVariant()
                txtbxLA.Text = defaultLValue.ToString()
            End If
        End Sub

        ''' <summary>
        ''' Prefers MV, then MP. For D11 this picks MP and for RW6 MV. For a system with neither
        ''' enabled, the current choice is left unchanged.
        ''' </summary>
        Private Sub CheckDefaultVariant()
            If rbMV.Enabled Then
                rbMV.Checked = True
            ElseIf rbMP.Enabled Then
                rbMP.Checked = True
            End If
        End Sub

        Private Sub cbxKNF_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles drbxKNF.DrawItem
            If e.Index <> -1 Then
                ' Draws only the image at the row's top-left corner; no item text is drawn.
                e.Graphics.DrawImage(KnaufImaList.Images.Item(e.Index), e.Bounds.Left, e.Bounds.Top)
                e.Graphics.DrawImage(KnaufImaList.Images.Item(e.Index), e.Bounds.Left, e.Bounds.Top)
                e.DrawFocusRectangle()
            End If

        End Sub

        Private Sub txtbxLA_TextChanged(sender As Object, e As EventArgs) Handles txtbxLA.TextChanged
            ' A nonzero length counts as True. Clearing invalid text raises TextChanged again, and
            ' that call stops here because the text is now empty.
            If txtbxLA.Text.Length Then
                If Not IsNumeric(txtbxLA.Text) Then
                    txtbxLA.Text = ""
                End If
            End If
        End Sub

        Private Sub txtbxLB_TextChanged(sender As Object, e As EventArgs) Handles txtbxLB.TextChanged
            If txtbxLB.Text.Length Then
                If Not IsNumeric(txtbxLB.Text) Then
                    txtbxLB.Text = ""
                End If
            End If
        End Sub

        ''' <summary>
        ''' Creates and stores a new context when the key is missing or holds Nothing, so later
        ''' steps see the same instance.
        ''' </summary>
        Private Function GetContext() As CtrlNeuAnlagenWizzard01.NeuExpressContext
            Dim tmpContext As CtrlNeuAnlagenWizzard01.NeuExpressContext = Nothing
            If MyBase.Context.ContainsKey("NEUExpressContext") Then
                tmpContext = CType(MyBase.Context("NEUExpressContext"), CtrlNeuAnlagenWizzard01.NeuExpressContext)
            End If
            If tmpContext Is Nothing Then
                tmpContext = New CtrlNeuAnlagenWizzard01.NeuExpressContext()
                MyBase.Context("NEUExpressContext") = tmpContext
            End If
            Return tmpContext
        End Function

        ''' <summary>
        ''' Example: SK6 with product DZ, variant MV and lengths 30 and 30 gives
        ''' "Z531,OF=MV,L=30/30". RW6 with product KNF, knob 95 and lengths 30 and 30 gives
        ''' "H534,OF=MV,L=30/30,KNF=95". If no article is chosen, the string is empty.
        ''' </summary>
        Public Overrides Function UnloadControl() As Boolean
            Dim tmpContext As CtrlNeuAnlagenWizzard01.NeuExpressContext = Me.GetContext()

            Dim tmpAK As DsAuftrag.AnlagenKopfRow = tmpContext.Order.AnlagenKopf(0)

            If Me.rbNoArticle.Checked Then
                tmpContext.ArtikelString = ""
            Else
                Dim anlageTypeStr As String = ""
                Dim ProduktFamiliumStr As String
                Dim startModellStr As String
                Dim LangeStr As String


                ' Any other system leaves the prefix empty.
                Select Case tmpAK.AnlagenSystem
                    Case "D11"
                        anlageTypeStr = "G"
                    Case "SK6"
                        anlageTypeStr = "Z"
                    Case "RW6"
                        anlageTypeStr = "H"
                End Select

                ProduktFamiliumStr = ""
                Dim KNFStr As String = ""
                If Me.rbDZ.Checked Then
                    ProduktFamiliumStr = "531"
                ElseIf Me.rbHZ.Checked Then
                    ProduktFamiliumStr = "532"
                ElseIf Me.rbKNF.Checked Then
                    ProduktFamiliumStr = "534"
                    ' Expects an item to be selected. The checked handler sets a default when KNF
                    ' is chosen.
                    KNFStr = Me.drbxKNF.SelectedItem.ToString()
                End If

                startModellStr = ""
                If Me.rbMV.Checked Then
                    startModellStr = "MV"
                ElseIf Me.rbMP.Checked Then
                    startModellStr = "MP"
                ElseIf Me.rbMG.Checked Then
                    startModellStr = "MG"
                ElseIf Me.rbCS.Checked Then
                    startModellStr = "CS"
                End If

                ' The first length goes before the slash and the second after it. Trimming
                ' afterwards drops an unused side: only the first length 30 gives "30/", which
                ' becomes "30". Only the second gives "/30", which becomes "30". Both empty gives
                ' "".
                LangeStr = "/"
                If Me.txtbxLA.Text.Length AndAlso IsNumeric(Me.txtbxLA.Text) Then
                    LangeStr = Me.txtbxLA.Text & LangeStr
                End If

                If Me.txtbxLB.Text.Length AndAlso IsNumeric(Me.txtbxLB.Text) Then
                    LangeStr += Me.txtbxLB.Text
                End If

                'Wenn z.B. L="30/" dann letzen Schrägstrich entfernen , wenn L="30/30" - die Froumel beibehalten
                LangeStr = LangeStr.Trim("/"c)

                tmpContext.ArtikelString = String.Format("{0}{1},OF={2},L={3}", anlageTypeStr, ProduktFamiliumStr, startModellStr, LangeStr)

                ' The KNF part is appended only for the knob product, because KNFStr stays empty
                ' otherwise.
                If KNFStr.Length > 0 Then
                    tmpContext.ArtikelString &= String.Format(",KNF={0}", KNFStr)
                End If
            End If

            ' The base class decides whether the wizard may leave this step.
            Return MyBase.UnloadControl()

        End Function

    End Class
End Namespace
