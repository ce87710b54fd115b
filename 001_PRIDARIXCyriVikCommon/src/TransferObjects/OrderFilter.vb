' Holds the criteria of an order search and turns them into a compact "#key=value" string and
' back: Filterstring writes the string and the string constructor parses it. Static dictionaries,
' filled once in the shared constructor, map each search context and technology to its localised
' label for choice lists. Equals and the = operator compare the criteria. Clone gives an
' independent customer-status list. Reset returns the criteria to their unfiltered defaults.
Imports PRIDARIX.CyriVik.Localisation.Properties

Namespace TransferObjects

  Public Class OrderFilter
    Implements ICloneable

#Region "Vars"

    ''' <summary>
    ''' Labels exist for six contexts only, not Marking, Org or Eclosure, so lists built from this
    ''' dictionary offer just those six.
    ''' </summary>
    Private Shared ReadOnly SearchContexts As Dictionary(Of SearchContextItem, String)
    ''' <summary>
    ''' One label per name of TechnologySearchItem, looked up as the resource "TechFilter_" plus the
    ''' name. A missing resource gives Nothing as the label.
    ''' </summary>
    Private Shared ReadOnly TechnologyItems As Dictionary(Of TechnologySearchItem, String)
    Private _FuzzySearch As Boolean
    Private _SearchString As String
    Private _SearchContext As SearchContextItem
    Private _OrderType As String
    Private _OrderState As String
    Private _Owner As String
    Private _HideDone As Boolean?
    ''' <summary>
    ''' Only the constructors and the property set this; Filterstring does not write it and Equals
    ''' does not compare it.
    ''' </summary>
    Private _CurrentOrder As Guid?
    Private _Technology As TechnologySearchItem
    Private _CustomerStatus As List(Of Guid)
    ''' <summary>
    ''' Filterstring does not write this and Equals does not compare it. Clone shares the same
    ''' instance and Reset clears it.
    ''' </summary>
    Private _QrCodeInfo As QrCodeInfo

#End Region

