' Reports the outcome of the Excel export and optionally opens the written file. LoadControl sorts
' the LastException left by the export step into success, success with a warning, or failure. It
' sets the icon, message and _errorMsg, and clears LastException for warnings and I/O errors.
' DoWork then shows an error dialog only for an exception that is still set. UnloadControl saves
' the open-file choice and launches the file only when neither an exception nor an error message
' remains.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Localisation.Properties
Imports PRIDARIX.CyriVik.ExceptionHandler
Imports APPCTX = PRIDARIX.CyriVik.ApplicationContext
Imports ResExt = PRIDARIX.CyriVik.Localisation.Properties.Resources

Public Class ctlExcelExportWizard_03_Finish

#Region "Constructor / Destructor"
    ''' <summary>
    ''' Default-Konstruktor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' Dieser Aufruf ist von Windows Form Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu
    End Sub
#End Region


#Region "Properties"
    Private Shared ReadOnly Property Config() As APPCTX.CyriVikConfig
        Get
            Return APPCTX.CyriVikConfig.Current
        End Get
    End Property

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
            Return Localisation.Properties.Resources.Buttons_Finish
        End Get
    End Property

    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return ResExt.ExcelExport_ExportReady
        End Get
    End Property

    Private ReadOnly Property InstallContext() As ctlExcelExportWizard_01_CollectData. _
                                                ExcelExportContext
        Get
            Return CType(Me.Context(ctlExcelExportWizard_01_CollectData.EXCELEXPORT_CONTEXT_KEY),  _
                         ctlExcelExportWizard_01_CollectData.ExcelExportContext)
        End Get
    End Property

    ''' <summary>
    ''' String der die aufgetretene Exception enthält (falls vorhanden)
    ''' </summary>
    Private _errorMsg As String
#End Region

#Region "Methods"
    Public Overrides Sub LoadControl(ByVal parent As PRIDARIX.CyriVik.AdvancedControls.WizardForm)
        MyBase.LoadControl(parent)
        Dim ex As Exception = Me.InstallContext.LastException

        Me.chkOpenFile.Checked = APPCTX.CyriVikConfig.Current.UserConfiguration.ExcelExportDefaultOpenNewFile

        If ex Is Nothing Then
            Me.picSymbol.Image = My.Resources.Checked_256x256
            Me.lblMessage.Text = ResExt.OperationSuccess
            Me._errorMsg = String.Empty

            Me.chkOpenFile.Visible = True
        Else
            ' A UserInformationException counts as success: its message is appended and the
            ' exception cleared, so DoWork shows no error dialog and the file may still be opened.
            If TypeOf ex Is UserInformationException Then
                Me.picSymbol.Image = My.Resources.Warning_256_256
                Me.lblMessage.Text = ResExt.OperationSuccess & " " & ex.Message
                Me._errorMsg = String.Empty
                Me.chkOpenFile.Visible = True

                Me.InstallContext.LastException = Nothing

            Else
                Me.picSymbol.Image = My.Resources.Cancel_256_256

                ' The type checks run in this order, so the first matching branch picks the
                ' message. Only the I/O case clears the exception, which leaves the message in the
                ' label without an error dialog in DoWork.
                If TypeOf ex Is UnknownFormatException Then
                    Me._errorMsg = ResExt.UnknownFormat_Template
                ElseIf TypeOf ex Is UserErrorException OrElse _
                       TypeOf ex Is CyriVikException Then
                    Me._errorMsg = ex.Message
                ElseIf TypeOf ex Is System.IO.IOException Then
                    Me._errorMsg = ex.Message
                    Me.InstallContext.LastException = Nothing
                Else
                    Me._errorMsg = ResExt.UnknownException
                End If
                Me.lblMessage.Text = Me._errorMsg
                Me.chkOpenFile.Visible = False
            End If
        End If
    End Sub

    Public Overrides Sub DoWork()
        MyBase.DoWork()

        ' Only exceptions not cleared in LoadControl reach the error dialog, which is shown with
        ' the text chosen there.
        If Not Me.InstallContext.LastException Is Nothing Then
            Common.ExceptionHandler.ShowError(Me._errorMsg, Me.InstallContext.LastException)
        End If

    End Sub

    Public Overrides Function UnloadControl() As Boolean
        ' The checkbox choice is saved whatever the outcome and becomes the initial state the next
        ' time LoadControl runs.
        APPCTX.CyriVikConfig.Current.UserConfiguration.ExcelExportDefaultOpenNewFile = chkOpenFile.Checked

        If Me.InstallContext.LastException Is Nothing AndAlso String.IsNullOrEmpty(Me._errorMsg) _
           AndAlso chkOpenFile.Checked Then
            Dim proc As System.Diagnostics.Process = Nothing
            ' The export folder is remembered only on this path, e.g. C:\Export from
            ' C:\Export\A123.xlsx. The collect step uses it to prefill the next file name.
            Config.UserConfiguration.LastExcelExportPath = _
                 (New System.IO.FileInfo( _
                 Me.InstallContext.FileName)).DirectoryName

            Try
                proc = New System.Diagnostics.Process()
                Dim psi As System.Diagnostics.ProcessStartInfo = _
                    New System.Diagnostics.ProcessStartInfo( _
                    Me.InstallContext.FileName)

                ' Shell execution opens the file with the program associated with its extension.
                psi.UseShellExecute = True
                proc.StartInfo = psi
                proc.Start()
            Catch ex As System.ComponentModel.Win32Exception
                ' No program opens the file here; it stays written, as a PDF preview does
                ' without a PDF reader (PrintManager.PrintOrder).
            Finally
                ' Disposing releases the Process object only; the started program keeps running.
                proc.Dispose()
            End Try
        End If
        Return MyBase.UnloadControl()
    End Function
#End Region
End Class
