' Runs an order check on a background thread and shows its results in this dialog.
' CreateNewInstance closes any open dialog through its OK button and keeps one shared instance,
' and StartCheck hands the current order, position view and articles to a ThreadStarter run on a
' worker thread. Notifications from the worker are marshalled to the UI thread by
' checkOrder_Notification. The final one, sent by the ThreadStarter, carries the ResultCollection
' and switches the dialog to its result view. Check boxes filter the bound list, double-clicking
' an entry moves the main window to the problem, and OK, Cancel or closing aborts a running
' worker.
Imports System.Threading
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager.CheckResult
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Controls
Imports LocalisationResources = PRIDARIX.CyriVik.Localisation.Properties.Resources


Public Class frmCheckOrder   '2015-04-17 Klasse für Fenster in öffentlich geändert
    Inherits PRIDARIX.CyriVik.Controls.CyriVikFormBase

   
    ''' <summary>
    ''' Holds the inputs read from the context on the UI thread in StartCheck, so the worker checks
    ''' the values captured at that moment.
    ''' </summary>
    Private Class ThreadStarter
        Public Order As DsAuftrag
        Public PositionenView As DataView
        Public Article As DsArtikel
        Public CallBack As EventHandler(Of NotificationEventArgs)

        Public Sub Start()
            Try
                ' The same callback is passed to CheckOrder and is then used once more to deliver
                ' the result.
                Dim result = Global.PRIDARIX.CyriVik.InformationManager.OrderManager.CheckOrder(Order, PositionenView, Article, CallBack, ContextSecurityHelper.MayDocumentSVA())
                ' The sender is this ThreadStarter and the result travels in ObjectState with -1
                ' percent; SetCheckStatus tells this final report apart by the sender's type.
                If (CallBack IsNot Nothing) Then CallBack.BeginInvoke(Me, New NotificationEventArgs(Nothing, -1, result), Nothing, Nothing)
            Catch e As ThreadAbortException
                ' Reached when Cancel, OK or closing the dialog aborts the worker while the check is still running.
                Exit Sub
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Set by CreateNewInstance and cleared in FormClosed, so Instance returns Nothing while no
    ''' dialog is open.
    ''' </summary>
    Private Shared _singleton As frmCheckOrder = Nothing
    ''' <summary>
    ''' Created by StartCheck; aborted by Cancel, by OK and when the form closes.
    ''' </summary>
    Private _worker As System.Threading.Thread = Nothing
    ''' <summary>
    ''' Stays Nothing until the final notification, so HasErrors, HasWarnings and HasHints are only
    ''' read after it has been set.
    ''' </summary>
    Private _checkResult As Global.PRIDARIX.CyriVik.InformationManager.CheckResult.ResultCollection
    ''' <summary>
    ''' Blocks the shared CheckedChanged handler while ShowResults sets the three boxes, so the list
    ''' is not rebuilt during that setup.
    ''' </summary>
    Private _initializing As Boolean
    ''' <summary>
    ''' Bound to lstErrors; its DataSource is either the whole result collection or a filtered list
    ''' of it.
    ''' </summary>
    Private ReadOnly _bindingSource As New BindingSource

    ''' <summary>
    ''' Private so that instances come only from CreateNewInstance.
    ''' </summary>
    Private Sub New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.lstErrors.DataSource = _bindingSource
        HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, LocalisationResources.Help_Keyword_CheckOrder)
        Me.Icon = My.Resources.CheckListTransparent
    End Sub

    Public Shared ReadOnly Property Instance As frmCheckOrder
        Get
            Return _singleton
        End Get
    End Property

    Private Shared ReadOnly Property Controller As MainFormController
        Get
            Return MainFormController.GetInstance(frmMain)
        End Get
    End Property


    Private _CheckType As CheckType
    Public Property CheckType As CheckType
        Get
            Return _CheckType
        End Get
        Set(value As CheckType)
            _CheckType = value
        End Set
    End Property

    ''' <summary>
    ''' If a dialog is already open, clicking its OK button aborts its worker and closes it, and its
    ''' FormClosed clears the shared field before the new dialog is stored. The check does not start
    ''' here; the caller must call StartCheck.
    ''' </summary>
    Public Shared Function CreateNewInstance(checkType As CheckType) As frmCheckOrder
        If (_singleton IsNot Nothing) Then
            _singleton.btnOk.PerformClick()
        End If
        _singleton = New frmCheckOrder
        _singleton.CheckType = checkType

        Return _singleton
    End Function

    Public Sub StartCheck()

        Dim tst = New ThreadStarter
        tst.Order = CyriVikContext.CurrentOrder
        tst.PositionenView = CyriVikContext.CurrentPositionView.CurrentView
        tst.Article = CyriVikContext.Articles
        tst.CallBack = AddressOf checkOrder_Notification

        ' Background thread, so it does not keep the process alive; the cultures are copied so
        ' texts produced on the worker match the UI language.
        _worker = New Threading.Thread(AddressOf tst.Start)
        _worker.CurrentCulture = System.Threading.Thread.CurrentThread.CurrentCulture
        _worker.CurrentUICulture = System.Threading.Thread.CurrentThread.CurrentUICulture
        _worker.IsBackground = True
        _worker.Start()
    End Sub

    ''' <summary>
    ''' Shared handler, so the closing form is taken from sender to reach its worker.
    ''' </summary>
    Private Shared Sub frmCheckOrder_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim frm = TryCast(sender, frmCheckOrder)
        If frm IsNot Nothing AndAlso frm._worker IsNot Nothing AndAlso frm._worker.IsAlive Then
            frm._worker.Abort(False)
        End If
        _singleton = Nothing
    End Sub

    Private Sub checkOrder_Notification(sender As Object, e As NotificationEventArgs)
        ' Invoke runs SetCheckStatus on the UI thread, which owns the controls, and blocks the
        ' worker until it returns.
        Me.Invoke(New EventHandler(Of NotificationEventArgs)(AddressOf SetCheckStatus), sender, e)
    End Sub

    Private Sub SetCheckStatus(sender As Object, e As NotificationEventArgs)
        ' Only the final report with a state ends checking; every other notification just updates
        ' the action label and progress bar. A state that is not a ResultCollection leaves
        ' _checkResult Nothing, and EndChecking then does nothing.
        If TypeOf sender Is ThreadStarter AndAlso e.ObjectState IsNot Nothing Then
            _checkResult = TryCast(e.ObjectState, Global.PRIDARIX.CyriVik.InformationManager.CheckResult.ResultCollection)
            _bindingSource.DataSource = _checkResult
            EndChecking()
        Else
            lblCurrentAction.Text = e.Notification
            prgCheck.Value = e.PercentComplete
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If (_worker IsNot Nothing) Then _worker.Abort(True)
    End Sub

    ''' <summary>
    ''' The message adds one suffix for the most severe kind found, errors before warnings before
    ''' hints; one warning and two hints give the warnings text. OK then becomes both accept and
    ''' cancel button, so Enter and Escape close the dialog.
    ''' </summary>
    Private Sub EndChecking()
        If (_checkResult IsNot Nothing) Then
            grpChecking.Visible = False
            grpResult.Visible = True

            Dim msg As String = LocalisationResources.CheckOrder_EndCheckOrder
            ' With no entries, the list and copy button are not made visible here and the checked
            ' image is shown.
            If _checkResult.Any Then
                If HasErrors Then
                    msg &= " " & LocalisationResources.CheckOrder_ErrorFound
                ElseIf HasWarnings Then
                    msg &= " " & LocalisationResources.CheckOrder_WarningsFound
                Else
                    msg &= " " & LocalisationResources.CheckOrder_HintsFound
                End If
                picResult.Image = My.Resources.Error_32x32
                lstErrors.Visible = True
                btnCopy.Visible = True

                ShowResults()
            Else
                msg &= " " & LocalisationResources.CheckOrder_NoError
                picResult.Image = My.Resources.Checked_32x32
            End If
            lblResult.Text = msg
            Me.AcceptButton = btnOk
            Me.CancelButton = btnOk
        End If
    End Sub

    Private ReadOnly Property HasHints As Boolean
        Get
            Return _checkResult.Hints.Any
        End Get
    End Property

    Private ReadOnly Property HasWarnings As Boolean
        Get
            Return _checkResult.Warnings.Any
        End Get
    End Property

    Private ReadOnly Property HasErrors As Boolean
        Get
            Return _checkResult.Errors.Any
        End Get
    End Property

    ''' <summary>
    ''' Each box is checked and enabled only if its kind exists, so an empty category cannot be
    ''' switched on; the list keeps the unfiltered collection bound in SetCheckStatus.
    ''' </summary>
    Private Sub ShowResults()
        If _checkResult IsNot Nothing Then
            _initializing = True
            ChbShowErrors.Checked = HasErrors
            ChbShowErrors.Enabled = HasErrors

            ChbShowWarnings.Checked = HasWarnings
            ChbShowWarnings.Enabled = HasWarnings

            ChbShowHints.Checked = HasHints
            ChbShowHints.Enabled = HasHints

            _initializing = False

            ChbShowErrors.Visible = True
            ChbShowWarnings.Visible = True
            ChbShowHints.Visible = True
        End If
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        If (_checkResult IsNot Nothing) Then
            Clipboard.SetText(_checkResult.ToString)
        End If
    End Sub

    Private Sub btnCopy_MouseEnter(sender As Object, e As EventArgs) Handles btnCopy.MouseEnter
        btnCopy.Image = My.Resources.ClipBoardCopy_16x16
    End Sub

    Private Sub btnCopy_MouseLeave(sender As Object, e As EventArgs) Handles btnCopy.MouseLeave
        btnCopy.Image = My.Resources.ClipBoardCopy_16x16
    End Sub

    ''' <summary>
    ''' IndexFromPoint is negative when the double-click lands on empty space below the items, so
    ''' navigation happens only on a real entry.
    ''' </summary>
    Private Sub lstErrors_DoubleClick(sender As Object, e As EventArgs) Handles lstErrors.DoubleClick
        Dim p As Point = Cursor.Position
        p = lstErrors.PointToClient(p)
        If lstErrors.IndexFromPoint(p) >= 0 Then
            SwitchToView(lstErrors.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' The index refers to the binding source, so it matches the possibly filtered list shown. Each
    ''' error location picks a main view, and Details is used as the key for selecting or filtering
    ''' positions.
    ''' </summary>
    Private Sub SwitchToView(index As Integer)
        'switch to location
        Dim ent = DirectCast(_bindingSource.Item(index), ResultEntry)
        If ent IsNot Nothing Then
            Select Case ent.ErrorLocation
            Case ErrorLocation.Order, ErrorLocation.OrderHead
                Controller.SwitchToView(MainViewBase.View.Order)
            Case ErrorLocation.Delivery
                CyriVikContext.CurrentPositionView.SetPositionNoFilter(ent.Details)
                Dim mv = TryCast(Controller.GetView(MainViewBase.View.OrderItems), MainView_OrderItems)
                If mv IsNot Nothing Then
                    mv.SwitchToDeliveryItemsView()
                End If
                Controller.SwitchToView(MainViewBase.View.OrderItems)
            Case ErrorLocation.TextEditor, ErrorLocation.PaymentInstructions
                Controller.SwitchToView(MainViewBase.View.OrderItems, MainView_OrderItems.ItemsTabs.TextEditor)
            Case ErrorLocation.Siegeln
                CyriVikContext.CurrentPositionView.SetPositionNoFilter(ent.Details)
                Controller.SwitchToView(MainViewBase.View.SealingView)
            Case ErrorLocation.Monteur
                ' For the two positioning plant types, the E-functions programming message selects
                ' the position and any other message sets a marking filter; for other plants a
                ' failing Spos filter is ignored, so the switch to Assembly still happens.
                If (New AnlagenTyp() {AnlagenTyp.Positionieranlage, AnlagenTyp.Positionieranlage_Ecotronic}).Contains(CyriVikContext.CurrentAuftragsKopfRow.AnlagenTyp) Then
                    If ent.Message = LocalisationResources.CheckOrder_ProgrammingDeviceWithEFunctions Then
                        CyriVikContext.CurrentPositionView.SetPositionNoFilter(ent.Details)
                    Else
                        CyriVikContext.CurrentPositionView.SetMarkingFilter(ent.Details)
                    End If
                Else
                    Try
                        CyriVikContext.CurrentPositionView.SetSposFilter(ent.Details)
                    Catch ex As Exception
                    End Try
                End If
                Controller.SwitchToView(MainViewBase.View.Assembly)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Also called through PerformClick by CreateNewInstance; closing raises FormClosed, which
    ''' clears the shared instance.
    ''' </summary>
    Friend Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If _worker.IsAlive Then
            _worker.Abort(False)
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by all three boxes; checking Errors and Hints builds {Hint, Error} and binds only
    ''' those entries.
    ''' </summary>
    Private Sub ChbShowErrors_CheckedChanged(sender As Object, e As EventArgs) Handles ChbShowHints.CheckedChanged, ChbShowWarnings.CheckedChanged, ChbShowErrors.CheckedChanged
        If _initializing Then Exit Sub

        Dim typelist As New List(Of ErrorType)
        If ChbShowHints.Checked Then typelist.Add(ErrorType.Hint)
        If ChbShowWarnings.Checked Then typelist.Add(ErrorType.Warning)
        If ChbShowErrors.Checked Then typelist.Add(ErrorType.Error)
        _bindingSource.DataSource = _checkResult.GetFilteredCollection(typelist.ToArray).ToList
    End Sub

End Class
