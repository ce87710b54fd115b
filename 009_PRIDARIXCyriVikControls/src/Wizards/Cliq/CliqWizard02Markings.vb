' Lets the user build a set of positions from an existing lockchart by choosing a type and a
' marking, either by hand or from a pasted QR code string. The selection goes into the shared
' CliqWizardContext list AddedPos and is mirrored row by row into a local DataTable shown in the
' grid. Loading fills the type combo, whose change handler fills the matching marking combo and
' shows it. Next becomes enabled once a row exists. UnloadControl then deletes every current order
' position and replaces the context Order with one built from the sorted selection.
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.Properties

#Disable Warning IDE1006

Namespace Wizards.Cliq
Public Class CliqWizard02Markings
    Inherits WizardControl

#Enable Warning IDE1006

    Private ReadOnly Property CliqWizardContext As CliqWizardContext
        Get
            ' Read from the wizard Context on every access, so each use sees whatever object is
            ' stored under that key at the time.
            Return DirectCast(Context.Item("CliqWizardContext"), CliqWizardContext)
        End Get
    End Property

    ''' <summary>
    ''' These names are both the DataTable column names and the grid headers. Three come from
    ''' localised resources, so two resources with equal text would make Columns.Add throw
    ''' DuplicateNameException.
    ''' </summary>
    Private ReadOnly _colTypeName As String = "Type"
    Private ReadOnly _colMarkingName As String = Resources.DataGridColumn_Marking
    Private ReadOnly _colArticleName As String = Resources.DataGridColumn_Article
    Private ReadOnly _colDescriptionName As String = Resources.DataGridColumn_Bezeichnung


    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub CliqWizard02_Markings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillComboType()
        lblInstNo.Text = CliqWizardContext.AnlagenNr
    End Sub

    Private Sub FillComboType()

        cbType.Items.Add(New ComboBoxItem(PositionenArt.Schluesselloch, Resources.Keys))
        cbType.Items.Add(New ComboBoxItem(PositionenArt.Zylinder, Resources.Cylinders))
        ' Setting the index raises cbType_SelectedIndexChanged, which shows and fills the key
        ' marking combo during Load.
        cbType.SelectedIndex = 0

    End Sub

    Private Shared Sub FillComboMarking(cb As ComboBox, markingList As IEnumerable(Of String))
        ' Each combo is filled only once, so switching the type back keeps its earlier items and
        ' selection.
        If cb.Items.Count > 0 Then
            Return
        End If

        For Each marking As String In markingList
            cb.Items.Add(New ComboBoxItem(marking, marking))
        Next
        ' Needs at least one marking, because index 0 is out of range on an empty list. Setting it
        ' raises cbMarking_SelectedIndexChanged, which sets btnPlus.Enabled.
        cb.SelectedIndex = 0
    End Sub


#Region "AotBaseControl"
    Public Overrides ReadOnly Property ButtonNextEnabled As Boolean
        Get
            ' Re-read by the wizard when OnStatusChanged is raised after each add.
            Return DataGridView1.Rows.Count > 0
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonBackEnabled As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption As String
        Get
            Return Resources.Buttons_Next
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription As String
        Get
            Return Resources.CliqWizardContext_Step2_Title
        End Get
    End Property
#End Region

    Private ReadOnly Property SelectedType As PositionenArt
        Get
            Dim itm = DirectCast(cbType.SelectedItem, ComboBoxItem)
            ' Parses the enum from the string form of the item Value set in FillComboType.
            Return EnumHelper.ParseEnum(Of PositionenArt)(itm.Value.ToString)
        End Get
    End Property

    Private ReadOnly Property SelectedMarking As String
        Get
            Dim itm As ComboBoxItem
            ' Relies on the visibility set in cbType_SelectedIndexChanged. Text equals Value for
            ' marking items, because both are set to the marking.
            If cbMarkingKeys.Visible Then
                itm = CType(cbMarkingKeys.SelectedItem, ComboBoxItem)
            Else
                itm = CType(cbMarkingCyls.SelectedItem, ComboBoxItem)
            End If
            Return itm.Text
        End Get
    End Property

    Private Sub cbType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbType.SelectedIndexChanged
        cbMarkingKeys.Visible = SelectedType = PositionenArt.Schluesselloch
        cbMarkingCyls.Visible = SelectedType = PositionenArt.Zylinder

        If SelectedType = PositionenArt.Schluesselloch Then
            FillComboMarking(cbMarkingKeys, CliqWizardContext.KeyMarkings)
            Return
        End If

        FillComboMarking(cbMarkingCyls, CliqWizardContext.CylMarkings)
    End Sub

    Private Sub cbMarking_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMarkingKeys.SelectedIndexChanged, cbMarkingCyls.SelectedIndexChanged
        ' Only a non-empty marking text enables the add button.
        Dim enable As Boolean = SelectedMarking <> String.Empty

        btnPlus.Enabled = enable
    End Sub

    Private Sub btnPlus_Click(sender As Object, e As EventArgs) Handles btnPlus.Click

        Dim pos As DsAuftrag.PositionenRow

        If SelectedType = PositionenArt.Schluesselloch Then
            ' Any position type other than Zylinder matches here. When several positions share a
            ' marking, the first in ExistingPos wins.
            pos = CliqWizardContext.ExistingPos.FirstOrDefault(Function(p) p.PositionenArt <> PositionenArt.Zylinder AndAlso p.IndividualMarking(CliqWizardContext.AnlTyp) = SelectedMarking)
        Else
            pos = CliqWizardContext.ExistingPos.FirstOrDefault(Function(p) p.PositionenArt = PositionenArt.Zylinder AndAlso p.IndividualMarking(CliqWizardContext.AnlTyp) = SelectedMarking)
        End If

        ' A marking with no matching position adds nothing and shows no message.
        If pos Is Nothing Then
            Return
        End If

        ' Only orders of type AddtoInstallationOrue reject positions that are not electronic.
        If CliqWizardContext.OrderType = AuftragsArt.AddtoInstallationOrue AndAlso Not pos.IsElectronic Then
            Common.ExceptionHandler.ShowInformation(Resources.ErrorMessage_CloneOrder_OnlyElectronic, "", Nothing, MessageBoxButtons.OK, "")
            Return
        End If

        ' Contains compares row references, so a position can be added once; the list and the grid
        ' stay the same length.
        If CliqWizardContext.AddedPos.Contains(pos) Then
            Common.ExceptionHandler.ShowInformation(Resources.ErrorMessage_ItemAlreadyAdded, "", Nothing, MessageBoxButtons.OK, "")
            Return
        End If

        CliqWizardContext.AddedPos.Add(pos)

        Dim row As DataRow
        row = AddedPosTable.NewRow
        row(_colTypeName) = DirectCast(cbType.SelectedItem, ComboBoxItem).Text
        row(_colMarkingName) = SelectedMarking
        row(_colArticleName) = pos.ArtikelString
        row(_colDescriptionName) = pos.Bezeichnung1

        AddedPosTable.Rows.Add(row)
        ' Reassigning the same table keeps the grid bound to the accumulated rows.
        DataGridView1.DataSource = AddedPosTable

        ' Refocusing and selecting the marking text readies the combo for the next entry.
        If cbMarkingKeys.Visible Then
            cbMarkingKeys.Focus()
            cbMarkingKeys.SelectAll()
        Else
            cbMarkingCyls.Focus()
            cbMarkingCyls.SelectAll()
        End If

        ' After the first add, this turns ButtonNextEnabled from False to True.
        OnStatusChanged(New EventArgs)


    End Sub

    Private _addedPosTable As DataTable

    Private ReadOnly Property AddedPosTable As DataTable
        Get

            ' Created on first use with four columns. Columns.Add with only a name makes String
            ' columns.
            If _addedPosTable Is Nothing Then
                _addedPosTable = New DataTable
                _addedPosTable.Columns.Add(_colTypeName)
                _addedPosTable.Columns.Add(_colMarkingName)
                _addedPosTable.Columns.Add(_colArticleName)
                _addedPosTable.Columns.Add(_colDescriptionName)
            End If

            Return _addedPosTable
        End Get
    End Property

#Region "AotBaseControl"
    Public Overrides Function UnloadControl() As Boolean

        ' ToList takes a snapshot before the loop deletes rows. Related closure rows are deleted
        ' before their position.
        For Each pos In CliqWizardContext.Order.Positionen.ToList
            If Not pos.ESchliessungenRow Is Nothing Then
                pos.ESchliessungenRow.Delete()
            End If
            If Not pos.SchliessungenRow Is Nothing Then
                pos.SchliessungenRow.Delete()
            End If
            pos.Delete()
        Next

        CliqWizardContext.Order.DeleteUnusedElectronicLayersInERW()
        ' The context Order is replaced with the returned order, built from AddedPosSorted. The
        ' function returns True, so this step never blocks leaving.
        CliqWizardContext.Order = OrderManager.CreateNewOrderFromSpl(CliqWizardContext.Lockchart, CliqWizardContext.Order, CliqWizardContext.AddedPosSorted, CyriVikContext.Current.CurrentUser, CyriVikConfig.Current.UserConfiguration)

        Return True
    End Function
#End Region

    Private Sub btnQRcode_Click(sender As Object, e As EventArgs) Handles btnQRcode.Click
        ' InputBox returns an empty string on Cancel, which skips everything.
        Dim str As String = InputBox("QR-Code:")

        If Not String.IsNullOrEmpty(str) Then
            Try

                Dim qrCode As New QrCodeInfo(str)

                ' Validation failures are thrown with resource messages and shown by the Catch
                ' below.
                If qrCode.CorrectCliqQrcode = False Then Throw New Exception(Resources.PositionNotFoundInLockchart)
                If qrCode.AnlNummer <> CliqWizardContext.AnlagenNr Then Throw New Exception(Resources.ErrorMessage_OrderMustHaveSingleMksHeader_DocOnly)

                ' "K" selects index 0, the Schluesselloch item; any other type code selects index
                ' 1. The index change fills and shows the matching combo before the search below.
                cbType.SelectedIndex = IIf(qrCode.PositionsTyp = "K", 0, 1)


                ' The marking must be in the context's marking list for the chosen type.
                If (qrCode.PositionsTyp = "K" AndAlso Not CliqWizardContext.KeyMarkings.Contains(qrCode.Marking)) OrElse
                    (qrCode.PositionsTyp <> "K" AndAlso Not CliqWizardContext.CylMarkings.Contains(qrCode.Marking)) Then
                    Throw New Exception(Resources.PositionNotFoundInLockchart)
                End If

                Dim cb As ComboBox = IIf(qrCode.PositionsTyp = "K", cbMarkingKeys, cbMarkingCyls)

                ' The loop does not stop at a match, so the last item whose Value equals the
                ' marking is selected.
                For Each itm In cb.Items
                    Dim combo As ComboBoxItem = CType(itm, ComboBoxItem)
                    If combo.Value.ToString = qrCode.Marking Then
                        cb.SelectedItem = combo
                    End If
                Next

                ' Uses the same path as a manual add, including the electronic and duplicate
                ' checks.
                btnPlus.PerformClick()

            Catch ex As Exception
                ' Any exception in the block, including one from the QrCodeInfo constructor, ends
                ' up as an error message.
                Common.ExceptionHandler.ShowError(ex.Message)
            End Try
        End If

    End Sub

End Class
End Namespace
