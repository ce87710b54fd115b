' Factory for ErrorMessage instances. Each shared, parameterized read-only property builds a new
' ErrorMessage with its own fixed code from 1 to 6 and a text formatted from a Localisation
' resource with the given argument.
Imports PRIDARIX.CyriVik.Localisation

Public Class ErrorMessages

#Region ".Ctor"

    ''' <summary>
    ''' The private constructor leaves the shared members as the only way to use the class.
    ''' </summary>
    Private Sub New()
    End Sub

#End Region

#Region "Factory Functions"

    ''' <summary>
    ''' Every get creates a new object; maxLength fills the first placeholder of the resource text.
    ''' </summary>
    Public Shared ReadOnly Property ValueWasShorten(ByVal maxLength As Integer) As ErrorMessage
        Get
            Return New ErrorMessage(1, String.Format(Properties.Resources.ValueWasShorten, maxLength))
        End Get
    End Property

    Public Shared ReadOnly Property NewDateWasSet(ByVal newDate As Date) As ErrorMessage
        Get
            ' Two format arguments: the AuftragsDatum resource text as the first and newDate as
            ' the second.
            Return New ErrorMessage(2, String.Format(Properties.Resources.NewDateWasSet, Properties.Resources.AuftragsDatum, newDate))
        End Get
    End Property

    Public Shared ReadOnly Property ValueIsNotValid(ByVal strValue As String) As ErrorMessage
        Get
            Return New ErrorMessage(3, String.Format(Properties.Resources.ValueIsNotValid, strValue))
        End Get
    End Property

    Public Shared ReadOnly Property MerkmalWasSkipped(ByVal strValue As String) As ErrorMessage
        Get
            Return New ErrorMessage(4, String.Format(Properties.Resources.MerkmalWasSkipped, strValue))
        End Get
    End Property

    Public Shared ReadOnly Property CannotFindSchliessung(ByVal strValue As String) As ErrorMessage
        Get
            Return New ErrorMessage(5, String.Format(Properties.Resources.CannotFindSchliessung, strValue))
        End Get
    End Property

    Public Shared ReadOnly Property FunktionWasSkipped(ByVal strValue As String) As ErrorMessage
        Get
            Return New ErrorMessage(6, String.Format(Properties.Resources.FunktionWasSkipped, strValue))
        End Get
    End Property

#End Region

End Class
