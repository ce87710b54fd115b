' Edits the head of the current order: text fields are bound to the order's head row, the order's
' installations are listed by number, and the selected installation is edited in an installation
' control together with an address control. ActivateControl creates _bsCurOrder over the head
' table and, when that table has rows, binds the fields and the installation list. Save, close and
' deactivation all call EndEdit first, so address choices and typed text reach the rows before the
' base class saves or ClearBindings detaches the controls. _initializing silences the change
' handlers while data sources are swapped. _justAdded marks an installation created by the add
' button: cancelling its edit removes the row, and confirming it may link the order's first
' position to it. The checkbox handlers write the calculation-only, documentation-only and
' scrapping flags straight to the order.
Imports PRIDARIX.CyriVik.Printing
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Common.Common
Imports PRIDARIX.CyriVik.Common.Enums
Partial Public Class MainView_OrderHead
    Inherits MainViewBase


#Region "Priv. Member"

    ''' <summary>
    ''' Created over the head table on each activation, then disposed and set to Nothing on
    ''' deactivation. EndEdit and the delivery-address delete callback cast its Current row to
    ''' AuftragsKopfRow, so both need an active view with a head row.
    ''' </summary>
    Private _bsCurOrder As BindingSource
    ''' <summary>
    ''' Binding source over the order's whole AnlagenKopf table. It is used only to find a row by Id
    ''' when the list selection changes. It is Nothing until InitializeBindings runs, and again
    ''' after deactivation or after the last unconfirmed new installation is cancelled.
    ''' </summary>
    Private _bsCurInstallation As BindingSource
    ''' <summary>
    ''' Row for the current list selection. The selection handler writes the address control back
    ''' into it before switching, and the delete button and the NACE combo act on it.
    ''' </summary>
    Private _curInstallation As DsAuftrag.AnlagenKopfRow
    ''' <summary>
    ''' True while bindings or the list's DataSource are being replaced. The selection, checkbox and
    ''' quote handlers test it so that these reassignments do not write back into rows.
    ''' </summary>
    Private _initializing As Boolean
    ''' <summary>
    ''' Set by the add button and cleared by both edit-end handlers. Only while it is True and the
    ''' row is still in Added state does cancelling delete the row and confirming run the
    ''' first-position linking.
    ''' </summary>
    Private _justAdded As Boolean
    ''' <summary>
    ''' Installation type captured when the installation control enters edit mode; it is reset to
    ''' Keine once changes are persisted.
    ''' </summary>
    Private _previousAnlagenTyp As AnlagenTyp
    ''' <summary>
    ''' White marks a settled checkbox. The light orange error colour marks an unconfirmed scrapping
    ''' or an undecided (Indeterminate) documentation-only state.
    ''' </summary>
    Private ReadOnly _cbxBackColorDefault As Color = Color.White
    Private ReadOnly _cbxBackColorError As Color = Color.FromArgb(255, 224, 192)

#End Region
#Region "Prop."
    Private ReadOnly Property CurrentOrder() As DsAuftrag
        Get
            Return CyriVikContext.CurrentOrder
        End Get
    End Property
    Private ReadOnly Property CurrentHeader() As DsAuftrag.AuftragsKopfRow
        Get
            Return CyriVikContext.CurrentAuftragsKopfRow
        End Get
    End Property
    ''' <summary>
    ''' Negates the context's writeability; it feeds the installation control's read-only flag, the
    ''' add button and the address control.
    ''' </summary>
    Private ReadOnly Property IsReadOnly() As Boolean
        Get
            Return Not CyriVikContext.IsCurrentOrderWriteable
        End Get
    End Property
#End Region
#Region "Ctr."

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

    End Sub
#End Region
#Region "Control Lifecylce"
    ''' <summary>
    ''' One-time setup for each load. Both address controls add and delete their own addresses, and
    ''' they get callbacks that clear the head's or the installation's reference to an address being
    ''' deleted.
    ''' </summary>
    Public Overrides Sub LoadControl()
        MyBase.LoadControl()
        InitializeToolStrip()
        ndtpOrderDate.NullText = Localisation.Properties.Resources.DateTimeNullText
        _justAdded = False
        adrDifferingDeliveryAddress.InternalAddDelete = True
        adrDifferingDeliveryAddress.PrepareDeleteAddress = AddressOf DeleteDifferingAddressReference
        adrObject.InternalAddDelete = True
        adrObject.PrepareDeleteAddress = AddressOf DeleteInstallationAddressReference

        ' Selection changes, and the installation control's persisted, cancelled and edit-mode
        ' events, drive the edit cycle handled further down.
        AddHandler lbInstallations.SelectedIndexChanged, AddressOf OnSelectedInstallationChanged

        AddHandler ctlInstallation.ChangesPersisted, AddressOf ctlInstallation_EditEnded
        AddHandler ctlInstallation.EditCanceled, AddressOf ctlInstallation_EditCanceled
        AddHandler ctlInstallation.ChangedToEditMode, AddressOf ctlInstallation_ChangedToEditMode

        ' The label and the field for a differing customer number are shown only to users who may
        ' create orders for others.
        lblForCustomer.Visible = ContextSecurityHelper.MayCreateOrdersForOthers
        tbForCustomer.Visible = ContextSecurityHelper.MayCreateOrdersForOthers

        tsbExcelExport.Enabled = ContextSecurityHelper.MayExportData

        ' F1 opens the help file's keyword index at the order-head keyword.
        HelpProvider1.HelpNamespace = PRIDARIX.CyriVik.Common.Configuration.CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, Localisation.Properties.Resources.Help_Keyword_Orderhead)
    End Sub
    Public Overrides Sub UnloadControl()
        MyBase.UnloadControl()
    End Sub

#End Region

