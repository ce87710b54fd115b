Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common.Configuration

Public Class frmAbout

#Region " Private Events " 
  Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' A failure here only leaves the details unset; the help setup below runs regardless.
    Try
      ' retrieve information about the system
      Dim infoHelper As InformationHelper = New InformationManager.InformationHelper()
      txtInfo.Text = infoHelper.ApplicationInformation

      ' Clear the selection so the details don't show highlighted when the box gets focus on load.
      txtInfo.SelectionStart = 0
      txtInfo.SelectionLength = 0
    Catch ex As Exception
      ' log the exception 
      If (IsWarnEnabled) Then Log.Warn("Error while collecting exception information.", ex)
    End Try

    'Set help namespace
    HelpProvider1.HelpNamespace = CyriVikPath.CyriVikHelpFile

    'Set help keyword filter for search
    HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)

    'Set help keyword f1 for help
    HelpProvider1.SetHelpKeyword(Me, Localisation.Properties.Resources.Help_Keyword_Help)

  End Sub
#End Region
End Class
