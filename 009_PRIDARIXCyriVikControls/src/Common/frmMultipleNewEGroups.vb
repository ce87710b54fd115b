' A dialog that adds several electronic groups, each with a set of keys, to one key row of an
' order dataset. The constructor stores the row and picks a default article string from the
' header's technology. Every edit of a pattern, suffix, count or article rebuilds a preview of
' group and key descriptions and key markings. While doing so it shortens patterns that would
' overflow the dataset columns, and disables submit on duplicate markings or article parse errors.
' On submit, CreateGroups repeats the same naming loops to add the rows, so both loops must build
' names identically.
Imports System.Collections.Generic
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.Properties

Namespace Common
Public Class frmMultipleNewEGroups

  ''' <summary>
  ''' Key row that receives the new groups; it stays Nothing until the constructor assigns it, which
  ''' SetPreviewText checks before doing anything.
  ''' </summary>
  Private _drSchl As DsAuftrag.SchliessungenRow
  ''' <summary>
  ''' Current detail level, flipped by the link label and applied through SetDetailLevel.
  ''' </summary>
  Private _details As Boolean = False

  ''' <summary>
  ''' The form is fully built before the null check, so a missing row still throws after
  ''' InitializeComponent. Any technology other than Eprom, ICS or KDS also throws. ICS hides the
  ''' marking controls because markings are only built for Eprom and KDS.
  ''' </summary>
  Sub New(schliessung As DsAuftrag.SchliessungenRow)
    MyBase.New()
    InitializeComponent()
    SetDetailLevel(False)
    Me.btnSubmitt.Focus()
    If IsNothing(schliessung) Then
      Throw New UserInformationException(Resources.Exception_NoKeyCodeFound)
    End If
    _drSchl = schliessung
    ' Assigning txtArticle.Text raises TextChanged, which produces the first real preview now that
    ' _drSchl is set.
    Select Case schliessung.MyDataSet.Kopf.Technology
      Case Enums.Technologie.Eprom : Me.txtArticle.Text = "N109"
      Case Enums.Technologie.ICS : Me.txtArticle.Text = "S110" : Me.lblMarkingPatternKeys.Visible = False : Me.txtMarkingPatternKeys.Visible = False : Me.lblMarkingPreview.Visible = False
      Case Enums.Technologie.KDS : Me.txtArticle.Text = "V109"
      Case Else : Throw New UserInformationException(Resources.Exception_NoElectronicTechnology)
    End Select
  End Sub

  ''' <summary>
  ''' Pinning MinimumSize and MaximumSize to the same value keeps the height at 415 and stops the
  ''' user from resizing. The width switches between 240 (counts only) and 740 (patterns and
  ''' previews visible).
  ''' </summary>
  Private Sub SetDetailLevel(details As Boolean)
    If details Then
      Me.MinimumSize = New System.Drawing.Size(740, 415)
      Me.MaximumSize = New System.Drawing.Size(740, 415)
      Me.Width = 740
      llbDetails.Text = Resources.Dialog_DetailLevel_less
      Me.txtDescriptionPatternGroups.Focus()
    Else
      Me.MinimumSize = New System.Drawing.Size(240, 415)
      Me.MaximumSize = New System.Drawing.Size(240, 415)
      Me.Width = 240
      llbDetails.Text = Resources.Dialog_DetailLevel_more
      Me.nudNumberOfGroups.Focus()
    End If
    _details = details
  End Sub

  Private Sub txtDescriptionPatternGroups_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDescriptionPatternGroups.TextChanged, txtDescriptionPatternKeys.TextChanged, txtArticle.TextChanged, txtMarkingPatternKeys.TextChanged, nudNumberOfGroups.TextChanged, nudNumberOfKeys.TextChanged
    Me.SetPreviewText()
  End Sub

  ''' <summary>
  ''' Non-numeric suffix text is cleared, which raises TextChanged again and reruns this handler
  ''' with empty text.
  ''' </summary>
  Private Sub txtSuffixGroup_TextChanged(sender As Object, e As EventArgs) Handles txtSuffixGroup.TextChanged, txtSuffixKeys.TextChanged
    If Not IsNumeric(CType(sender, TextBox).Text) Then
      CType(sender, TextBox).Text = String.Empty
    End If
    Me.SetPreviewText()
  End Sub

  Private Sub btnSubmitt_Click(sender As System.Object, e As System.EventArgs) Handles btnSubmitt.Click
    Me.CreateGroups()
    Me.DialogResult = DialogResult.OK
  End Sub

  Private Sub llbDetails_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbDetails.LinkClicked
    _details = Not _details
    Me.SetDetailLevel(_details)
  End Sub

  Private Sub SetPreviewText()
    ' InitializeComponent raises the text events before the constructor sets the key row; the
    ' constructor's own text assignments rebuild the preview afterwards.
    If _drSchl Is Nothing Then Return
    Dim descriptionPreview As String = String.Empty
    Dim markingPreview As String = String.Empty
    Dim markingerrorstring As String = String.Empty
    Dim batchMarkings As New HashSet(Of String)
    Me.txtMarkingPatternKeys.BackColor = SystemColors.Window
    Me.grbMarking.ForeColor = SystemColors.Highlight
    Me.lblMarkingPreview.ForeColor = SystemColors.ControlText
    Me.lblMarkingPreview.BackColor = SystemColors.Control
    Me.txtArticle.BackColor = SystemColors.Control
    Me.btnSubmitt.Enabled = True

    ' Example: group pattern "G", group suffix "3", key suffix "1", two groups of two keys gives
    ' groups G3 and G4. Group G3 gets keys named key pattern plus "3.1" and "3.2", and the marking
    ' pattern gets the same "3.1" and "3.2" endings.
    For i As Int32 = 0 To CInt(Me.nudNumberOfGroups.Value) - 1
      Dim suffix As String = String.Empty
      descriptionPreview &= Me.txtDescriptionPatternGroups.Text
      If Not String.IsNullOrEmpty(Me.txtSuffixGroup.Text) AndAlso IsNumeric(Me.txtSuffixGroup.Text) Then
        suffix &= (CInt(Me.txtSuffixGroup.Text) + i).ToString()
        descriptionPreview &= suffix
      End If
      ' errorindex is how many characters the name exceeds the column MaxLength by. Example:
      ' MaxLength 20, a 19-character pattern and suffix "10" give 1, so one character is cut. The
      ' preview is then rebuilt from scratch, so no half-built preview is shown.
      Dim errorindex As Int32 = Me.txtDescriptionPatternGroups.Text.Length + suffix.Length - _drSchl.MyDataSet.EGruppen.BezeichnungColumn.MaxLength
      If errorindex > 0 Then
        Me.txtDescriptionPatternGroups.Text = Me.txtDescriptionPatternGroups.Text.Substring(0, Me.txtDescriptionPatternGroups.Text.Length - errorindex)
        Me.SetPreviewText()
        Return
      End If
      descriptionPreview &= $"{vbCrLf}"
      ' A blank marking line per group keeps the marking preview aligned with the group header
      ' line in the description preview.
      markingPreview &= $"{vbCrLf}"
      For i2 As Int32 = 0 To CInt(Me.nudNumberOfKeys.Value) - 1
        Dim suffix2 As String = String.Empty
        descriptionPreview &= $"    {Me.txtDescriptionPatternKeys.Text}"
        If Not String.IsNullOrEmpty(Me.txtSuffixKeys.Text) AndAlso IsNumeric(Me.txtSuffixKeys.Text) Then
          suffix2 &= $"{suffix}.{(CInt(Me.txtSuffixKeys.Text) + i2).ToString()}"
          descriptionPreview &= suffix2
        End If
        descriptionPreview &= $"{vbCrLf}"
        ' Same trimming as for groups, checked against the key description column and using the
        ' combined group and key suffix.
        Dim errorindex2 As Int32 = Me.txtDescriptionPatternKeys.Text.Length + suffix2.Length - _drSchl.MyDataSet.ESchliessungen.BezeichnungColumn.MaxLength
        If errorindex2 > 0 Then
          Me.txtDescriptionPatternKeys.Text = Me.txtDescriptionPatternKeys.Text.Substring(0, Me.txtDescriptionPatternKeys.Text.Length - errorindex2)
          Me.SetPreviewText()
          Return
        End If

        If {Enums.Technologie.Eprom, Enums.Technologie.KDS}.Contains(_drSchl.MyDataSet.Kopf.Technology) Then
          markingPreview &= $"{Me.txtMarkingPatternKeys.Text}{suffix2}{vbCrLf}"
          Dim errorindex3 As Int32 = Me.txtMarkingPatternKeys.Text.Length + suffix2.Length - _drSchl.MyDataSet.ESchliessungen.SobezColumn.MaxLength
          If errorindex3 > 0 Then
            Me.txtMarkingPatternKeys.Text = Me.txtMarkingPatternKeys.Text.Substring(0, Me.txtMarkingPatternKeys.Text.Length - errorindex3)
            Me.SetPreviewText()
            Return
          End If
          Dim marking As String = $"{Me.txtMarkingPatternKeys.Text}{suffix2}"
          ' A marking fails if the dataset check rejects it, or if the same trimmed, non-empty
          ' marking already appeared in this batch. HashSet.Add returns False on a repeat. Empty
          ' markings skip the batch check.
          If Not _drSchl.MyDataSet.ESchliessungen.CheckECliqMarkingIsUnique(marking, Nothing, True) OrElse (marking.Trim().Length > 0 AndAlso Not batchMarkings.Add(marking.Trim())) Then
            markingerrorstring &= $"{String.Format(Resources.CheckOrder_MarkingAllreadyExists, $"{Me.txtMarkingPatternKeys.Text}{suffix2}")}{vbCrLf}"
          End If
        End If
      Next
    Next
    Me.lblDescriptionPreviewGroups.Text = descriptionPreview
    Me.lblMarkingPreview.Text = markingPreview

    ' All marking errors are gathered into one tooltip, and any of them blocks submit.
    If markingerrorstring.Length > 0 Then
      Me.lblMarkingPreview.BackColor = PositionLineColors.Errorbackgroundcolor
      Me.grbMarking.ForeColor = Color.IndianRed
      Me.ttpMarkingError.SetToolTip(grbMarking, markingerrorstring)
      Me.btnSubmitt.Enabled = False
    End If
    ' The article is only validated when keys will be created. Syntax and length errors disable
    ' submit; a missing "V=" (checked case-insensitively) only adds a warning to the tooltip.
    If Me.nudNumberOfKeys.Value > 0 Then
      Dim parseResult As ArticleParseResult = Nothing
      Dim errorstr As String = String.Empty
      ' ParseArticleString fills parseResult through its ByRef argument; the Select below reads
      ' only the two error kinds that block submit.
      PRIDARIX.CyriVik.InformationManager.ArticleConfigurator.ParseArticleString(PRIDARIX.CyriVik.ApplicationContext.CyriVikContext.Current.Articles, Me.txtArticle.Text, parseResult, True)
      Select Case parseResult.ParseError
        Case ArticleParseError.WrongSyntax : errorstr = $"{Resources.Validation_ArticleStringWrongSyntax}" : Me.btnSubmitt.Enabled = False
        Case ArticleParseError.StringTooLong : errorstr = String.Format(Resources.Validation_ArticleStringTooLong, parseResult.Article) : Me.btnSubmitt.Enabled = False
      End Select
      If Not Me.txtArticle.Text.ToUpper().Contains("V=") Then
        If errorstr.Length > 0 Then
          errorstr &= $"{vbCrLf}"
        End If
        errorstr &= $"{String.Format(Resources.CheckOrder_MissingFeature, "V=")}"
      End If
      If errorstr.Length > 0 Then
        Me.txtArticle.BackColor = PositionLineColors.Errorbackgroundcolor
        Me.ttpMarkingError.SetToolTip(Me.txtArticle, errorstr)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Builds the same names as SetPreviewText but does no length check. It relies on the preview
  ''' having already shortened the patterns. A marking is stored only if the dataset still reports
  ''' it as unique; ICS keys get no marking.
  ''' </summary>
  Private Sub CreateGroups()
    For i As Int32 = 0 To CInt(Me.nudNumberOfGroups.Value) - 1
      Dim tGroup As String = Me.txtDescriptionPatternGroups.Text
      Dim suffix As String = String.Empty
      If Not String.IsNullOrEmpty(Me.txtSuffixGroup.Text) AndAlso IsNumeric(Me.txtSuffixGroup.Text) Then
        suffix = (CInt(Me.txtSuffixGroup.Text) + i).ToString()
      End If
      Dim drEGruppe As DsAuftrag.EGruppenRow = _drSchl.AddElectronicGroup(tGroup & suffix)
      For i2 As Int32 = 0 To CInt(Me.nudNumberOfKeys.Value) - 1
        Dim tKey As String = Me.txtDescriptionPatternKeys.Text
        Dim suffix2 As String = String.Empty
        If Not String.IsNullOrEmpty(Me.txtSuffixKeys.Text) AndAlso IsNumeric(Me.txtSuffixKeys.Text) Then
          suffix2 = $"{suffix}.{(CInt(Me.txtSuffixKeys.Text) + i2).ToString()}"
        End If
        Dim drESchl As DsAuftrag.ESchliessungenRow = drEGruppe.AddKey()
        drESchl.Bezeichnung = tKey & suffix2
        Select Case Me._drSchl.MyDataSet.Kopf.Technology
          Case Enums.Technologie.ICS
          Case Enums.Technologie.KDS, Enums.Technologie.Eprom
            Dim marking As String = $"{Me.txtMarkingPatternKeys.Text}{suffix2}"
            If Me._drSchl.MyDataSet.ESchliessungen.CheckECliqMarkingIsUnique(marking, Nothing, True) Then
              drESchl.Sobez = marking
            End If
          Case Else
            Me.DialogResult = DialogResult.Ignore
            Me.Close()
        End Select
        ' Every created key's order position receives the same article string from the dialog.
        drESchl.ESchluesselAuftragsPosition.SetArtikelString(Me.txtArticle.Text)
      Next
    Next
  End Sub

  ''' <summary>
  ''' More than 100 keys only shows a warning colour and tooltip; the count is not blocked.
  ''' </summary>
  Private Sub nudNumberOfKeys_ValueChanged(sender As Object, e As EventArgs) Handles nudNumberOfKeys.ValueChanged
    If Me.nudNumberOfKeys.Value > 100 Then
      Me.nudNumberOfKeys.BackColor = PositionLineColors.Warningbackgroundcolor
      Me.ttpMarkingError.SetToolTip(Me.nudNumberOfKeys, Resources.CheckQuantitiy)
    Else
      Me.nudNumberOfKeys.BackColor = SystemColors.Window
      Me.ttpMarkingError.SetToolTip(Me.nudNumberOfKeys, "")
    End If
  End Sub
End Class
End Namespace