#Region "View Lifecycle"


    ''' <summary>
    ''' A fresh BindingSource is built on every activation because DeactivateControl disposes the
    ''' previous one.
    ''' </summary>
    Public Overrides Sub ActivateControl()
        MyBase.ActivateControl()
        _bsCurOrder = New BindingSource(CurrentOrder.AuftragsKopf, String.Empty)
        _bsCurInstallation = Nothing
        ' The argument is the Enabled value, so True enables all header inputs.
        DisableControls(True)
        ctlInstallation.OrderType = CurrentHeader.AuftragsArt
        ' The installation control is read-only when the order is not writeable, or when the
        ' order's installation type is VerkaufesVSV.
        ctlInstallation.IsReadOnly = IsReadOnly Or CurrentOrder.AnlagenTyp = AnlagenTyp.VerkaufesVSV
        ctlInstallation.InEditMode = False


        ' An empty head table leaves the fields unbound and _bsCurInstallation Nothing; the
        ' documentation-only checkbox is still refreshed.
        If _bsCurOrder.Count > 0 Then
            InitializeBindings()
        End If

        RefreshDocuOnlyCheckbox()
    End Sub
    ''' <summary>
    ''' EndEdit runs before ClearBindings so that pending text and address choices are stored while
    ''' the controls are still bound. Only then are both binding sources disposed.
    ''' </summary>
    Public Overrides Function DeactivateControl() As Boolean

        If (Not _bsCurOrder Is Nothing AndAlso Not _bsCurOrder.Current Is Nothing) Then
            EndEdit()
        End If

        ClearBindings()

        If (Not _bsCurInstallation Is Nothing) Then
            _bsCurInstallation.Dispose()
            _bsCurInstallation = Nothing
        End If

        ' Not null-checked: deactivation assumes a prior ActivateControl.
        _bsCurOrder.Dispose()
        _bsCurOrder = Nothing

        Return MyBase.DeactivateControl()
    End Function

    ''' <summary>
    ''' Pending edits are pushed into the rows before the base class closes, and possibly saves, the
    ''' order.
    ''' </summary>
    Public Overrides Function CloseCurrentOrder(ByVal allowCancel As Boolean, Optional ByVal save As Boolean = True) As FunctionResult
        EndEdit()
        Return MyBase.CloseCurrentOrder(allowCancel, save)
    End Function

    ''' <summary>
    ''' After the base save, Refresh reloads the view and rebuilds the last-editor label from the
    ''' head row.
    ''' </summary>
    Public Overrides Function SaveCurrentOrder(ByVal force As Boolean, ByVal allowCancel As Boolean) As FunctionResult
        EndEdit()
        Dim res As FunctionResult = MyBase.SaveCurrentOrder(force, allowCancel)
        Refresh()
        Return res
    End Function

    Public Overrides Sub Refresh()
        RefreshView()
        If (Not _bsCurOrder Is Nothing AndAlso Not _bsCurOrder.Current Is Nothing) Then
            ' The editor text comes from the head row's address reached through the
            ' FK_BearbeiterAdresse relation; a missing address yields only the heading line.
            lblEditor.Text = GetBearbeiterString(CType(CType(_bsCurOrder.Current, System.Data.DataRowView).Row, DsAuftrag.AuftragsKopfRow).AuftragsAdressenRowByFK_BearbeiterAdresse)
        End If
    End Sub
