Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Localisation

Public Module BindingHelper

    ''' <summary>
    ''' Pairs each installation number with its AnlagenKopfId for a dropdown and keeps the input
    ''' order. With addNullItem the first entry is ComboBoxNullText mapped to Guid.Empty, so an
    ''' empty array yields just that entry or an empty list.
    ''' </summary>
    Public Function CreateBindableInstallationList(installations As DsAuftrag.AuftragsKopf_AnlagenKopfRow(), addNullItem As Boolean) As List(Of KeyValuePair(Of String, Guid))
        Dim retval As New List(Of KeyValuePair(Of String, Guid))

        If addNullItem Then
            Dim nullPair As New KeyValuePair(Of String, Guid)(Properties.Resources.ComboBoxNullText, Guid.Empty)
            retval.Add(nullPair)
        End If

        ' Invalid rows and installations without a number are skipped, since AnlagenNr is the
        ' shown text.
        For Each row In From r In installations Where r.IsValid AndAlso Not r.AnlagenKopfRow.IsAnlagenNrNull
            Dim newPair As New KeyValuePair(Of String, Guid)(row.AnlagenKopfRow.AnlagenNr, row.AnlagenKopfId)
            retval.Add(newPair)
        Next

        Return retval
    End Function

    ''' <summary>
    ''' Creates the bindable installation articles list.
    ''' </summary>
    ''' <param name="articleBu">The article BU.</param>
    ''' <param name="newInstalltion">if set to <c>true</c> [new installtion].</param>
    ''' <param name="nurSerie">if set to <c>true</c> [nur serie].</param>
    ''' <returns></returns>
    Public Function CreateBindableInstallationTypeList(articleBu As Integer, newInstalltion As Boolean, nurSerie As Boolean, addNullItem As Boolean) As List(Of KeyValuePair(Of String, String))
        Return CreateBindableListForInstallationCombos(InfoManager.Current.ArticleManager.GetAnlagenArtForBu(articleBu, newInstalltion, nurSerie), addNullItem)
    End Function

    ''' <summary>
    ''' Creates a list of suppliers to bind a dropdown to.
    ''' </summary>
    ''' <returns></returns>
    Public Function CreateBindablerSupplierList(ByVal hersteller As DataTable) As List(Of KeyValuePair(Of String, String))
        ' Column 0 is the key and column 1 the shown name. A repeated key in column 0 makes
        ' Dictionary.Add throw ArgumentException.
        Dim dictionary As New Dictionary(Of String, String)

        For Each dataRow As DataRow In hersteller.Rows
            dictionary.Add(dataRow(0).ToString, dataRow(1).ToString)
        Next

        ' Supplier lists never get the empty entry.
        Return CreateBindableListForInstallationCombos(dictionary, False)
    End Function


    ''' <summary>
    ''' Creates the bindable installation system list.
    ''' </summary>
    ''' <param name="articleBu">The article bu.</param>
    ''' <param name="newInstalltion">if set to <c>true</c> [new installtion].</param>
    ''' <param name="nurSerie">if set to <c>true</c> [nur serie].</param>
    ''' <param name="addNullItem"></param>
    ''' <returns></returns>
    Public Function CreateBindableInstallationSystemList(articleBu As Integer, newInstalltion As Boolean, nurSerie As Boolean, addNullItem As Boolean) As List(Of KeyValuePair(Of String, String))
        Dim dictionary As Dictionary(Of String, String) = ArticleManager.GetInstallationSystemForBu(articleBu, newInstalltion, nurSerie)
        Return CreateBindableListForInstallationCombos(dictionary, addNullItem)
    End Function

    ''' <summary>
    ''' Creates the bindable profile type list.
    ''' </summary>
    ''' <param name="articleBu">The article bu.</param>
    ''' <param name="newInstalltion">if set to <c>true</c> [new installtion].</param>
    ''' <param name="nurSerie">if set to <c>true</c> [nur serie].</param>
    ''' <param name="addNullItem"></param>
    ''' <returns></returns>
    Public Function CreateBindableProfileTypeList(articleBu As Integer, newInstalltion As Boolean, nurSerie As Boolean, addNullItem As Boolean) As List(Of KeyValuePair(Of String, String))
        Dim dictionary As Dictionary(Of String, String) = InfoManager.Current.ArticleManager.GetProfileTypeForBu(articleBu, newInstalltion, nurSerie)
        Return CreateBindableListForInstallationCombos(dictionary, addNullItem)
    End Function


    ''' <summary>
    ''' Creates a list for bind to combobox from a given Dictionary
    ''' </summary>
    ''' <param name="sourceList">The dictionary to be cenverted to a List.</param>
    ''' <param name="addNullItem">if set to <c>true</c>, nullitem will be added.</param>
    ''' <returns></returns>
    Private Function CreateBindableListForInstallationCombos(sourceList As Dictionary(Of String, String), addNullItem As Boolean) As List(Of KeyValuePair(Of String, String))
        ' Swaps key and value so the shown text becomes Key and the source key becomes Value, e.g.
        ' {"K7", "Door"} turns into ("Door", "K7"). The empty entry, with String.Empty as its
        ' value, is added before the sorted items, so it always stays first.
        Dim retval As New List(Of KeyValuePair(Of String, String))
        If addNullItem Then
            Dim nullPair As New KeyValuePair(Of String, String)(Properties.Resources.ComboBoxNullText, String.Empty)
            retval.Add(nullPair)
        End If

        ' Sorting is on the shown text, not on the source key.
        For Each kv As KeyValuePair(Of String, String) In sourceList.OrderBy(Function(pair As KeyValuePair(Of String, String)) pair.Value, New AlphanumComparatorFast())
            Dim newPair As New KeyValuePair(Of String, String)(kv.Value, kv.Key)
            retval.Add(newPair)
        Next
        Return retval
    End Function

    ''' <summary>
    ''' Only rows with Verwendung = 1 are listed, in table order. reverseDictionary is always
    ''' replaced by a new instance and maps shown text back to ID. A repeated Bezeichnung, or one
    ''' equal to ComboBoxNullText when addNullItem is set, throws ArgumentException.
    ''' </summary>
    Public Function CreateBindableGroupKeyTypeList(table As DsAuftrag.SchliessungsArtDataTable, addNullItem As Boolean, ByRef reverseDictionary As Dictionary(Of String, String)) As List(Of KeyValuePair(Of String, String))


        Dim retval As New List(Of KeyValuePair(Of String, String))
        reverseDictionary = New Dictionary(Of String, String)

        If addNullItem Then
            Dim nullPair As New KeyValuePair(Of String, String)(Properties.Resources.ComboBoxNullText, String.Empty)
            retval.Add(nullPair)
            reverseDictionary.Add(Properties.Resources.ComboBoxNullText, String.Empty)
        End If

        For Each row As DsAuftrag.SchliessungsArtRow In table
            If row.Verwendung = 1 Then
                Dim newPair As New KeyValuePair(Of String, String)(row.Bezeichnung, row.ID)
                retval.Add(newPair)
                reverseDictionary.Add(row.Bezeichnung, row.ID)
            End If
        Next
        Return retval
    End Function

    Private _bindableComplaintReasonList As List(Of KeyValuePair(Of Integer, String))

    ''' <summary>
    ''' Holt die BindableComplaintReasonList
    ''' </summary>
    ''' <value>
    ''' Ein <see cref="List(Of KeyValuePair(Of Integer, String))"/>-Wert.
    ''' </value>
    Public ReadOnly Property BindableComplaintReasonList As List(Of KeyValuePair(Of Integer, String))
        Get
            ' Built on first access and kept for the rest of the process, so the resource texts
            ' stay in the culture active at that moment.
            If IsNothing(_bindableComplaintReasonList) Then
                _bindableComplaintReasonList = CreateBindableComplaintReasonList()
            End If

            Return _bindableComplaintReasonList
        End Get
    End Property

    ''' <summary>
    ''' Erzeugt eine Liste von Reklamationsarten
    ''' um die Daten direkt über die Collection in ein DropDownMenu zu binden
    ''' </summary>
    ''' <returns></returns>
    Private Function CreateBindableComplaintReasonList() As List(Of KeyValuePair(Of Integer, String))
        ' Key 0 with empty text is the blank choice. This list uses "" rather than
        ' ComboBoxNullText.
        Return New List(Of KeyValuePair(Of Integer, String)) From {
            New KeyValuePair(Of Integer, String)(0, ""),
            New KeyValuePair(Of Integer, String)(1, Properties.Resources.ComplaintReason_CylinderJamed),
            New KeyValuePair(Of Integer, String)(2, Properties.Resources.ComplaintReason_CylinderNotClicking),
            New KeyValuePair(Of Integer, String)(3, Properties.Resources.ComplaintReason_NotProgrammable),
            New KeyValuePair(Of Integer, String)(4, Properties.Resources.ComplaintReason_ShippingDemage),
            New KeyValuePair(Of Integer, String)(5, Properties.Resources.ComplaintReason_KeyOpticalSignalOKNotOperation),
            New KeyValuePair(Of Integer, String)(6, Properties.Resources.ComplaintReason_KeyNotOperating),
            New KeyValuePair(Of Integer, String)(7, Properties.Resources.ComplaintReason_KeyDisplayDefect),
            New KeyValuePair(Of Integer, String)(8, Properties.Resources.ComplaintReason_Alteration)
        }
    End Function


End Module
