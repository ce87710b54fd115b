' Edits templates that say where in a spreadsheet header cells, column fields and row fields sit,
' and stores each one as an XML file in the CyriVik templates folder. Refreshvorlagen fills the
' combo box from the file names, and choosing an entry makes RefreshData copy the file's first row
' into the text boxes that sit inside the form's group boxes. Save does the reverse and writes one
' DataTable row holding every such box. TextChanged handlers colour each box as it is typed, and
' CheckWerte repeats those checks plus CheckAnordnung before either save button writes anything.
Imports System.IO
Imports System.Text.RegularExpressions

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Klassen
Imports PRIDARIX.CyriVik.Controls.Common


Public Class frmExcelVorlagen

    ''' <summary>
    ''' File name prefix that marks a template; Refreshvorlagen drops it and the last four
    ''' characters, so KDVorlage_Test.xml is listed as Test.
    ''' </summary>
    Private Const VorlagennameFix = "KDVorlage_"
    ''' <summary>
    ''' Current template name; an empty value makes Save ask for a new name instead of reusing the
    ''' loaded one.
    ''' </summary>
    Private _VorlagenName As String = ""
    ''' <summary>
    ''' Set while the combo box is being refilled so the selection handler does not load a template
    ''' during the rebuild.
    ''' </summary>
    Private _refresh As Boolean = False
    Private Sub ExcelVorlagen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Refreshvorlagen()
    End Sub


    ''' <summary>
    ''' A user selection loads that template into the text boxes, replacing what was typed.
    ''' </summary>
    Private Sub cbxVorlagenName_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxVorlagenName.SelectedValueChanged
        If Not _refresh Then
            _VorlagenName = cbxVorlagenName.SelectedValue.ToString
            RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Clearing the name before Save forces the name prompt, so the entries are stored under a new
    ''' template name.
    ''' </summary>
    Private Sub btnSpeichernUnter_Click(sender As Object, e As EventArgs) Handles btnSpeichernUnter.Click
        If Not CheckWerte() Then
            ExceptionHandler.ShowInformation("Falsche Werte", "", Nothing, MessageBoxButtons.OK, "")
            Exit Sub
        End If
        _VorlagenName = ""
        Save()
        Refreshvorlagen()
    End Sub

    ''' <summary>
    ''' Keeps the loaded name, so Save goes straight to the overwrite question if that file exists.
    ''' </summary>
    Private Sub btnSpeichern_Click(sender As Object, e As EventArgs) Handles btnSpeichern.Click
        If Not CheckWerte() Then
            ExceptionHandler.ShowInformation("Falsche Werte", "", Nothing, MessageBoxButtons.OK, "")
            Exit Sub
        End If

        Save()
        Refreshvorlagen()
    End Sub

#Region "Update TextBox"
    ''' <summary>
    ''' Boxes holding a single cell reference turn orange-red when the text is not a valid cell or
    ''' when a required SPos box is blank.
    ''' </summary>
    Private Sub UpdateZelle(sender As Object, e As EventArgs) Handles txtHinweis.TextChanged,
    txtAngebotsNummer.TextChanged,
    txtSonderausfuehrung.TextChanged,
    txtAnlNr.TextChanged,
    txtSVA.TextChanged, txtSystem.TextChanged, txtProfausf.TextChanged, txtKommission.TextChanged, txtHBN.TextChanged,
    txtFuerKunde.TextChanged, txtAnlagenart.TextChanged
        Dim ctr As Control = sender
        If CheckZelle(ctr.Text) AndAlso CheckLeer(ctr) Then
            ctr.BackColor = Color.White
        Else
            ctr.BackColor = Color.OrangeRed
        End If


    End Sub
    ''' <summary>
    ''' Boxes holding column letters, checked with CheckSpalte as they change.
    ''' </summary>
    Private Sub UpdateSpalte(sender As Object, e As EventArgs) Handles txtOF.TextChanged,
       txtSchliessungsNummer.TextChanged,
    txtArtikel.TextChanged,
    txtAnzS.TextChanged,
    txtBez2.TextChanged,
    txtAnzZ.TextChanged,
    txtSobezZ.TextChanged,
    txtSPos.TextChanged, txtBez1.TextChanged, txtLB.TextChanged, txtErsteSpalte.TextChanged, txtSobezS.TextChanged, txtLA.TextChanged
        Dim ctr As Control = sender
        If CheckSpalte(ctr.Text) AndAlso CheckLeer(ctr) Then
            ctr.BackColor = Color.White
        Else
            ctr.BackColor = Color.OrangeRed
        End If


    End Sub

    ''' <summary>
    ''' Boxes holding row numbers, checked with CheckZeile as they change.
    ''' </summary>
    Private Sub UpdateZeile(sender As Object, e As EventArgs) Handles txtSSchlNr.TextChanged,
    txtSobez.TextChanged,
    txtTabellenblatt.TextChanged,
    txtErsteZeile.TextChanged, txtSSPos.TextChanged,
    txtSArtikel.TextChanged, txtSBez.TextChanged, txtAnz.TextChanged
        Dim ctr As Control = sender
        If CheckZeile(ctr.Text) AndAlso CheckLeer(ctr) Then
            ctr.BackColor = Color.White
        Else
            ctr.BackColor = Color.OrangeRed
        End If


    End Sub