#End Region
#Region "Priv. Methods"

    ''' <summary>
    ''' The merge strip is hidden here, and clicks on its items are routed to HandleEvents.
    ''' </summary>
    Private Sub InitializeToolStrip()
        SuspendLayout()
        tsMerge.Visible = False
        tsbDeleteOrder.Image = My.Resources.DeleteSmall_16x16.ToBitmap
        tsbCheckOrder.Image = My.Resources.CheckListTransparent.ToBitmap
        tsbExcelExport.Image = My.Resources.ExcelExport.ToBitmap
        associateEventHandler(tsMerge, AddressOf Me.HandleEvents)
        ResumeLayout()

    End Sub
    ''' <summary>
    ''' Dispatches by the sender's Name, so a ToolStripItem or Button is matched against the tool
    ''' buttons' names. Any other sender type is ignored, and an unmatched name shows the
    ''' not-implemented message.
    ''' </summary>
    Private Sub HandleEvents(ByVal sender As Object, ByVal e As EventArgs)
        Dim senderName As String
        If TypeOf (sender) Is ToolStripItem Then
            senderName = CType(sender, ToolStripItem).Name
        ElseIf TypeOf (sender) Is Button Then
            senderName = CType(sender, Button).Name
        Else
            Exit Sub
        End If
        Select Case senderName
            Case tsbDeleteOrder.Name
                Dim args As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.DeleteCurrentOrder)
                OnMethodInvoked(Me, args)
            ' The parent form runs the order check first. For turbo orders (type read from the
            ' first head row), the turbo feasibility check then fills the display text and sets
            ' the traffic light.
            Case tsbCheckOrder.Name
                Dim args As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.CheckOrder)
                OnMethodInvoked(Me, args)
                If CurrentOrder.AuftragsKopf(0).AuftragsArt = AuftragsArt.HereditaryBlockingsTurbo Then
                    Dim anzeigeTexte As String = String.Empty
                    SetTurboAmpel(CurrentOrder.CheckTurboPossible(anzeigeTexte), anzeigeTexte)
                End If
            Case tsbExcelExport.Name
                Dim args As New PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs(PRIDARIX.CyriVik.Controls.Events.ParentFormMethodInvokerEventArgs.Method.ExcelExport)
                OnMethodInvoked(Me, args)
            Case Else
                MessageBox.Show(Localisation.Properties.Resources.Message_NotImplemented)
        End Select

    End Sub
    ''' <summary>
    ''' Sets Enabled on every header input to the argument. The NACE combo also takes it as its
    ''' Visible value.
    ''' </summary>
    Private Sub DisableControls(ByVal enable As Boolean)
        SuspendLayout()

        tbKommission.Enabled = enable
        tbHBN.Enabled = enable
        tbQuoteRef.Enabled = enable
        tbHinweis.Enabled = enable

        tbMatrixOrderNumber.Enabled = enable
        tbPridarixOrderNumber.Enabled = enable
        ndtpOrderDate.Enabled = enable
        tbForCustomer.Enabled = enable

        cbxCalculationOnly.Enabled = enable
        cbxDocuOnly.Enabled = enable
        cbxScrapConfirmed.Enabled = enable

        cbNaceCode.Enabled = enable
        cbNaceCode.Visible = enable

        lbInstallations.Enabled = enable
        ResumeLayout()
    End Sub
    ''' <summary>
    ''' Alle Veweise auf eine Differierende Lieferadresse zum aktuellen Auftrag löschen.
    ''' Tut aber noch nix am Auftrag selber
    ''' </summary>
    Private Sub DeleteDifferingAddressReference()
        ' Only a set reference is cleared. EndEdit on the head row then commits the change; the
        ' installation variant below does not call EndEdit on its row.
        If Not _bsCurOrder Is Nothing Then
            Dim head As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.AuftragsKopfRow = CType(CType(_bsCurOrder.Current, System.Data.DataRowView).Row, PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.AuftragsKopfRow)
            If Not head.IsALAAdressenIDNull() Then
                head.SetALAAdressenIDNull()
                head.EndEdit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Alle Veweise auf den aktuellen Anlagenort löschen.
    ''' Tut aber noch nix am Auftrag selber
    ''' </summary>
    Private Sub DeleteInstallationAddressReference()
        If Not _bsCurInstallation Is Nothing Then
            Dim installation As PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.AnlagenKopfRow = CType(CType(_bsCurInstallation.Current, System.Data.DataRowView).Row, PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag.AnlagenKopfRow)
            If Not installation.IsAdressenIDNull() Then
                installation.SetAdressenIDNull()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Pushes pending values into the rows in a fixed order: the installation address, then the
    ''' differing delivery address, then any unvalidated text boxes, and finally the binding
    ''' source's EndEdit commits the head row edit.
    ''' </summary>
    Private Sub EndEdit()
        ' The installation part runs only while the control holds a valid installation row.
        If Not ctlInstallation.AnlagenKopf Is Nothing AndAlso ctlInstallation.AnlagenKopf.IsValid Then
            adrObject.EndEdit()

            Dim anlage As DsAuftrag.AnlagenKopfRow = ctlInstallation.AnlagenKopf
            ' Three cases. Take a row holding address A: if the control also holds A, nothing is
            ' written and the row is not touched; if it holds B, AdressenID becomes B; if it holds
            ' no value, the reference is cleared.
            If adrObject.Value.HasValue Then
                Dim newId As Guid = adrObject.Value.Value
                If Not anlage.IsAdressenIDNull() AndAlso anlage.AdressenID.Equals(newId) Then
                ElseIf anlage.IsAdressenIDNull() OrElse Not anlage.AdressenID.Equals(newId) Then
                    anlage.AdressenID = newId
                End If
            ElseIf Not anlage.IsAdressenIDNull() Then
                anlage.SetAdressenIDNull()
            End If

            ' An installation control still in edit mode has its edit cancelled at this point
            ' rather than persisted.
            If ctlInstallation.InEditMode Then
                ctlInstallation.CancelEdit(True)
            End If
        End If

        adrDifferingDeliveryAddress.EndEdit()

        ' Read unconditionally from _bsCurOrder, so save and close through this view need it to be
        ' active with a current head row.
        Dim head As DsAuftrag.AuftragsKopfRow = CType(CType(_bsCurOrder.Current, System.Data.DataRowView).Row, DsAuftrag.AuftragsKopfRow)
        ' Same three-way rule as for the installation: an unchanged ID is left alone, a new ID is
        ' written, and an empty control clears ALAAdressenID.
        If adrDifferingDeliveryAddress.Value.HasValue Then
            Dim newId As Guid = adrDifferingDeliveryAddress.Value.Value
            If Not head.IsALAAdressenIDNull() AndAlso head.ALAAdressenID.Equals(newId) Then
            ElseIf head.IsALAAdressenIDNull() OrElse Not head.ALAAdressenID.Equals(newId) Then
                head.ALAAdressenID = newId
            End If
        ElseIf Not head.IsALAAdressenIDNull() Then
            head.SetALAAdressenIDNull()
        End If

        ' Mono's EndEdit reads nothing back from the bound boxes: a box whose text is not its column's
        ' value (typed, not yet validated) is written to the head row here.
        For Each b As Binding In _bsCurOrder.CurrencyManager.Bindings
            ' Only boxes whose text differs from the column's string form are written. If tbHBN
            ' shows "12" and the column holds 12, it is skipped; a typed "13" not yet validated is
            ' written. A DBNull column gives an empty string, so an empty box over a null column
            ' is skipped too.
            If b.PropertyName = "Text" AndAlso b.Control.Text <> head(b.BindingMemberInfo.BindingField).ToString() Then b.WriteValue()
        Next

        _bsCurOrder.EndEdit()
    End Sub

    ''' <summary>
    ''' First stores the address control into the previously selected installation (skipped while
    ''' initializing), then loads the newly selected one into the controls.
    ''' </summary>
    Private Sub OnSelectedInstallationChanged(ByVal sender As Object, ByVal args As EventArgs)
        If Not _initializing Then
            If Not _bsCurInstallation Is Nothing Then
                If _curInstallation.IsValid Then
                    adrObject.EndEdit()

                    If adrObject.Value.HasValue Then
                        Dim newId As Guid = adrObject.Value.Value
                        If Not _curInstallation.IsAdressenIDNull() AndAlso _curInstallation.AdressenID.Equals(newId) Then
                        ElseIf _curInstallation.IsAdressenIDNull() OrElse Not _curInstallation.AdressenID.Equals(newId) Then
                            _curInstallation.AdressenID = newId
                        End If
                    ElseIf Not _curInstallation.IsAdressenIDNull() Then
                        _curInstallation.SetAdressenIDNull()
                    End If
                End If
            End If
        End If

        ' List items are pairs of installation number and row ID; the ID is used to locate the
        ' row.
        Dim item As KeyValuePair(Of String, Guid) = CType(lbInstallations.SelectedItem, KeyValuePair(Of String, Guid))

        If Not _bsCurInstallation Is Nothing Then
            ' Find returns -1 when no row has that Id; the next block then sets _curInstallation
            ' to Nothing and leaves the controls unchanged.
            _bsCurInstallation.Position = _bsCurInstallation.Find("Id", item.Value)
        End If

        If Not _bsCurInstallation Is Nothing AndAlso _bsCurInstallation.Position <> -1 Then
            _curInstallation = CType(CType(_bsCurInstallation.Current, System.Data.DataRowView).Row, DsAuftrag.AnlagenKopfRow)
        Else
            _curInstallation = Nothing
        End If

        If Not _curInstallation Is Nothing Then
            ' Existing rows are shown with system-type checking on; the add button turns it off
            ' for a new row. The CliqGo flag is passed only when a header exists.
            ctlInstallation.CheckSystemType = True
            ctlInstallation.Initialize(_curInstallation, Not CurrentHeader Is Nothing AndAlso CurrentHeader.CliqGo)

            If _curInstallation.IsAdressenIDNull Then
                adrObject.Value = Nothing
            Else
                adrObject.Value = New Guid?(_curInstallation.AdressenID)
            End If
        End If

        ' The delete button is visible only to users allowed to see internal data. It is enabled
        ' only for an installation with no positions and no address, so one with an address or any
        ' position cannot be deleted here.
        btnDeleteInstallation.Visible = ContextSecurityHelper.MaySeePridarixIntern
        btnDeleteInstallation.Enabled = btnDeleteInstallation.Visible AndAlso Not _curInstallation Is Nothing AndAlso _curInstallation.GetPositionenRows.Count = 0 AndAlso (_curInstallation.IsAdressenIDNull())

    End Sub

    ''' <summary>
    ''' Builds the multi-line last-editor text: a heading line, "first last - company", the street,
    ''' "PLZ Ort", phone, mail, then where feedback is sent. Empty parts are skipped; a first name
    ''' only gives "First " plus a line break.
    ''' </summary>
    Private Function GetBearbeiterString(ByVal address As DsAuftrag.AuftragsAdressenRow) As String
        Dim ret As New Text.StringBuilder
        ret.AppendLine(Localisation.Properties.Resources.LastEditedBy)
        If Not address Is Nothing Then
            If Not String.IsNullOrEmpty(address.BenutzerVorname) Then
                ret.Append(address.BenutzerVorname & " ")
            End If
            If Not String.IsNullOrEmpty(address.BenutzerNachname) Then
                ret.Append(address.BenutzerNachname & " ")
            End If
            If Not String.IsNullOrEmpty(address.BenutzerFirmenname1) Then
                ret.Append("- " & address.BenutzerFirmenname1)
            End If
            ret.Append(Environment.NewLine)
            If Not String.IsNullOrEmpty(address.BenutzerStrasse) Then
                ret.Append(address.BenutzerStrasse)
                ret.Append(Environment.NewLine)
            End If
            If Not String.IsNullOrEmpty(address.BenutzerPLZ) OrElse Not String.IsNullOrEmpty(address.BenutzerOrt) Then
                If Not String.IsNullOrEmpty(address.BenutzerPLZ) Then
                    ret.Append(address.BenutzerPLZ & " ")
                End If
                If Not String.IsNullOrEmpty(address.BenutzerOrt) Then
                    ret.Append(address.BenutzerOrt)
                End If
                ret.Append(Environment.NewLine)
            End If
            If Not String.IsNullOrEmpty(address.BenutzerTel) Then
                ret.AppendLine(address.BenutzerTel)
            End If
            If Not String.IsNullOrEmpty(address.BenutzerMail) Then
                ret.AppendLine(address.BenutzerMail)
            End If
            ' When the order's Kopf requests feedback by mail, the mail target is shown. Otherwise
            ' the fax line uses the editor's fax number, even if it is empty.
            If CurrentOrder IsNot Nothing AndAlso CurrentOrder.Kopf IsNot Nothing AndAlso CurrentOrder.Kopf.SendRuePerMail Then
                ret.AppendLine(String.Format(Localisation.Properties.Resources.RuePerMailTo, CurrentOrder.Kopf.SendRuePerMailTo))
            Else
                ret.AppendLine(String.Format(Localisation.Properties.Resources.RuePerFaxTo, address.BenutzerFax))
            End If
        End If
        Return ret.ToString
    End Function

    ''' <summary>
    ''' Binds the header fields to the current order's head row (the counterpart of ClearBindings):
    ''' commission, HBN, hint, order numbers, order date and the differing customer number; the
    ''' quote number is written by its own handler; the installations list shows the head's
    ''' installations by number and selects by id. _initializing keeps the change handlers quiet.
    ''' </summary>
    Private Sub InitializeBindings()
        _initializing = True
        SuspendLayout()
        ' OnValidation stores the text only when the box validates; this is why EndEdit compares
        ' and writes the text boxes explicitly.
        tbKommission.DataBindings.Add("Text", _bsCurOrder, "Kommission", True, DataSourceUpdateMode.OnValidation, String.Empty)
        tbHBN.DataBindings.Add("Text", _bsCurOrder, "HBN", True, DataSourceUpdateMode.OnValidation, String.Empty)
        tbHinweis.DataBindings.Add("Text", _bsCurOrder, "Hinweis", True, DataSourceUpdateMode.OnValidation, String.Empty)
        tbMatrixOrderNumber.DataBindings.Add("Text", _bsCurOrder, "MatrixAuftragsNr", True, DataSourceUpdateMode.OnValidation, String.Empty)
        tbPridarixOrderNumber.DataBindings.Add("Text", _bsCurOrder, "PRIDARIXAuftragsNr", True, DataSourceUpdateMode.OnValidation, String.Empty)
        ' The date binding updates on every property change, so the row follows the picker
        ' immediately.
        ndtpOrderDate.DataBindings.Add("ControlValue", _bsCurOrder, "AuftragsDatum", True, DataSourceUpdateMode.OnPropertyChanged)
        tbForCustomer.DataBindings.Add("Text", _bsCurOrder, "AbweichendeKdNr", True, DataSourceUpdateMode.OnValidation, String.Empty)
        ' Assigned while _initializing is True, so the TextChanged handler does not write the
        ' value straight back.
        tbQuoteRef.Text = CurrentAuftrag.AngebotsNummer
        cbReturnReason.DisplayMember = "Value"
        cbReturnReason.DataSource = EnumHelper.GetBindableList(Of ReturnReason)()
        ' The enum's numeric value is used as the list index, so list position n has to correspond
        ' to value n.
        cbReturnReason.SelectedIndex = CurrentAuftrag.ReturnReason
        ' Both address controls add to the order's addresses; the delivery address is the head's ALA address
        ' (EndEdit writes it back there).
        adrObject.DataSource = CurrentOrder.AuftragsAdressen
        adrDifferingDeliveryAddress.DataSource = CurrentOrder.AuftragsAdressen
        adrDifferingDeliveryAddress.Value = If(CurrentAuftrag.IsALAAdressenIDNull, Nothing, New Guid?(CurrentAuftrag.ALAAdressenID))

        ' A new installation source is created on each bind; the list itself is built from the
        ' head's relation rows.
        _bsCurInstallation = New BindingSource(CurrentOrder.AnlagenKopf, String.Empty)
        lbInstallations.DisplayMember = "Key"
        lbInstallations.ValueMember = "Value"
        lbInstallations.DataSource = BindingHelper.CreateBindableInstallationList(CurrentHeader.GetAuftragsKopf_AnlagenKopfRows, False)
        ResumeLayout()
        _initializing = False
        ' Setting the DataSource already selects the first item without raising the handler,
        ' because _initializing is still True. The explicit call makes sure the first installation
        ' is loaded into the controls.
        If lbInstallations.Items.Count > 0 Then
            lbInstallations.SelectedIndex = 0
            OnSelectedInstallationChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of InitializeBindings. It removes the field bindings, empties the editor,
    ''' installation and turbo displays, and detaches the list while _initializing keeps the
    ''' selection handler from firing into stale rows.
    ''' </summary>
    Private Sub ClearBindings()
        _initializing = True

        SuspendLayout()
        tbKommission.DataBindings.Clear()
        tbHBN.DataBindings.Clear()
        tbQuoteRef.DataBindings.Clear()
        tbHinweis.DataBindings.Clear()
        tbMatrixOrderNumber.DataBindings.Clear()
        tbPridarixOrderNumber.DataBindings.Clear()
        ndtpOrderDate.DataBindings.Clear()
        tbForCustomer.DataBindings.Clear()

        lblEditor.Text = String.Empty
        lblAnlage.Text = String.Empty

        lblTurboampel.Text = String.Empty
        lblTurboHeadline.Visible = False
        lblTurboHeadline.Text = String.Empty
        pbxTurbo.Visible = False

        lbInstallations.DataBindings.Clear()
        lbInstallations.DataSource = Nothing
        ResumeLayout()

        _initializing = False
    End Sub

    ''' <summary>
    ''' All turbo indicators are reset first. Only a failed check with non-empty text shows the red
    ''' light, the headline and the text, so ok=True or empty text leaves them hidden. Text that is
    ''' Nothing throws on Length, and the catch resets everything.
    ''' </summary>
    Private Sub SetTurboAmpel(ByVal ok As Boolean, ByVal anzeigetext As String)

        lblTurboampel.Text = String.Empty
        pbxTurbo.Visible = False
        lblTurboHeadline.Visible = False

        Try
            If Not ok AndAlso anzeigetext.Length > 0 Then
                pbxTurbo.Image = My.Resources.redLight_16x16.ToBitmap
                pbxTurbo.Visible = True

                lblTurboHeadline.Text = Localisation.Properties.Resources.CheckOrder_Turbo_Headline
                lblTurboHeadline.Visible = True

                lblTurboampel.Text = anzeigetext
                lblTurboampel.Visible = True
            End If
        Catch ex As Exception
            lblTurboampel.Text = String.Empty
            lblTurboHeadline.Visible = False
            pbxTurbo.Visible = False
            lblTurboHeadline.Text = String.Empty
        End Try

    End Sub

