' Shows the OLE DB Data Link dialog through late-bound COM objects ("ADODB.Connection" and
' "DataLinks") and keeps the result in shared state. Show resets the stored string to the default
' before prompting. After Show, ConnectionString holds the edited string on OK, the default on
' Cancel, or an empty string on Abort when the COM objects cannot be created or the prompt fails.
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Controls.Common.ExceptionHandler
Imports PRIDARIX.CyriVik.Localisation.Properties

Public Class ConnectionDialog

    Private Const DefaultConnectionString As String = "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;"
    Private Shared _ConnectionString As String

    Shared Sub New()
        ConnectionString = DefaultConnectionString
    End Sub

    Public Shared Function Show() As System.Windows.Forms.DialogResult
        Try
            Dim con As Object = CreateObject("ADODB.Connection")
            Dim ddl As Object = CreateObject("DataLinks")
            ' The reset makes each call start from the default instead of the previous result, and
            ' it is also what Cancel leaves behind.
            ConnectionString = DefaultConnectionString

            con.ConnectionString = ConnectionString

            If ddl.PromptEdit(con) Then
                ConnectionString = con.ConnectionString
                Return DialogResult.OK
            Else
                Return DialogResult.Cancel
            End If
        Catch ex As Exception
            ' Cleared so callers reading ConnectionString after an Abort do not pick up the
            ' default as if it had been chosen.
            ConnectionString = String.Empty
            ShowError(Resources.CannotCreateConnectionStringDialog, ex)
            Return DialogResult.Abort
        End Try
    End Function

    Public Shared Property ConnectionString() As String
        Get
            Return _ConnectionString
        End Get
        Set(ByVal Value As String)
            _ConnectionString = Value
        End Set
    End Property
End Class
