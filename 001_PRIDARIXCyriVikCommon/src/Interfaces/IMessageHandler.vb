' Declares how the program asks and informs the user through dialogs, each call returning the
' DialogResult of the button chosen, and how it reports exceptions to the user.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Interfaces
    Public Interface IMessageHandler

#Region "Ask"
        ''' <summary>
        ''' The question overloads take any mix of caption, caption icon and buttons, except an icon
        ''' with only a caption or only buttons; the last overload takes all four.
        ''' </summary>
        Overloads Function AskUser(ByVal question As String) As DialogResult
        Overloads Function AskUser(ByVal question As String, ByVal captionIcon As Icon) As DialogResult
        Overloads Function AskUser(ByVal question As String, ByVal caption As String) As DialogResult
        Overloads Function AskUser(ByVal question As String, ByVal buttons As MessageBoxButtons) As DialogResult
        Overloads Function AskUser(ByVal question As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
        Overloads Function AskUser(ByVal question As String, ByVal caption As String, ByVal captionIcon As Icon, ByVal buttons As MessageBoxButtons) As DialogResult
#End Region

#Region "Inform"
        ''' <summary>
        ''' Informing takes a caption and buttons but never an icon, yet it still returns a
        ''' DialogResult, so a caller can tell which button closed the message.
        ''' </summary>
        Overloads Function InformUser(ByVal message As String) As DialogResult
        Overloads Function InformUser(ByVal message As String, ByVal caption As String) As DialogResult
        Overloads Function InformUser(ByVal message As String, ByVal buttons As MessageBoxButtons) As DialogResult
        Overloads Function InformUser(ByVal message As String, ByVal caption As String, ByVal buttons As MessageBoxButtons) As DialogResult
#End Region

        ''' <summary>
        ''' Shows the user what went wrong; True when the exception was one of the known cases.
        ''' </summary>
        Function HandleException(ByVal ex As Exception, ByRef exitApplikation As Boolean) As Boolean

    End Interface
End Namespace
