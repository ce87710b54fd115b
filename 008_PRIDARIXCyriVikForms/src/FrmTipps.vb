' Shows a random tip page in the embedded browser and lets the user step through the tip list. The
' list of tip page links is read once from an XML feed on the configured website and cached in a
' shared field, so every instance of the form reuses it. The Previous and Next buttons find the
' page that is showing by its address in that list. The checkbox and the Close button store
' whether tips should appear again in the user configuration.
Imports System.Windows.Forms
Imports System.Xml

Friend Class FrmTipps

    Private Shared _files As List(Of String)

    ''' <summary>
    ''' Loads on first access: each "link" element that follows an "item" is added in feed order. On
    ''' a read failure the list keeps whatever was read so far, and it is never reloaded, because
    ''' the field is no longer Nothing.
    ''' </summary>
    Private Shared ReadOnly Property Files As List(Of String)
        Get
            If IsNothing(_files) Then
                _files = New List(Of String)

                Dim url As New UriBuilder(frmMain.WebsiteScheme, My.Settings.WebsiteMatrix)
                url.Path = PRIDARIX.CyriVik.Localisation.Properties.Resources.Website_Path_Tipps

                Dim reader As XmlReader = New XmlTextReader(url.Uri.ToString()) With {.DtdProcessing = DtdProcessing.Ignore}

                Try
                    With reader
                        Do While .ReadToFollowing("item")
                            ' If no further "link" exists, the reader ends up off an element, so
                            ' the NodeType check skips the add.
                            .ReadToFollowing("link")
                            If .NodeType = XmlNodeType.Element Then
                                _files.Add(.ReadElementString())
                            End If
                        Loop
                    End With
                Catch ex As Exception
                    ' ignore
                Finally
                    reader.Close()
                End Try
            End If

            Return _files
        End Get
    End Property

    Friend ReadOnly Property SuccessfullyLoaded As Boolean
        Get
            ' Files never returns Nothing, so this is True only when at least one link was read.
            Return (Not Files Is Nothing) AndAlso Files.Any
        End Get
    End Property

    Private Sub frmTipps_Load(sender As Object, e As EventArgs) Handles Me.Load
        If (Files.Count > 0) Then
            Dim random As New Random
            ' The upper bound of Random.Next is exclusive, so the index stays in range.
            Dim fileToDisplay As String = Files.Item(random.Next(0, Files.Count))
            wbrTipps.Url = New Uri(fileToDisplay.ToString())
        End If
        chbNoTipsAgain.Checked = Not CyriVikConfig.Current.UserConfiguration.ShowTips
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        If chbNoTipsAgain.Checked = True Then
            CyriVikConfig.Current.UserConfiguration.ShowTips = False
        End If
        My.Settings.Save()
        Me.Close()
    End Sub

	Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
		If Files.Count = 0 Then Return
		' If the shown address is not in the list, IndexOf gives -1 and the next step lands on the
		' first tip.
		Dim index As Integer = Files.IndexOf(wbrTipps.Url.AbsoluteUri)
		If (index < Files.Count - 1) Then
			index = index + 1
		Else
			index = 0
		End If
		wbrTipps.Url = New Uri(Files.Item(index).ToString())
	End Sub

	Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
		If Files.Count = 0 Then Return
		' A -1 index here fails the "> 0" test and wraps to the last tip.
		Dim index As Integer = Files.IndexOf(wbrTipps.Url.AbsoluteUri)
		If (index > 0) Then
			index = index - 1
		Else
			index = Files.Count - 1
		End If
		wbrTipps.Url = New Uri(Files.Item(index).ToString())
	End Sub

	Private Sub chbNoTipsAgain_Click(sender As Object, e As EventArgs) Handles chbNoTipsAgain.Click
		CyriVikConfig.Current.UserConfiguration.ShowTips = Not chbNoTipsAgain.Checked
	End Sub
End Class