#Region "Ctors"

    Shared Sub New()

      SearchContexts = New Dictionary(Of SearchContextItem, String)
      SearchContexts.Add(SearchContextItem.Alles, Resources.SearchContexts_Alle)
      SearchContexts.Add(SearchContextItem.AnlagenNr, Resources.SearchContexts_AnlagenNr)
      SearchContexts.Add(SearchContextItem.HBN, Resources.SearchContexts_HBN)
      SearchContexts.Add(SearchContextItem.Hinweis, Resources.SearchContexts_Hinweis)
      SearchContexts.Add(SearchContextItem.Kommission, Resources.SearchContexts_Kommission)
      SearchContexts.Add(SearchContextItem.SchliessungsNr, Resources.SearchContexts_SchliessungsNr)

      TechnologyItems = New Dictionary(Of TechnologySearchItem, String)
      ' Adding an alias to TechnologySearchItem would make Add throw here, since both names parse
      ' to the same key, and the type initializer would then fail on first use of the class.
      For Each value As String In [Enum].GetNames(GetType(TechnologySearchItem))
        TechnologyItems.Add(CType([Enum].Parse(GetType(TechnologySearchItem), value), TechnologySearchItem), Resources.ResourceManager.GetString("TechFilter_" & value))
      Next

    End Sub

    ''' <summary>
    ''' Starts unfiltered: fuzzy search on, an empty customer-status list, context Alles and
    ''' technology All. The strings and HideDone stay Nothing.
    ''' </summary>
    Public Sub New()
      Me.FuzzySearch = True
      CustomerStatus = New List(Of Guid)
      SearchContext = SearchContextItem.Alles
      Technology = TechnologySearchItem.All
    End Sub

    ''' <summary>
    ''' Same as the full constructor with technology All.
    ''' </summary>
    Public Sub New(ByVal searchString As String, ByVal searchContext As SearchContextItem, ByVal orderType As String, ByVal orderState As String, ByVal owner As String, ByVal hideDone As Boolean?, ByVal currentOrder As Guid?)
      Me.New(searchString, searchContext, orderType, orderState, owner, hideDone, currentOrder, TechnologySearchItem.All)
    End Sub

    Public Sub New(ByVal searchString As String, ByVal searchContext As SearchContextItem, ByVal orderType As String, ByVal orderState As String, ByVal owner As String, ByVal hideDone As Boolean?, ByVal currentOrder As Guid?, ByVal technology As TechnologySearchItem)
      Me.FuzzySearch = True
      CustomerStatus = New List(Of Guid)
      Me.SearchString = searchString
      Me.SearchContext = searchContext
      Me.OrderType = orderType
      Me.OrderState = orderState
      Me.Owner = owner
      Me.CurrentOrder = currentOrder
      Me.HideDone = hideDone
      Me.Technology = technology
    End Sub

    ''' <summary>
    ''' HideDone and CurrentOrder stay Nothing and Technology stays All, its zero value. The
    ''' fuzzySearch argument decides FuzzySearch.
    ''' </summary>
    Public Sub New(ByVal searchString As String, ByVal searchContext As SearchContextItem, ByVal orderType As String, ByVal fuzzySearch As Boolean)
      Me.FuzzySearch = True
      CustomerStatus = New List(Of Guid)
      Me.SearchString = searchString
      Me.SearchContext = searchContext
      Me.OrderType = orderType
      Me.FuzzySearch = fuzzySearch
    End Sub

    ''' <summary>
    ''' Reads the Filterstring format. Items are split at "#" and empty ones, such as the leading
    ''' one, are skipped. Each item is split at "=" into a key and the text up to the next "=".
    ''' Unknown keys are ignored. Keys that are absent keep the defaults, so SearchContext and
    ''' Technology fall to 0 (Alles, All).
    ''' </summary>
    Public Sub New(ByVal filterstring As String)
      Me.FuzzySearch = True
      CustomerStatus = New List(Of Guid)
      ' A Nothing filterstring, an item without "=", a bad number or a bad Guid throws. The Catch
      ' then ends parsing and keeps whatever was set before.
      Try
        For Each item As String In filterstring.Split("#"c)
          If Not String.IsNullOrEmpty(item) Then
            Dim prop As String = item.Split("="c)(0)
            Dim value As String = item.Split("="c)(1)
            Select Case prop
              Case "SearchString"
                Me.SearchString = value
              Case "SearchContext"
                ' The text is the number Filterstring wrote, for example "5", which VB converts to
                ' SchliessungsNr.
                Me.SearchContext = CType(value, SearchContextItem)
              Case "OrderType"
                Me.OrderType = value
              Case "OrderState"
                Me.OrderState = value
              Case "Owner"
                Me.Owner = value
              Case "HideDone"
                Me.HideDone = CType(value, Boolean)
              Case "Technology"
                Me.Technology = CType(value, TechnologySearchItem)
              Case "CustomerStatus"
                ' The quotes written by CustomerStatusString are stripped before Guid.Parse, so
                ' "'a','b'" yields two Guids.
                Me.CustomerStatus = New List(Of Guid)(value.Split(","c).Select(Function(str As String) Guid.Parse(str.Replace("'", ""))))
            End Select
          End If
        Next
      Catch ex As Exception
      End Try
    End Sub

#End Region

#Region "Properties"

    Public Property FuzzySearch As Boolean
      Get
        Return Me._FuzzySearch
      End Get
      Set(ByVal value As Boolean)
        Me._FuzzySearch = value
      End Set
    End Property

    ''' <summary>
    ''' Keys are written in a fixed order and only when they differ from the unfiltered default.
    ''' FuzzySearch, CurrentOrder and QrCodeInfo are not written. Example: SearchString "abc",
    ''' Technology Verso and HideDone True give "#SearchString=abc#Technology=3#HideDone=True".
    ''' Values are written as they are, so the string constructor reads a value back unchanged only
    ''' if it holds no "#" or "=".
    ''' </summary>
    Public ReadOnly Property Filterstring As String
      Get
        Dim fs As String = String.Empty
        If Not String.IsNullOrEmpty(Me.SearchString) Then
          fs &= String.Format("#SearchString={0}", Me.SearchString)
        End If
        If Not String.IsNullOrEmpty(Me.OrderType) Then
          fs &= String.Format("#OrderType={0}", Me.OrderType)
        End If
        If Not String.IsNullOrEmpty(Me.OrderState) Then
          fs &= String.Format("#OrderState={0}", Me.OrderState)
        End If
        If Not String.IsNullOrEmpty(Me.Owner) Then
          fs &= String.Format("#Owner={0}", Me.Owner)
        End If
        If CustomerStatus IsNot Nothing AndAlso Not String.IsNullOrEmpty(CustomerStatusString) Then
          fs &= String.Format("#CustomerStatus={0}", CustomerStatusString)
        End If
        If Not IsNothing(Technology) AndAlso Not Technology = TechnologySearchItem.All Then
          fs &= String.Format("#Technology={0}", CInt(Technology))
        End If
        If Not IsNothing(SearchContext) AndAlso Not SearchContext = SearchContextItem.Alles Then
          fs &= String.Format("#SearchContext={0}", CInt(SearchContext))
        End If
        If Not IsNothing(HideDone) Then
          ' Only True is written. False and Nothing both leave the key out, so both read back as
          ' Nothing.
          Select Case HideDone
            Case True
              fs &= String.Format("#HideDone={0}", HideDone.ToString)
          End Select
        End If
        Return fs
      End Get
    End Property

    Public Property SearchString As String
      Get
        Return Me._SearchString
      End Get
      Set(ByVal value As String)
        Me._SearchString = value
      End Set
    End Property

    Public Property SearchContext As SearchContextItem
      Get
        Return Me._SearchContext
      End Get
      Set(ByVal value As SearchContextItem)
        Me._SearchContext = value
      End Set
    End Property

    Public Property OrderType As String
      Get
        Return Me._OrderType
      End Get
      Set(ByVal value As String)
        Me._OrderType = value
      End Set
    End Property

    Public Property OrderState As String
      Get
        Return Me._OrderState
      End Get
      Set(ByVal value As String)
        Me._OrderState = value
      End Set
    End Property

    Public Property Owner As String
      Get
        Return Me._Owner
      End Get
      Set(ByVal value As String)
        Me._Owner = value
      End Set
    End Property

    Public Property HideDone As Boolean?
      Get
        Return Me._HideDone
      End Get
      Set(ByVal value As Boolean?)
        Me._HideDone = value
      End Set
    End Property

    Public Property CurrentOrder As Guid?
      Get
        Return Me._CurrentOrder
      End Get
      Set(ByVal value As Guid?)
        Me._CurrentOrder = value
      End Set
    End Property

    Public Property Technology As TechnologySearchItem
      Get
        Return Me._Technology
      End Get
      Set(ByVal value As TechnologySearchItem)
        Me._Technology = value
      End Set
    End Property

    Public Property CustomerStatus As List(Of Guid)
      Get
        Return _CustomerStatus
      End Get
      Set(value As List(Of Guid))
        _CustomerStatus = value
      End Set
    End Property

    ''' <summary>
    ''' Each id is quoted and followed by a comma, and then the trailing comma is trimmed: two ids
    ''' give "'id1','id2'" and an empty list gives empty text. This throws if CustomerStatus is
    ''' Nothing, which Filterstring checks first.
    ''' </summary>
    Public ReadOnly Property CustomerStatusString As String
      Get
        Return CustomerStatus.Aggregate(String.Empty, Function(ByVal current As String, ByVal id As Guid) current & String.Format("'{0}',", id.ToString)).Trim(","c)
      End Get
    End Property

    Public Property QrCodeInfo As QrCodeInfo
      Get
        Return _QrCodeInfo
      End Get
      Set(value As QrCodeInfo)
        _QrCodeInfo = value
      End Set
    End Property

#End Region

#Region "IClonable  überschrieben"

    ''' <summary>
    ''' Compares the search criteria only; CurrentOrder, FuzzySearch and QrCodeInfo do not count.
    ''' String fields use VB's = comparison, under which Nothing equals empty text, so an Owner of
    ''' Nothing matches an Owner of "". HideDone compares as a nullable, so Nothing matches only
    ''' Nothing.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean

      If Not TypeOf (obj) Is OrderFilter Then
        Return False
      End If

      Dim orderfilterObj As OrderFilter = DirectCast(obj, OrderFilter)

      If Not Me.HideDone.Equals(orderfilterObj.HideDone) Then
        Return False
      End If
      If Not Me.OrderState = orderfilterObj.OrderState Then
        Return False
      End If
      If Not Me.OrderType = orderfilterObj.OrderType Then
        Return False
      End If
      If Not Me.Owner = orderfilterObj.Owner Then
        Return False
      End If
      If Not Me.SearchString = orderfilterObj.SearchString Then
        Return False
      End If
      If Not Me.SearchContext = orderfilterObj.SearchContext Then
        Return False
      End If
      If Not Me.Technology = orderfilterObj.Technology Then
        Return False
      End If
      ' The lists are compared by content, in order, so a clone with its own list is equal to its
      ' source here.
      If Not (Me.CustomerStatus Is orderfilterObj.CustomerStatus OrElse (Me.CustomerStatus IsNot Nothing AndAlso orderfilterObj.CustomerStatus IsNot Nothing AndAlso Me.CustomerStatus.SequenceEqual(orderfilterObj.CustomerStatus))) Then
        Return False
      End If

      Return True

    End Function

    ''' <summary>
    ''' Nothing equals only Nothing. Otherwise Equals decides, so a Nothing right side gives False.
    ''' </summary>
    Public Shared Operator =(ByVal lhs As OrderFilter, ByVal rhs As OrderFilter) As Boolean
      Return If(lhs Is Nothing, rhs Is Nothing, lhs.Equals(rhs))
    End Operator

    Public Shared Operator <>(ByVal lhs As OrderFilter, ByVal rhs As OrderFilter) As Boolean
      Return Not (lhs = rhs)
    End Operator

    ''' <summary>
    ''' MemberwiseClone copies every field, and then the customer-status list is replaced by a copy
    ''' so that edits to it do not reach the source. QrCodeInfo stays the same instance. This throws
    ''' if CustomerStatus is Nothing, since the List constructor rejects Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
      Dim obj As OrderFilter = DirectCast(Me.MemberwiseClone, OrderFilter)
      obj.CustomerStatus = New List(Of Guid)(Me.CustomerStatus)
      Return obj
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' Maps the text of the context box to a context. The eight names listed return directly.
    ''' </summary>
    Public Shared Function GetSearchContextItemByName(ByVal name As String) As SearchContextItem
      Select Case name
        Case "Alles"
          Return SearchContextItem.Alles
        Case "AnlagenNr"
          Return SearchContextItem.AnlagenNr
        Case "HBN"
          Return SearchContextItem.HBN
        Case "Hinweis"
          Return SearchContextItem.Hinweis
        Case "Kommission"
          Return SearchContextItem.Kommission
        Case "SchliessungsNr"
          Return SearchContextItem.SchliessungsNr
        Case "Marking"
          Return SearchContextItem.Marking
        Case "Org"
          Return SearchContextItem.Org
      End Select
      ' Another name of a context is that context: the orders list's context box holds the name
      ' ToString gives, which for a value with several names may be another one (SearchForLSNr for
      ' AnlagenNr). Any other name, including Nothing, throws.
      Return CType([Enum].Parse(GetType(SearchContextItem), name), SearchContextItem)
    End Function

    ''' <summary>
    ''' Returns a new dictionary on each call, so callers may change it without touching the shared
    ''' labels.
    ''' </summary>
    Public Shared Function GetSearchContextList() As Dictionary(Of SearchContextItem, String)
      Dim dict As New Dictionary(Of SearchContextItem, String)
      For Each Context As SearchContextItem In SearchContexts.Keys
        dict.Add(Context, SearchContexts(Context))
      Next
      Return dict
    End Function

    ''' <summary>
    ''' Copied in the same way as GetSearchContextList.
    ''' </summary>
    Public Shared Function GetTechnologyItemList() As Dictionary(Of TechnologySearchItem, String)
      Dim dict As New Dictionary(Of TechnologySearchItem, String)
      For Each Tech As TechnologySearchItem In TechnologyItems.Keys
        dict.Add(Tech, TechnologyItems(Tech))
      Next
      Return dict
    End Function

    ''' <summary>
    ''' Any name of the enum works, and so does a number given as text. Other text, or Nothing,
    ''' throws.
    ''' </summary>
    Public Shared Function GetTechnologyItemByName(ByVal name As String) As TechnologySearchItem
      Return CType([Enum].Parse(GetType(TechnologySearchItem), name), TechnologySearchItem)
    End Function

    ''' <summary>
    ''' True as soon as any criterion narrows the list. SearchContext and FuzzySearch are not
    ''' checked. HideDone counts whenever it is set, even to False.
    ''' </summary>
    Public Function IsFilterActive() As Boolean

      If Not String.IsNullOrEmpty(Me.SearchString) Then
        Return True
      End If
      If Not String.IsNullOrEmpty(Me.OrderType) Then
        Return True
      End If
      If Not String.IsNullOrEmpty(Me.OrderState) Then
        Return True
      End If
      If Not String.IsNullOrEmpty(Me.Owner) Then
        Return True
      End If
      If Not CustomerStatus Is Nothing AndAlso CustomerStatus.Any Then
        Return True
      End If
      If Not (Me.Technology = TechnologySearchItem.All) Then
        Return True
      End If
      If Me.HideDone.HasValue Then
        Return True
      End If

      Return False

    End Function

    ''' <summary>
    ''' Returns to the state of the parameterless constructor, except that FuzzySearch and
    ''' CurrentOrder keep their values.
    ''' </summary>
    Public Sub Reset()
      SearchString = Nothing
      OrderType = Nothing
      OrderState = Nothing
      Owner = Nothing
      Technology = TechnologySearchItem.All
      HideDone = Nothing
      SearchContext = SearchContextItem.Alles
      CustomerStatus = New List(Of Guid)
      QrCodeInfo = Nothing
    End Sub

#End Region

#Region "Enums"

    ''' <summary>
    ''' Values 0 to 7 are stored by number in filter strings, so renumbering them changes what
    ''' stored strings mean. Eclosure has the value 11.
    ''' </summary>
    Public Enum SearchContextItem

      Alles = 0
      AnlagenNr = 1
      HBN = 2
      Hinweis = 3
      Kommission = 4
      SchliessungsNr = 5
      Marking = 6
      Org = 7
      ' The HBN search as the order list (010 DbOrderManager) reads it: the filter strip's HBN sets HBN.
      HerstellerNr = HBN
      ' The closure-number search as the order list (010 DbOrderManager) reads it: the key-number
      ' search of the Orders view and the filter strip's Closure no. set SchliessungsNr.
      ObjectName = SchliessungsNr

        ' Names the order logic (004) uses.
        InstallationNumber = AnlagenNr
        SearchForKeyNummer = SchliessungsNr
        ' The locking plans of an installation number (OrderManager.GetLockinPlansForInstallNr): the
        ' installation-number search (as a value of its own the order list ignored it and gave every plan).
        SearchForLSNr = AnlagenNr
        ' Names the position search of the screens (009) uses.
        Closure = SchliessungsNr
        MarkingPridarix = Marking
        Eclosure = 11
    End Enum

    ''' <summary>
    ''' Values are stored by number in Filterstring, and names serve as label keys ("TechFilter_"
    ''' plus the name), so both the numbers and the names must stay as they are.
    ''' </summary>
    Public Enum TechnologySearchItem

      All = 0
      Mechanic = 1
      PlucCliq = 2
      Verso = 3
      ECliq = 4

    End Enum

#End Region

  End Class

End Namespace
