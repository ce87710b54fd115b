' Final wizard step: reports the outcome stored in the shared context's LastException and sets the
' container form's DialogResult. No exception, or a UserInformationException, counts as success;
' any other exception picks an error text by its type. The calls run in order: LoadControl sets
' the message and the open-file checkbox, DoWork shows an error dialog, and UnloadControl reads
' the checkbox. When an ImportException remains and the box is checked, it collects the plan's
' errors and opens the file on another thread with them marked.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.DTS

Imports Microsoft.VisualBasic

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Threading
Imports System.Windows.Forms


Public Class ctlExcelImportWizard_03_Finish : Inherits AdvancedControls.WizardControl

#Region "Private Members"
    ''' <summary>
    ''' Set by LoadControl and shown by DoWork. It is empty on success.
    ''' </summary>
    Dim _errorMsg As String
    ''' <summary>
    ''' Built in UnloadControl and read by StartExcel on its thread.
    ''' </summary>
    Dim _fehlerliste As List(Of ImportException)

#End Region


#Region "WizardControl Overrides"
    Public Overrides ReadOnly Property ButtonBackEnabled() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonCancelEnabled() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Resources.Buttons_Finish
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Resources.ExcelImport_ImportReady
        End Get
    End Property

    Private ReadOnly Property InstallContext() As ctlExcelImportWizard_01_CollectData.ExcelImportContext
        Get
            Return CType(Me.Context.Item("ExcelExportContext"), ctlExcelImportWizard_01_CollectData.ExcelImportContext)
        End Get
    End Property
    Public ReadOnly Property NewOrder() As DsAuftrag
        Get
            Return Me.InstallContext.Order
        End Get
    End Property

    Public Overrides Sub LoadControl(ByVal parentFrm As AdvancedControls.WizardForm)
        MyBase.LoadControl(parentFrm)

        ' Nothing here means the import succeeded.
        Dim e As Exception = Me.InstallContext.LastException

        ' Only an ImportException shows the box. It starts checked unless the message is the
        ' wrong-format text. With e Nothing, Visible is False, so AndAlso never reads e.Message.
        chkOpenFile.Visible = TypeOf e Is ImportException
        chkOpenFile.Checked = chkOpenFile.Visible AndAlso e.Message <> Resources.ExcelImport_Error_WrongExcelFormat

        If e Is Nothing OrElse TypeOf e Is UserInformationException Then
            Me.picSymbol.Image = My.Resources.Checked_256x256
            Me.lblMessage.Text = Resources.OperationSuccess

            _errorMsg = String.Empty

            ' The informational text is appended to the success message. Clearing LastException
            ' makes DoWork show nothing and UnloadControl return OK.
            If (TypeOf e Is UserInformationException) Then
                Me.lblMessage.Text &= " " & e.Message
                Me.InstallContext.LastException = Nothing
            End If

        Else
            Me.picSymbol.Image = My.Resources.Cancel_256_256
            ' An UnknownFormatException gets the template text, a UserErrorException its own
            ' message, and any other exception the generic text.
            If TypeOf (e) Is UnknownFormatException Then
                _errorMsg = Resources.UnknownFormat_Template
            ElseIf TypeOf (e) Is UserErrorException Then
                _errorMsg = e.Message
            Else
                _errorMsg = Resources.UnknownException
            End If

            Me.lblMessage.Text = _errorMsg
        End If

    End Sub

    Public Overrides Sub DoWork()
        MyBase.DoWork()
        ' The error dialog appears only for exceptions that are neither ImportException nor
        ' UserInformationException. Import errors go to the marked file instead.
        If Not Me.InstallContext.LastException Is Nothing AndAlso
            Not TypeOf (Me.InstallContext.LastException) Is ImportException AndAlso
            Not TypeOf (Me.InstallContext.LastException) Is UserInformationException Then
            Common.ExceptionHandler.ShowError(_errorMsg, Me.InstallContext.LastException)
        End If
        If Not Me.InstallContext.LastException Is Nothing Then
            Dim ex As ImportException = TryCast(Me.InstallContext.LastException, ImportException)
        End If
    End Sub

    Public Overrides Function UnloadControl() As Boolean
        ' The result is OK with no exception left, otherwise Abort.
        If Me.InstallContext.LastException Is Nothing Then
            Me.ContainerForm.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.ContainerForm.DialogResult = Windows.Forms.DialogResult.Abort

            Dim exImport As ImportException = TryCast(Me.InstallContext.LastException, ImportException)
            If Not exImport Is Nothing AndAlso chkOpenFile.Checked Then
                Try
                    Dim excelMgr As New ExcelManager
                    _fehlerliste = New List(Of ImportException)
                    _fehlerliste.Add(exImport)
                    ' The list holds the import exception first, followed by every error
                    ' CheckExcelPlan finds in the file.
                    _fehlerliste.AddRange(excelMgr.CheckExcelPlan(InstallContext.FileName, True))
                    ' Start returns at once, so unloading goes on while Excel opens.
                    Dim excelThread As New Thread(AddressOf StartExcel)
                    excelThread.Start()

                Catch ex As Exception
                    Common.ExceptionHandler.ShowError(Resources.UnknownException, ex)
                End Try
            End If
        End If

        Return MyBase.UnloadControl()
    End Function

#End Region

    ''' <summary>
    ''' Runs on the worker thread. Errors there are shown through the handler, not thrown.
    ''' </summary>
    Sub StartExcel()
        Try
            Dim excelMgr As New ExcelManager
            excelMgr.OpenFileAndMarkRange(InstallContext.FileName, _fehlerliste)
        Catch ex As Exception
            Common.ExceptionHandler.ShowError(Resources.UnknownException, ex)
        End Try


    End Sub

End Class
