''' <summary>
'''     Class containing all possible command line parameters
''' </summary>
Public Class CommandLineArguments
    ''' <summary>
    '''     Indicates, whether parameters will be interpreted with a slash (/) or a minus (-)
    ''' </summary>
    Public Const ParameterSeparator As String = "-"

    ''' <summary>
    '''     Creates the database
    ''' </summary>
    Public Const CreateDatabase As String = "cd"

    ''' <summary>
    '''     Skips the Splash Screen
    ''' </summary>
    Public Const NoSplash As String = "nosplash"

    ''' <summary>
    '''     If specified, the Help Page will be shown
    ''' </summary>
    Public Const Help As String = "h"

    ''' <summary>
    '''     If specified, the application will uninstaller itself
    ''' </summary>
    Public Const Uninstall As String = "u"

    ''' <summary>
    '''     Skips the check for new application versions and subsequently downloads it
    ''' </summary>
    Public Const UpdateApplication As String = "udapp"

    ''' <summary>
    '''     Skips the check for new core data versions and subsequently downloads it
    ''' </summary>
    Public Const UpdateData As String = "uddata"

    ''' <summary>
    '''     If specified, the formular for creating a new cylinder project will be started instantly
    ''' </summary>
    Public Const StartCylinderAssistent As String = "cyl"

    ''' <summary>
    '''     If specified, the formular for creating a new kerper project will be started instantly
    ''' </summary>
    Public Const StartKeyrAssistent As String = "key"

    ''' <summary>
    '''     If specified, the formular for creating a new n/a project will be started instantly
    ''' </summary>
    Public Const StartNAAssistent As String = "neu"

    ''' <summary>
    '''     If specified, the formular for creating a new online database will be started instantly
    ''' </summary>
    Public Const dbConnection As String = "db:"

    ''' <summary>
    '''     Kapselt die statischen Eigenschaften der Konsolenargumente. Verhindert die Instanziierung.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Combine always uses "-", while Contains also accepts "/".
    ''' </summary>
    Public Shared Function Combine(arg As String) As String
        Return ParameterSeparator & arg
    End Function

    ''' <summary>
    '''     Kapslungsmethode. Kapselt die Standard-ParameterSeparators.
    '''     Sucht nach ("-" + arg) und ("/" + arg).
    ''' </summary>
    Public Shared Function Contains(
                args As ObjectModel.ReadOnlyCollection(Of String), arg As String) As Boolean
        If args Is Nothing Then
            Return False
        Else
            Dim s As String = Combine(arg)
            Dim s2 As String = "/" & arg
            ' ReadOnlyCollection.Contains uses exact, case-sensitive string equality. Only
            ' bare switches are found, so "-H" does not match "h", and "db:" followed by a
            ' value does not match at all.
            Return args.Contains(s) OrElse args.Contains(s2)
        End If
    End Function
End Class
