' Writes order datasets out as files. WriteKWDAnforderung writes a two-line, '#'-separated ASCII
' request file named after the time and the Anlage number. The two WriteAXfile overloads write the
' whole dataset as XML, either into a directory under the order head ID or to a given file. Before
' the XML is written, the dataset itself is changed in place: SiKaString values are trimmed and
' cut, an empty HBN is filled, control characters are removed from Hinweis and, for some customer
' numbers, an address surname is blanked. The DsOrder setter must run before those helpers,
' because they read the stored dataset and its cached head row.
Imports System.IO
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports System.Text
Imports System.Globalization

Public Class AXexport
    Private _DestinationDirectory As String
    Private _dsOrder As DsAuftrag

    Private _AuftragsKopfZeile As DsAuftrag.AuftragsKopfRow = Nothing

    Public Property DsOrder() As DsAuftrag
        Get
            Return Me._dsOrder
        End Get
        Set(ByVal Value As DsAuftrag)
            ' Setting the dataset also caches its first AuftragsKopf row; a dataset without such a
            ' row throws here.
            Me._dsOrder = Nothing
            Me._AuftragsKopfZeile = Nothing

            Me._dsOrder = Value
            Me._AuftragsKopfZeile = CType(Value.AuftragsKopf.Rows(0), DsAuftrag.AuftragsKopfRow)
        End Set
    End Property


    Public Property DestinationDirectory() As String
        Get
            Return _DestinationDirectory
        End Get
        Set(ByVal value As String)
            _DestinationDirectory = value
        End Set
    End Property

    Public Function WriteKWDAnforderung(ByVal order As DsAuftrag, ByVal destinationDir As String, ByRef fehlertext As String) As Boolean
        If IsNothing(order) Then Return False
        If IsNothing(destinationDir) Then Return False
        ' Ensures exactly one trailing backslash, whether or not the path already ended with one
        ' or more.
        destinationDir = destinationDir.TrimEnd("\"c) & "\"

        Dim outstr As StreamWriter = Nothing

        Dim dtinfo As DateTimeFormatInfo = New CultureInfo("de-DE", False).DateTimeFormat
        Dim dstfile As String = String.Empty
        Try
            Dim AnlagenID As String = order.AnlagenKopf(0).AnlagenNr.ToUpper
            'Schreiben von Anlagendaten verboten 
            If AnlagenID = "11655" Then
                fehlertext = String.Format("Anlage {0} für Anlagendaten gesperrt. (zu groß).", AnlagenID)
                Return False
            End If

            Dim dt As DateTime = DateTime.Now

            ' The file name is "M" followed by day, month, hour and minute, then the Anlage
            ' number: 14:07 on 5 March for Anlage ABC gives "M05031407ABC.dat".
            dstfile = destinationDir & "M" & (dt.ToString("ddMMHHmm", dtinfo)) & AnlagenID & ".dat"

            outstr = New StreamWriter(dstfile, False, Encoding.ASCII)
            Dim StringKopfZeile As String = "K#1004#" & order.AuftragsKopf(0).ID.ToString & _
                                                      "#" & DateTime.Today.ToString("dd.MM.yy HH:mm", dtinfo) & "#" & order.AuftragsKopf(0).KundenNr & "#"

            Dim StringDatenZeile As String = "P#1004#1#" & AnlagenID & "#1##"
            Dim Siegellack As String = String.Empty
            ' Any failure reading the first SiKaString, such as an order without one, leaves the
            ' value empty.
            Try
                Siegellack = order.SikaStrings(0).SiKaString.ToUpper
            Catch
            End Try
            ' Values shorter than two characters are dropped and longer ones are cut to 68, so a
            ' 70-character string loses its last two.
            If Siegellack.Length < 2 Then
                Siegellack = String.Empty
            ElseIf Siegellack.Length > 68 Then
                Siegellack = Siegellack.Substring(0, 68)
            End If
            StringDatenZeile &= Siegellack & "#"

            outstr.WriteLine(StringKopfZeile)
            outstr.WriteLine(StringDatenZeile)

            ' Finally closes the writer after this return; on an exception the partly written file
            ' is deleted and the message is handed back through fehlertext.
            Return True
        Catch ex As Exception
            If Not IsNothing(outstr) Then outstr.Close()
            Try
                File.Delete(dstfile)
            Catch
            End Try
            fehlertext = ex.Message
            Return False
        Finally
            If Not IsNothing(outstr) Then outstr.Close()
        End Try
    End Function

    Public Function WriteAXfile(ByVal order As DsAuftrag, ByVal destinationDir As String) As Boolean
        If IsNothing(order) Then Return False 'keine Order
        If IsNothing(destinationDir) Then Return False 'kein Export möglich

        ' An empty or missing directory falls back to the fixed share path.
        If destinationDir.Length > 0 And Directory.Exists(destinationDir) Then '<---------------- Ausgabeverzeichnis
            Me.DestinationDirectory = destinationDir
        Else
            Me.DestinationDirectory = "\\fileserver.example\TransferTest\Matrix\out\Orders\"
        End If
        Me.DestinationDirectory = Me.DestinationDirectory.TrimEnd("\"c) & "\"


        Try
            Me.DsOrder = order
            ' The XML file is named after the AuftragsKopf ID inside the chosen directory.
            Dim target As String = String.Format("{0}{1}.xml", Me.DestinationDirectory, Me._AuftragsKopfZeile.ID.ToString())

            ' These helpers change the caller's dataset, so their changes remain after the export.
            Me.RemoveInternalName()
            Me.RepairSikaString()

            ' An empty HBN is filled with "Matrix Nr. " and the order number, cut to 20
            ' characters; the prefix takes 11, so numbers of up to nine digits fit whole.
            If _dsOrder.AuftragsKopf(0).IsHBNNull OrElse _dsOrder.AuftragsKopf(0).HBN.Trim.Length = 0 Then
                Dim ergreferenz As String = String.Format("Matrix Nr. {0}", _dsOrder.AuftragsKopf(0).MatrixAuftragsNr.ToString())
                If ergreferenz.Length > 20 Then
                    ergreferenz = ergreferenz.Substring(0, 20)
                End If
                _dsOrder.AuftragsKopf(0).HBN = ergreferenz
            End If

            If Not _dsOrder.AuftragsKopf(0).IsHinweisNull Then
                _dsOrder.AuftragsKopf(0).Hinweis = RemoveCRLF(_dsOrder.AuftragsKopf(0).Hinweis)
            End If

            _dsOrder.WriteXml(target)
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Public Sub WriteAXfile(ByVal order As DsAuftrag, ByVal destination As FileInfo)
        If IsNothing(order) Then Return 'keine Order
        If IsNothing(destination) Then Return 'kein Export möglich

        ' Unlike the other overload, this one throws instead of returning False and has no
        ' fallback directory.
        If Not destination.Directory.Exists Then
            Throw New DirectoryNotFoundException
        End If

        ' Only the folder's own name is stored; the XML goes to the full file path.
        Me.DestinationDirectory = destination.Directory.Name
        Me.DsOrder = order

        Me.RemoveInternalName()
        Me.RepairSikaString()

        If Me.DsOrder.AuftragsKopf(0).IsHBNNull OrElse Me.DsOrder.AuftragsKopf(0).HBN.Trim.Length = 0 Then
            Dim ergreferenz As String = String.Format("Matrix Nr. {0}", Me.DsOrder.AuftragsKopf(0).MatrixAuftragsNr.ToString())
            If ergreferenz.Length > 20 Then
                ergreferenz = ergreferenz.Substring(0, 20)
            End If
            Me.DsOrder.AuftragsKopf(0).HBN = ergreferenz
        End If

        If Not Me.DsOrder.AuftragsKopf(0).IsHinweisNull Then
            Me.DsOrder.AuftragsKopf(0).Hinweis = RemoveCRLF(Me.DsOrder.AuftragsKopf(0).Hinweis)
        End If

        Me.DsOrder.WriteXml(destination.FullName)
    End Sub

    Private Sub RepairSikaString()
        For Each sika In Me._dsOrder.SikaStrings
            Dim Siegellack As String = sika.SiKaString

            ' Percent signs are trimmed before underscores, so "_%AB%_" becomes "%AB%"; the second
            ' round of trimming after the 76-character cut removes ends that the cut exposes.
            Siegellack = Siegellack.Trim("%"c)
            Siegellack = Siegellack.Trim("_"c)

            If Siegellack.Length > 76 Then Siegellack = Siegellack.Substring(0, 76)

            Siegellack = Siegellack.Trim("%"c)
            Siegellack = Siegellack.Trim("_"c)

            Siegellack = Me.RemoveCRLF(Siegellack)
            sika.SiKaString = Siegellack
        Next
    End Sub

    Private Function RemoveCRLF(ByVal SourceString As String) As String
        If IsNothing(SourceString) Then Return Nothing

        ' CRLF first becomes LF, and the loop then removes every character from 0 to 31, including
        ' LF and tab, so "a", CRLF, "b" becomes "ab".
        Dim work As String = SourceString.Replace(vbCrLf, vbLf)

        For i As Integer = 0 To 31
            work = work.Replace(Char.ConvertFromUtf32(i), String.Empty)
        Next

        Return work
    End Function

    Private Sub RemoveInternalName()
        ' For customer numbers starting with "99" that have a BearbeiterAdressenID, the surname of
        ' that address is blanked before export.
        If Me._dsOrder.AuftragsKopf(0).KundenNr.StartsWith("99") AndAlso Not Me._dsOrder.AuftragsKopf(0).IsBearbeiterAdressenIDNull Then
            Me._dsOrder.AuftragsAdressen.FindByID(Me._dsOrder.AuftragsKopf(0).BearbeiterAdressenID).BenutzerNachname = String.Empty
        End If
    End Sub

End Class