#End Region

#Region "LogicMethodes"
    Private Sub Refreshvorlagen()
        _refresh = True
        Dim strTemp = Directory.GetFiles(Configuration.CyriVikPath.CyriVikTemplatesPath)
        Dim lst As New List(Of String)
        For Each str As String In strTemp
            If str.Contains(VorlagennameFix) Then
                Dim FI As FileInfo = New FileInfo(str)
                Dim name = FI.Name.Substring(VorlagennameFix.Length)
                ' Strips the four-character extension left after the prefix was removed.
                name = name.Substring(0, name.Length - 4)
                lst.Add(name)
            End If
        Next
        ' Replacing the data source changes the selection while _refresh is still True, so the
        ' handler ignores it.
        cbxVorlagenName.DataSource = lst
        ' Selecting the previous name again while the flag is still set keeps the change handler
        ' from reloading that template over the current entries.
        If lst.Contains(_VorlagenName) Then
            cbxVorlagenName.SelectedIndex = lst.IndexOf(_VorlagenName)
        End If
        _refresh = False
    End Sub

    ''' <summary>
    ''' Loads the template named by _VorlagenName. A missing file, or one with no table or no rows,
    ''' leaves the current entries untouched; the boxes are only cleared once a row is certain to be
    ''' copied in.
    ''' </summary>
    Private Sub RefreshData()

        Dim FI As FileInfo = IoHelper.FullExcelVorlagenFileName(_VorlagenName)


        If File.Exists(FI.FullName) Then
            Dim dsData As New DataSet
            dsData.ReadXml(FI.FullName)
            ' A non-zero table count converts to True here.
            If dsData.Tables.Count Then
                If dsData.Tables(0).Rows.Count = 0 Then Exit Sub
                clearData()
                Dim dictXml As New Dictionary(Of String, String)
                For Each col As DataColumn In dsData.Tables(0).Columns
                    dictXml.Add(col.ColumnName, dsData.Tables(0).Rows(0).Item(col.ColumnName).ToString)

                Next
                For Each ctr As Control In Me.Controls
                    If ctr.Name.Contains("gbx") Then
                        For Each ctr2 As Control In ctr.Controls
                            ' The key is the box name with its first three characters dropped
                            ' (txtSPos reads column SPos). File columns with no matching box are
                            ' ignored, and boxes with no matching column stay blank after
                            ' clearData.
                            If ctr2.Name.Contains("txt") AndAlso dictXml.ContainsKey(ctr2.Name.Substring(3)) Then ctr2.Text = dictXml(ctr2.Name.Substring(3))
                        Next
                    End If
                Next

            End If
        End If
    End Sub

    Private Sub Save()

        ' The placeholder contains a space, so it fails the pattern and the loop below opens the
        ' prompt pre-filled with it.
        If _VorlagenName = "" Then _VorlagenName = "Namen eingeben"

        ' Letters and digits only, up to 50. The loop ends on a valid name or an empty one; an
        ' empty answer from the prompt, such as Cancel, abandons the save.
        Dim rgServer As New Regex("^[A-Za-z0-9]{0,50}$")
        While _VorlagenName <> "" AndAlso Not rgServer.IsMatch(_VorlagenName)
            _VorlagenName = InputBox("Bitte den Namen eingeben", "Vorlagennamen", _VorlagenName)
        End While

        If _VorlagenName <> "" Then
            Dim FI As FileInfo = IoHelper.FullExcelVorlagenFileName(_VorlagenName)
            ' Writes when the file is new or the user answers anything other than No.
            If Not File.Exists(FI.FullName) OrElse ExceptionHandler.ShowQuestion("Soll die Datei überschrieben werden", "Überschreiben?", MessageBoxButtons.YesNo, Nothing, "") <> DialogResult.No Then
                Dim dictXml As New Dictionary(Of String, String)
                Dim dt As New DataTable
                dt.TableName = "Vorlage"
                Dim row As DataRow = dt.NewRow
                For Each ctr1 As Control In Me.Controls
                    If ctr1.Name.Contains("gbx") Then
                        For Each ctr As Control In ctr1.Controls
                            If ctr.Name.Contains("txt") Then
                                ' Each box becomes one column named like in RefreshData; two boxes
                                ' yielding the same key would make Add throw.
                                dictXml.Add(ctr.Name.Substring(3), ctr.Text)
                                dt.Columns.Add(ctr.Name.Substring(3))
                            End If
                        Next
                    End If
                Next
                For Each col As String In dictXml.Keys
                    row(col) = dictXml(col)
                Next
                dt.Rows.Add(row)

                dt.WriteXml(FI.FullName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting the name loads that template at once; a name without a file leaves the boxes as they
    ''' are.
    ''' </summary>
    Public Property VorlagenName() As String
        Get
            Return _VorlagenName
        End Get
        Set(ByVal value As String)
            _VorlagenName = value
            RefreshData()
        End Set
    End Property

    ''' <summary>
    ''' Empties only text boxes that are direct children of a group box, the same set Save and
    ''' RefreshData use.
    ''' </summary>
    Private Sub clearData()
        For Each ctr As Control In Me.Controls
            If ctr.Name.Contains("gbx") Then
                For Each ctr2 As Control In ctr.Controls
                    If ctr2.Name.Contains("txt") Then ctr2.Text = ""
                Next
            End If
        Next
    End Sub

#End Region

#Region "Checkmethodes"
    ''' <summary>
    ''' Checks every box and colours it instead of stopping at the first error. Header boxes must be
    ''' cells. In the cylinder group the boxes hold columns, except txtErsteZeile, which holds a
    ''' row. In the key group the boxes hold rows, except txtErsteSpalte, which holds a column. The
    ''' SPos and SSPos boxes must not be empty.
    ''' </summary>
    Private Function CheckWerte() As Boolean
        Dim bResult As Boolean = True
        For Each ctr As Control In gbxKopfdaten.Controls
            If ctr.Name.Contains("txt") Then
                If Not CheckZelle(ctr.Text) Then
                    bResult = False
                    ctr.BackColor = Color.OrangeRed
                Else
                    ctr.BackColor = Color.White
                End If
            End If
        Next
        For Each ctr As Control In gbxZylinder.Controls
            If ctr.Name.Contains("txt") Then
                If ctr.Name = txtErsteZeile.Name Then
                    If Not CheckZeile(ctr.Text) Then
                        bResult = False
                        ctr.BackColor = Color.OrangeRed
                    Else
                        ctr.BackColor = Color.White
                    End If
                Else
                    If Not CheckSpalte(ctr.Text) OrElse (ctr.Name = txtSPos.Name AndAlso ctr.Text = "") Then
                        bResult = False
                        ctr.BackColor = Color.OrangeRed
                    Else
                        ctr.BackColor = Color.White
                    End If
                End If
            End If
        Next
        For Each ctr As Control In gbxSchluessel.Controls
            If ctr.Name.Contains("txt") Then
                If ctr.Name = txtErsteSpalte.Name Then
                    If Not CheckSpalte(ctr.Text) Then
                        bResult = False
                        ctr.BackColor = Color.OrangeRed
                    Else
                        ctr.BackColor = Color.White
                    End If
                Else
                    If Not CheckZeile(ctr.Text) OrElse (ctr.Name = txtSSPos.Name AndAlso ctr.Text = "") Then
                        bResult = False
                        ctr.BackColor = Color.OrangeRed
                    Else
                        ctr.BackColor = Color.White
                    End If
                End If
            End If
        Next


        If bResult Then

            ' The layout check runs only when every format is valid.
            bResult = CheckAnordnung()

        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Empty is allowed. Otherwise the text must be one or two capitals and one to three digits:
    ''' AB123 passes, while a1 and A1000 fail.
    ''' </summary>
    Private Function CheckZelle(wert As String) As Boolean
        If wert = "" Then Return True
        Dim rgZelle As New Regex("^[A-Z]{1,2}[0-9]{1,3}$")
        If rgZelle.IsMatch(wert) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Empty is allowed, as is a split value whose part before the hyphen is a column. Otherwise
    ''' every part joined by + must be one or two capitals, so A+BC passes and A+ fails.
    ''' </summary>
    Private Function CheckSpalte(wert As String) As Boolean
        If wert = "" Then Return True

        Dim rgSpalte As New Regex("^[A-Z]{1,2}$")
        If IsSplitfeld(wert) AndAlso rgSpalte.IsMatch(wert.Split("-"c)(0)) Then
            Return True
        End If

        Return wert.Split("+"c).All(Function(str) rgSpalte.IsMatch(str))
    End Function

    Private Function CheckLeer(ctr As Control) As Boolean
        ' Only boxes whose name contains SPos must be filled in; whitespace counts as empty.
        If ctr.Text.Trim = "" AndAlso ctr.Name.Contains("SPos") Then Return False
        Return True
    End Function
    Private Function CheckZeile(wert As String) As Boolean
        If wert = "" Then Return True

        ' Row numbers from 1 to 999 without a leading zero. Parts can be joined with +, as in
        ' 12+15, and the same split form as columns is accepted.
        Dim rgZeile As New Regex("^[1-9]{1}[0-9]{0,2}$")
        If IsSplitfeld(wert) AndAlso rgZeile.IsMatch(wert.Split("-"c)(0)) Then
            Return True
        End If
        Return wert.Split("+"c).All(Function(str) rgZeile.IsMatch(str))
    End Function
    ''' <summary>
    ''' Exactly one hyphen, followed by two characters whose second is numeric. For example, C-A1
    ''' qualifies because the A1 part has 1 as its second character.
    ''' </summary>
    Public Function IsSplitfeld(Wert As String) As Boolean
        If Wert.Contains("-") AndAlso Wert.Split("-"c).Length = 2 AndAlso Wert.Split("-"c)(1).Length = 2 AndAlso IsNumeric(Wert.Split("-"c)(1).Substring(1)) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Key rows must not lie below the first data row, and cylinder columns must not lie right of
    ''' the first data column. The indexes come from ExcelvorlagenInfo, and the first violation
    ''' shows a message and returns False.
    ''' </summary>
    Public Function CheckAnordnung() As Boolean
        Dim lzl As Integer = ExcelvorlagenInfo.GetRowIndex(txtErsteZeile.Text)
        For Each ctr As Control In gbxSchluessel.Controls
            ' txtErsteSpalte lies in this group too, so its own text is compared against the first
            ' row.
            If ctr.Name.Contains("txt") AndAlso ExcelvorlagenInfo.GetRowIndex(ctr.Text) > lzl Then
                ExceptionHandler.ShowInformation("Schlüsselzeilen in den LieferPos??", "", Nothing, MessageBoxButtons.OK, "")
                Return False
            End If
        Next
        Dim Spl As Integer = ExcelvorlagenInfo.GetColIndex(txtErsteSpalte.Text)
        For Each ctr As Control In gbxZylinder.Controls
            If ctr.Name.Contains("txt") AndAlso ExcelvorlagenInfo.GetColIndex(ctr.Text) > Spl Then
                ExceptionHandler.ShowInformation("LieferposSpalten in den Funktionen??", "", Nothing, MessageBoxButtons.OK, "")
                Return False
            End If
        Next


        Return True
    End Function
#End Region


End Class