#End Region
    Public Overrides ReadOnly Property ViewType() As MainViewBase.View
        Get
            Return MainViewBase.View.OrderHead
        End Get
    End Property
    Public Overrides ReadOnly Property DruckAnsicht() As Printing.PrintManager.PrintTasks
        Get
            Return PRIDARIX.CyriVik.Printing.PrintManager.PrintTasks.OrderHead
        End Get
    End Property

    ''' <summary>
    ''' Returns the hidden merge strip configured in InitializeToolStrip.
    ''' </summary>
    Public Overrides ReadOnly Property ViewToolStrip() As ToolStrip
        Get
            Return tsMerge
        End Get
    End Property

    Public Overrides ReadOnly Property CacheStrategy As CacheStrategy
        Get
            Return CacheStrategy.CacheAll
        End Get
    End Property

    ''' <summary>
    ''' Installations may be added only to disease-installation or new-installation orders, and
    ''' never when the order's installation type is VerkaufesVSV.
    ''' </summary>
    Private ReadOnly Property AddingInstallationsAllowed As Boolean
        Get
            Return (CurrentHeader.AuftragsArt = AuftragsArt.DiseaseInstallation OrElse CurrentHeader.AuftragsArt = AuftragsArt.NewInstallation) AndAlso Not CurrentOrder.AnlagenTyp = AnlagenTyp.VerkaufesVSV
        End Get
    End Property

    Private Sub btnAddInstallation_Click(sender As Object, e As EventArgs) Handles btnAddInstallation.Click
        Dim row As DsAuftrag.AnlagenKopfRow
        ' The new row goes into the order's AnlagenKopf table. It takes the next installation
        ' number from the header when one is available, and an empty number otherwise.
        row = CyriVikContext.CurrentOrder.AnlagenKopf.AddNewAnlagenKopfRow

        Dim newInstallationNumber As String = String.Empty
        If CurrentHeader.IsInstallationNumberAvailable(newInstallationNumber) Then
            row.AnlagenNr = newInstallationNumber
        Else
            row.AnlagenNr = String.Empty
        End If

        _initializing = True
        ' The list is rebuilt from the head's relation rows, and an entry with the new-item text
        ' and the new row's ID is appended so that the list can select the new row.
        Dim installationBindingList As List(Of KeyValuePair(Of String, Guid)) = BindingHelper.CreateBindableInstallationList(CurrentHeader.GetAuftragsKopf_AnlagenKopfRows, False)
        installationBindingList.Add(New KeyValuePair(Of String, Guid)(Localisation.Properties.Resources.ComboBoxNewText, row.ID))

        lbInstallations.DataSource = installationBindingList
        ' Reset before SelectedValue is set so the selection handler runs: it saves the previous
        ' installation's address and loads the new row.
        _initializing = False

        lbInstallations.SelectedValue = row.ID

        ' Initialize runs again after the selection handler so that the new row is shown in edit
        ' mode with system-type checking off.
        ctlInstallation.InEditMode = True
        ctlInstallation.CheckSystemType = False
        ctlInstallation.Initialize(row, Not CurrentHeader Is Nothing AndAlso CurrentHeader.CliqGo)
        _justAdded = True
        ctlInstallation.Visible = True
        adrObject.Visible = True
        ' While the new installation is being edited, the list, the add button and the address
        ' control are locked.
        SetVisiblityForInstallationEditState(False)
    End Sub

    Private Sub btnDeleteInstallation_Click(sender As Object, e As EventArgs) Handles btnDeleteInstallation.Click
        ' Deletes by installation number. On success the list is rebuilt and the handler is called
        ' explicitly, so _curInstallation and the delete button are refreshed even when no
        ' installation is left.
        If CyriVikContext.CurrentOrder.AnlagenKopf.DeleteAnlagenKopf(_curInstallation.AnlagenNr) Then
            Dim bindingList As List(Of KeyValuePair(Of String, Guid)) = BindingHelper.CreateBindableInstallationList(CurrentHeader.GetAuftragsKopf_AnlagenKopfRows, False)
            lbInstallations.DataSource = bindingList
            If lbInstallations.Items.Count > 0 Then
                lbInstallations.SelectedIndex = 0
            End If
            OnSelectedInstallationChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' For orders other than CreateNewOrderForSVA, a non-empty hint turns the turbo light red with
    ''' the hint message and shows the hint warning in the view title. Clearing the hint hides the
    ''' indicators.
    ''' </summary>
    Private Sub tbHinweis_Leave(sender As Object, e As EventArgs) Handles tbHinweis.Leave
        If Not IsNothing(CurrentAuftrag) Then
            If CurrentAuftrag.AuftragsArt <> AuftragsArt.CreateNewOrderForSVA Then
                SetTurboAmpel(String.IsNullOrEmpty(tbHinweis.Text), Localisation.Properties.Resources.CheckOrder_Turbo_Hinweis)
                If Not String.IsNullOrEmpty(tbHinweis.Text) Then
                    LblViewTitle.SetNotificationText(Localisation.Properties.Resources.CheckOrder_HintWarning, 4000, True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A new, unconfirmed installation is removed together with any address added for it. An
    ''' existing one is reloaded into the control, discarding its changes.
    ''' </summary>
    Private Sub ctlInstallation_EditCanceled(sender As Object, e As EventArgs)
        Dim newAnlage As DsAuftrag.AnlagenKopfRow = ctlInstallation.AnlagenKopf
        If Not newAnlage Is Nothing Then
            If _justAdded AndAlso newAnlage.RowState = DataRowState.Added Then
                If Not newAnlage.IsAdressenIDNull() Then
                    Dim adressenId As Guid = newAnlage.AdressenID
                    ' The reference is cleared before the address row is removed, so no
                    ' installation is left pointing at a deleted address.
                    newAnlage.SetAdressenIDNull()
                    CurrentOrder.AuftragsAdressen.RemoveAuftragsAdressenRow(CurrentOrder.AuftragsAdressen.FindByID(adressenId))
                End If
                CurrentOrder.AnlagenKopf.Rows.Remove(newAnlage)
                ctlInstallation.AnlagenKopf = Nothing

                ' The list is swapped under _initializing so that the selection handler does not
                ' write the address control into the removed row.
                _initializing = True
                lbInstallations.DataSource = BindingHelper.CreateBindableInstallationList(CurrentHeader.GetAuftragsKopf_AnlagenKopfRows, False)
                _initializing = False

                ' bindinglist is a clone, so we must cause a selchange
                If lbInstallations.Items.Count > 0 Then
                    lbInstallations.SelectedIndex = 0
                Else
                    ' With no installations left, the installation control and the address control
                    ' are hidden.
                    _bsCurInstallation = Nothing
                    ctlInstallation.Visible = False
                    adrObject.Visible = False
                End If
            Else
                ctlInstallation.Initialize(Not CurrentHeader Is Nothing AndAlso CurrentHeader.CliqGo)
            End If
        End If
        _justAdded = False
        SetVisiblityForInstallationEditState(True)
    End Sub

    ''' <summary>
    ''' For the first installation of a new-installation order, when it has just been added and is
    ''' now confirmed, links the order's first position to it. The list and the checkboxes are
    ''' refreshed in every case.
    ''' </summary>
    Private Sub ctlInstallation_EditEnded(sender As Object, e As EventArgs)
        Dim newAnlage As DsAuftrag.AnlagenKopfRow = ctlInstallation.AnlagenKopf

        If Not newAnlage Is Nothing Then
            If _justAdded AndAlso newAnlage.RowState = DataRowState.Added Then
                With CyriVikContext.CurrentOrder
                    ' Runs only for NewInstallation orders whose head has exactly one installation
                    ' relation, so it applies only to the first installation.
                    If .Art = AuftragsArt.NewInstallation AndAlso .AuftragsKopf_AnlagenKopf.Count = 1 Then
                        ' Position number 1 is linked only while it has no installation.
                        Dim po As DsAuftrag.PositionenRow = .Positionen.FirstOrDefault(Function(p) p.AuftragsPositionNr = 1 AndAlso p.IsAnlagenKopfIdNull)
                        If Not po Is Nothing Then
                            po.AnlagenKopfId = newAnlage.ID
                            ' For series orders, the position gets a closing row (type "B", kind
                            ' "E") if it has none. Its number becomes the installation number, and
                            ' the series profile is taken from the first SiKa string when that
                            ' profile is non-empty; that string row has to exist.
                            If .Kopf.ContainsSerie Then
                                If IsNothing(po.SchliessungenRow) Then
                                    po.SchliessungenRow = .Schliessungen.AddNewSchliessungenRow(.Anlage.ID, "B")
                                    po.SchliessungenRow.SchliessungsArtID = "E"
                                End If
                                po.SchliessungenRow.SchliessungsNr = newAnlage.AnlagenNr
                                Dim sikaInfo As New Sika(.Kopf.GetSikaStringsRows.FirstOrDefault.SiKaString)
                                If sikaInfo.Profil <> String.Empty Then
                                    po.Serienprofil = sikaInfo.Profil
                                End If
                            End If
                        End If
                        adrObject.DataSource = CurrentOrder.AuftragsAdressen
                    End If
                End With
            End If
        End If

        _previousAnlagenTyp = AnlagenTyp.Keine

        Dim item As KeyValuePair(Of String, Guid) = CType(lbInstallations.SelectedItem, KeyValuePair(Of String, Guid))
        ' Suppose the list still shows the new-item text, or an edited number, while the row now
        ' holds "3". The list is then rebuilt from the relations and the row is reselected,
        ' silently under _initializing.
        If Not item.Key.Equals(newAnlage.AnlagenNr) Then
            Dim relations As DsAuftrag.AuftragsKopf_AnlagenKopfRow() = CType(CType(_bsCurOrder.Current, System.Data.DataRowView).Row, DsAuftrag.AuftragsKopfRow).GetAuftragsKopf_AnlagenKopfRows
            _initializing = True
            lbInstallations.DataSource = BindingHelper.CreateBindableInstallationList(relations, False)
            lbInstallations.SelectedValue = newAnlage.ID
            _initializing = False
        End If

        ' Calculation-only is offered only when the order allows it and the user may create SVA
        ' installations; the scrapping checkbox appears only on scrapping orders.
        cbxCalculationOnly.Visible = CurrentAuftrag.IsCalculationOnlyPossible And ContextSecurityHelper.MayCreateSVAInstallations
        cbxCalculationOnly.Checked = CurrentAuftrag.CalculationOnly
        cbxScrapConfirmed.Visible = CurrentAuftrag.AuftragsArt = AuftragsArt.CreateNewOrderForScrapping
        cbxScrapConfirmed.Checked = CurrentAuftrag.ScrappingConfirmed
        RefreshDocuOnlyCheckbox()
        _justAdded = False
        SetVisiblityForInstallationEditState(True)
    End Sub

    ''' <summary>
    ''' The current type is remembered and the address control's edit is committed before the list
    ''' and address control are locked for editing.
    ''' </summary>
    Private Sub ctlInstallation_ChangedToEditMode(sender As Object, e As EventArgs)
        _previousAnlagenTyp = ctlInstallation.AnlagenKopf.AnlagenTyp
        adrObject.EndEdit()
        SetVisiblityForInstallationEditState(False)
    End Sub

    ''' <summary>
    ''' False locks the list, the add button and the address control during an installation edit.
    ''' True unlocks the list, while the add button additionally needs a writeable order and
    ''' AddingInstallationsAllowed, and the address control stays read-only on a read-only order.
    ''' </summary>
    Private Sub SetVisiblityForInstallationEditState(enabld As Boolean)
        btnAddInstallation.Enabled = enabld AndAlso Not IsReadOnly AndAlso AddingInstallationsAllowed
        lbInstallations.Enabled = enabld
        adrObject.IsReadOnly = Not enabld OrElse IsReadOnly
    End Sub

    Private Sub cbxScrapConfirmed_CheckedChanged(sender As Object, e As EventArgs) Handles cbxScrapConfirmed.CheckedChanged
        If Not CurrentAuftrag Is Nothing Then
            ' This handler has no _initializing check. It records the current user's login with
            ' each change and colours an unchecked box orange.
            CurrentAuftrag.SetScrappingConfirmed(CyriVikContext.Current.CurrentUser.AnmeldeName, cbxScrapConfirmed.Checked)
            cbxScrapConfirmed.BackColor = If(cbxScrapConfirmed.Checked, _cbxBackColorDefault, _cbxBackColorError)
        End If
    End Sub

    Private Sub cbxCalculationOnly_CheckedChanged(sender As Object, e As EventArgs) Handles cbxCalculationOnly.CheckedChanged
        If Not _initializing AndAlso Not IsNothing(CurrentAuftrag) Then
            ' When calculation-only is not possible or not permitted, the box is forced back to
            ' unchecked. That raises CheckedChanged again, so False is written in both the nested
            ' call and this one.
            If Not CurrentAuftrag.IsCalculationOnlyPossible OrElse Not ContextSecurityHelper.MayCreateSVAInstallations Then
                cbxCalculationOnly.Checked = False
            End If

            CurrentAuftrag.CalculationOnly = cbxCalculationOnly.Checked
        End If
    End Sub

    Private Sub cbxDocuOnly_CheckStateChanged(sender As Object, e As EventArgs) Handles cbxDocuOnly.CheckStateChanged
        If Not _initializing AndAlso Not IsNothing(CurrentAuftrag) Then
            ' Three states: Indeterminate stores Nothing and marks the box orange, Unchecked
            ' stores False, Checked stores True. Checked also ticks calculation-only when the
            ' order type allows new object lockings, which then runs that box's handler.
            Select Case cbxDocuOnly.CheckState
                Case CheckState.Indeterminate
                    cbxDocuOnly.BackColor = _cbxBackColorError
                    CurrentAuftrag.DocumentationOnly = Nothing
                Case CheckState.Unchecked
                    cbxDocuOnly.BackColor = _cbxBackColorDefault
                    CurrentAuftrag.DocumentationOnly = False
                Case CheckState.Checked
                    cbxDocuOnly.BackColor = _cbxBackColorDefault
                    CurrentAuftrag.DocumentationOnly = True
                    If Not cbxCalculationOnly.Checked AndAlso CurrentAuftrag.AuftragsArt.IsNewObjectLockingsAllowed Then
                        cbxCalculationOnly.Checked = True
                    End If
            End Select
            ' Calculation-only stays locked while documentation-only is checked.
            cbxCalculationOnly.Enabled = Not cbxDocuOnly.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub RefreshDocuOnlyCheckbox()
        ' Visible only with documentation rights on an order where documentation-only is possible.
        cbxDocuOnly.Visible = ContextSecurityHelper.MayDocumentSVA AndAlso Not CurrentAuftrag Is Nothing AndAlso CurrentAuftrag.IsDocuOnlyPossible
        If ContextSecurityHelper.MayDocumentSVA Then
            If Not CurrentAuftrag Is Nothing AndAlso CurrentAuftrag.IsDocuOnlyPossible Then
                ' The stored value (True, False, or Nothing as Indeterminate) is mirrored only for
                ' orders that are already documentation-only, are turbo orders, or are
                ' system-based extensions. Otherwise the box is disabled and unchecked.
                If CurrentAuftrag.DocumentationOnlyBool OrElse CurrentAuftrag.AuftragsArt = AuftragsArt.HereditaryBlockingsTurbo OrElse CurrentAuftrag.MyDataSet.IsSystemBasedExtension Then
                    Select Case CurrentAuftrag.DocumentationOnly
                        Case True
                            cbxDocuOnly.CheckState = CheckState.Checked
                        Case False
                            cbxDocuOnly.CheckState = CheckState.Unchecked
                        Case Else
                            cbxDocuOnly.CheckState = CheckState.Indeterminate
                    End Select
                Else
                    cbxDocuOnly.Enabled = False
                    cbxDocuOnly.CheckState = CheckState.Unchecked
                End If
            Else
                cbxDocuOnly.Enabled = False
                cbxDocuOnly.CheckState = CheckState.Unchecked
            End If
            ' Called explicitly to apply the colour and push the box state to the order. In the
            ' disabled branches this stores False, unless _initializing is set.
            cbxDocuOnly_CheckStateChanged(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Writes on every keystroke and on leaving; the _initializing check keeps InitializeBindings'
    ''' assignment from being written back.
    ''' </summary>
    Private Sub tbQuoteRef_Leave(sender As Object, e As EventArgs) Handles tbQuoteRef.Leave, tbQuoteRef.TextChanged
        If Not _initializing AndAlso Not IsNothing(CurrentAuftrag) Then
            CurrentAuftrag.AngebotsNummer = tbQuoteRef.Text
        End If
    End Sub

    Private Sub cbReturnReason_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbReturnReason.SelectedIndexChanged
        If Not _initializing AndAlso Not IsNothing(CurrentAuftrag) Then
            ' The bindable enum list yields integer/text pairs; the integer key is parsed back
            ' into the ReturnReason enum.
            Dim item As KeyValuePair(Of Integer, String) = CType(cbReturnReason.SelectedItem, KeyValuePair(Of Integer, String))
            CurrentAuftrag.ReturnReason = EnumHelper.ParseEnum(Of PRIDARIX.CyriVik.Common.Enums.ReturnReason)(item.Key)
        End If
    End Sub

    Private Sub cbNaceCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbNaceCode.SelectedIndexChanged
        ' The NACE code is stored on the current installation only for turbo orders, and only when
        ' an installation is selected.
        If Not _initializing AndAlso Not IsNothing(CurrentAuftrag) AndAlso Not IsNothing(_curInstallation) AndAlso CurrentAuftrag.AuftragsArt = AuftragsArt.HereditaryBlockingsTurbo Then
            _curInstallation.NaceCode = cbNaceCode.SelectedValue
        End If
    End Sub

    Private Sub lnkScrappingDeclaration_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkScrappingDeclaration.LinkClicked
        Try
            ' Opens the configured scrapping-declaration address through the shell; any failure
            ' shows the no-PDF-viewer error with the exception.
            Process.Start(Localisation.Properties.Resources.Website_FullPath_ScrappingDeclaration)
        Catch ex As Exception
            Common.ExceptionHandler.ShowError(Localisation.Properties.Resources.Error_NoPDFViewerForManual, ex)
        End Try
    End Sub
End Class
