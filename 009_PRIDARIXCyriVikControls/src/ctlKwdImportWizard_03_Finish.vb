Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Localisation.Properties

''' <summary>
''' Last step of the KWD import wizard: shows whether the import succeeded; Finish closes the wizard
''' with OK only when no error remains.
''' </summary>
Public Class ctlKwdImportWizard_03_Finish
    Inherits WizardControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Overrides ReadOnly Property StepDescription As String
        Get
            Return Resources.ExcelImport_ImportReady
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonBackEnabled As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCancelEnabled As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonNextCaption As String
        Get
            Return Resources.Buttons_Finish
        End Get
    End Property

    Private ReadOnly Property ImportContext As ctlKwdImportWizard_01_CollectData.KwdImportContext
        Get
            Return CType(Me.Context.Item(ctlKwdImportWizard_01_CollectData.KWDIMPORT_CONTEXT_KEY), ctlKwdImportWizard_01_CollectData.KwdImportContext)
        End Get
    End Property

    ''' <summary>No error, or a user information, counts as success; other errors are named.</summary>
    Public Overrides Sub LoadControl(parentForm As WizardForm)
        ' The base load runs first, then the page reads the error the import step left in the
        ' shared context.
        MyBase.LoadControl(parentForm)
        Dim ex As Exception = ImportContext.LastException
        ' A UserInformationException counts as success. Its message is added after the success
        ' text with one space, and with no error nothing is added.
        If ex Is Nothing OrElse TypeOf ex Is UserInformationException Then
            picSymbol.Image = My.Resources.Checked_256x256
            lblMessage.Text = Resources.OperationSuccess & If(ex Is Nothing, "", " " & ex.Message)
            ' Clearing the error makes DoWork show no dialog and makes UnloadControl close with
            ' OK.
            ImportContext.LastException = Nothing
        Else
            picSymbol.Image = My.Resources.Cancel_256_256
            ' Only UserErrorException and ImportException messages are shown as they are. Any
            ' other error shows UnknownException here, and DoWork passes on its details.
            lblMessage.Text = If(TypeOf ex Is UserErrorException OrElse TypeOf ex Is ImportException, ex.Message, Resources.UnknownException)
        End If
    End Sub

    Public Overrides Sub DoWork()
        MyBase.DoWork()
        Dim ex As Exception = ImportContext.LastException
        ' The same test as LoadControl's, so the error dialog opens only for errors whose message
        ' was replaced by the generic text.
        If ex IsNot Nothing AndAlso Not TypeOf ex Is UserErrorException AndAlso Not TypeOf ex Is ImportException Then
            Common.ExceptionHandler.ShowError(lblMessage.Text, ex)
        End If
    End Sub

    Public Overrides Function UnloadControl() As Boolean
        ' OK only when no error remains after LoadControl, otherwise Abort, so the caller of the
        ' wizard can tell a failed import.
        Me.ContainerForm.DialogResult = If(ImportContext.LastException Is Nothing, System.Windows.Forms.DialogResult.OK, System.Windows.Forms.DialogResult.Abort)
        Return MyBase.UnloadControl()
    End Function

End Class
