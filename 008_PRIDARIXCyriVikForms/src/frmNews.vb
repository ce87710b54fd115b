' Opens an intro page from the configured website, follows the link in its body to a news page,
' and closes itself with Yes or No. The first Navigated event checks the intro page. It closes
' with No when the page is empty, shows the 404 text, is nearly blank, carries an update notice,
' or its link is switched off or already shown five times. Otherwise it navigates to the link and
' raises the per-link counter. The timer closes the form with Yes 20 seconds after it is shown.
' Every close passes through FormClosing, which copies the stored result into DialogResult.
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common

Public Class FrmNews

    Private _lnk As Uri
    Private _finalDestination As Boolean = False
    ''' <summary>
    ''' Defaults to Yes. Each early exit sets No before closing.
    ''' </summary>
    Private _retval As DialogResult = System.Windows.Forms.DialogResult.Yes

    Private WithEvents _timer As New Timer With {.Interval = 20000}
    Private _isinitalized As Boolean = False

    Private Sub frmNews_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Set before navigating, so the Navigated handler only checks pages that come after
            ' Load.
            _isinitalized = True
            Dim url As New UriBuilder(frmMain.WebsiteScheme, My.Settings.WebsiteMatrix)
            url.Path = PRIDARIX.CyriVik.Localisation.Properties.Resources.Website_Path_IntroScreen

            wbrTipps.Url = url.Uri
        Catch ex As Exception
            _retval = System.Windows.Forms.DialogResult.No
            Me.Close()
        End Try

    End Sub

    Private Sub FrmNewsShown(sender As Object, e As EventArgs) Handles Me.Shown
        _timer.Start()
    End Sub

    Private Sub wbrTipps_Navigated(sender As Object, e As WebBrowserNavigatedEventArgs) Handles wbrTipps.Navigated
        If _isinitalized Then

            Try
                If String.IsNullOrEmpty(wbrTipps.DocumentText) Then
                    _retval = System.Windows.Forms.DialogResult.No
                    Me.Close()
                    Return
                End If

                If (wbrTipps.DocumentText.IndexOf("404 - File or directory not found") > 0) Then
                    Throw New Exception("404 - File or directory not found")
                End If

                ' Stripped of uppercase HTML tags and line breaks, fewer than five characters
                ' counts as a blank page.
                If wbrTipps.DocumentText.Replace("<HTML>", "").Replace("</HTML>", "").Replace(vbNewLine, "").Replace(vbLf, "").Trim().Length < 5 Then
                    _retval = System.Windows.Forms.DialogResult.No
                    Me.Close()
                    Return
                End If

                ' The second navigation is the news page itself and needs no checks.
                If (_finalDestination) Then
                    ' nichts mehr zu tun
                    Return
                End If

                ' A page whose "updatehinweis" is "true" closes the form when comparing its
                ' "matrixversion" with the product version gives -1.
                If GetMetaContent(wbrTipps.DocumentText, "updatehinweis") = "true" AndAlso CyriVikVersion.CompareWithoutRevision(New Version(GetMetaContent(wbrTipps.DocumentText, "matrixversion")), CyriVikVersion.ProductVersion) = -1 Then
                    _retval = System.Windows.Forms.DialogResult.No
                    Me.Close()
                    Return
                End If

                _lnk = GetLinkFromHTML(wbrTipps.DocumentText)

                If CyriVikConfig.Current.UserConfiguration.ShowNews(CleanUrl(_lnk.ToString())) = False Then
                    _retval = System.Windows.Forms.DialogResult.No
                    Me.Close()
                    Return
                End If

                ' The count is keyed by the cleaned link. After five displays the news is not
                ' shown again.
                Dim count As Integer = CyriVikConfig.Current.UserConfiguration.ShowNewsAnz(CleanUrl(_lnk.ToString()))

                If count >= 5 Then
                    _retval = System.Windows.Forms.DialogResult.No
                    Me.Close()
                    Return
                End If
                wbrTipps.Url = _lnk
                CyriVikConfig.Current.UserConfiguration.ShowNewsAnz(CleanUrl(_lnk.ToString())) = count + 1
                _finalDestination = True
            Catch ex As Exception
                _retval = System.Windows.Forms.DialogResult.No
                Me.Close()
                Return
            End Try
        End If

    End Sub

	Private Shared Function GetMetaContent(htmlText As String, name As String) As String

		For Each line As String In htmlText.Split((vbCr + vbLf).ToCharArray())
            line = line.Replace(" ", "")
            If line.IndexOf("<metaname") > -1 AndAlso line.IndexOf(name) > -1 Then
                ' Spaces are removed first, so for content="1.2.3" the start skips "content=" plus
                ' the opening quote, and the length runs up to the last quote on the line, giving
                ' 1.2.3.
                Return line.Substring(line.IndexOf("content=") + "content=".Length + 1, line.LastIndexOf("""") - line.IndexOf("content=") - "content=".Length - 1)
            End If
        Next
        Return String.Empty

    End Function


    Private Shared Function GetLinkFromHTML(htmlText As String) As Uri
        Dim str As String = htmlText.Substring(htmlText.IndexOf("<body>"), htmlText.IndexOf("</body>") - htmlText.IndexOf("<body>"))
        str = str.Replace("<body>", "").Trim()
        str = str.Replace("</body>", "").Trim()
        str = str.Replace("http://", "").Trim()
        str = str.Replace("https://", "").Trim()

        str = String.Format("{0}://{1}", frmMain.WebsiteScheme, str)
        Dim url As New UriBuilder(frmMain.WebsiteScheme, My.Settings.WebsiteMatrix)

        ' Only links under the configured website address are accepted. The exception is caught in
        ' the Navigated handler, which closes the form with No.
        If Not str.StartsWith(url.Uri.ToString()) Then
            Throw New Exception("Invalid URL")
        End If

        Return New Uri(str)
    End Function

    Private Shared Function CleanUrl(url As String) As String
        Return url.Replace("http://", "").Trim().Replace("https://", "").Trim().Replace("/", "").Trim()
    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        If Not IsNothing(_lnk) Then
            'https vs http ? cleanup url only hostname
            CyriVikConfig.Current.UserConfiguration.ShowNews(CleanUrl(_lnk.ToString())) = Not chbNoTipsAgain.Checked
        End If
        _retval = System.Windows.Forms.DialogResult.Yes

        Me.Close()
    End Sub

    Private Sub Timertick(sender As Object, e As EventArgs) Handles _timer.Tick

        If Not IsNothing(_lnk) Then
            ' Timing out saves the checkbox choice the same way as the Close button does.
            CyriVikConfig.Current.UserConfiguration.ShowNews(CleanUrl(_lnk.ToString())) = Not chbNoTipsAgain.Checked
        End If
        _retval = System.Windows.Forms.DialogResult.Yes

        Me.Close()
    End Sub


    Private Sub FrmNews_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.DialogResult = _retval
        _timer.Stop()
    End Sub


End Class
