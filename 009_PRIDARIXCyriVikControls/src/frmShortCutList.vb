' Lists the user's stored article shortcuts in a grid and lets the user delete or rename the
' selected one from menu items. The grid is bound to a filtered, sorted copy of the configuration
' section, so each change is followed by rebinding.
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common.Configuration

Public Class frmShortCutList

    Dim list As List(Of UserConfigNeu.ArticleShortCut)

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        dataBinding()

    End Sub

    Private Sub dataBinding()
        ' Only entries with a non-empty article string are shown, ordered by Id, and ToList builds
        ' a new list, so later section changes appear only after the next rebinding.
        list = CyriVikConfig.Current.UserConfiguration.ArticleShortCutSection.GetShortCuts.Where(Function(l) l.StoredArticleString <> [String].Empty).OrderBy(Function(l) l.Id).ToList
        dgvList.DataSource = list
    End Sub


    Private Sub tsm_Click(sender As Object, e As EventArgs) Handles tsmDelete.Click, tsmRename.Click

        ' The menu items do nothing unless exactly one row is selected.
        If dgvList.SelectedRows.Count = 1 Then
            Dim selectedItem As UserConfigNeu.ArticleShortCut = CType(dgvList.SelectedRows(0).DataBoundItem, UserConfigNeu.ArticleShortCut)
            Select Case CType(sender, ToolStripMenuItem).Name
                Case tsmDelete.Name

                    CyriVikConfig.Current.UserConfiguration.ArticleShortCutSection.Remove(selectedItem)

                Case tsmRename.Name

                    ' The entered name is uppercased, and a cancelled or empty input ends the
                    ' rename before anything is removed.
                    Dim shortcut As String = InputBox(PRIDARIX.CyriVik.Localisation.Properties.Resources.ArticleConfiguration_Enter_ShortCut, PRIDARIX.CyriVik.Localisation.Properties.Resources.ArticleConfiguration_Enter_ShortCut).ToUpper()
                    If String.IsNullOrEmpty(shortcut) Then
                        Return
                    End If

                    ' Rename removes the old entry, then copies the article string to the entry
                    ' under the new name.
                    Dim articleString As String = selectedItem.StoredArticleString

                    CyriVikConfig.Current.UserConfiguration.ArticleShortCutSection.Remove(selectedItem)

                    CyriVikConfig.Current.UserConfiguration.ArticleShortCutSection(shortcut).StoredArticleString = articleString
            End Select
            dataBinding()

        End If
    End Sub

End Class
