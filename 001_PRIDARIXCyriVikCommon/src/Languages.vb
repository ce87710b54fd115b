' Keeps a list of Language entries and looks them up by numeric Id or by ISO name, falling back to
' a default language with Id 0. Each lookup scans the list in order and returns the first match,
' so a later duplicate is never returned. When no Id 0 entry exists, DefaultLanguage creates one
' named from the localisation resources with ISO name "en" and adds it, so a lookup can grow the
' list. Language turns a Nothing name or ISO name into an empty string at construction.
Imports System.Resources
Imports System.Drawing
Imports System
Imports System.Collections.Generic

Public Class Languages

#Region "Predefined Mappings"

  Public Const DefaultLanguageID As Integer = 0
  Public Const DefaultLanguageIsoname As String = "en"

#End Region

#Region "Properties"

  Private _List As List(Of Language)
  Public Property List() As List(Of Language)
    Get
      Return _List
    End Get
    Set(ByVal value As List(Of Language))
      _List = value
    End Set
  End Property

  Default Public ReadOnly Property Item(ByVal id As Integer, ByVal returnDefaultLanguage As Boolean) As Language
    Get
      ' List must not be Nothing. After Clear the list is empty.
      For Each iL As Language In List
        If iL.Id = id Then
          Return iL
        End If
      Next

      ' With returnDefaultLanguage False an unknown id gives Nothing; with True it gives the Id 0
      ' entry, creating it when needed.
      If returnDefaultLanguage Then
        Return DefaultLanguage()
      Else
        Return Nothing
      End If
    End Get
  End Property

  Default Public ReadOnly Property Item(ByVal id As Integer) As Language
    Get
      ' The one-argument indexers always ask for the default fallback.
      Return Me.Item(id, True)
    End Get
  End Property

  Default Public ReadOnly Property Item(ByVal isoName As String, ByVal returnDefaultLanguage As Boolean) As Language
    Get
      ' Trimming lets " DE " match an entry "de", and the comparison ignores case; a Nothing
      ' isoName throws here.
      Dim matchingIsoName As String = isoName.Trim()

      For Each iL As Language In List
        If iL.IsoName.Equals(matchingIsoName, StringComparison.InvariantCultureIgnoreCase) Then
          Return iL
        End If
      Next

      If returnDefaultLanguage Then
        Return DefaultLanguage()
      Else
        Return Nothing
      End If
    End Get
  End Property

  Default Public ReadOnly Property Item(ByVal isoName As String) As Language
    Get
      Return Me.Item(isoName, True)
    End Get
  End Property

  Public ReadOnly Property DefaultLanguage() As Language
    Get
      For Each iL As Language In List
        If iL.Id = DefaultLanguageID Then
          Return iL
        End If
      Next

      ' In this special case, the name will be taken from resources
      Dim newLang As New Language(DefaultLanguageID, Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.DefaultLanguage, DefaultLanguageIsoname)

      ' The created entry is added so repeated calls return the same instance instead of a new one
      ' each time.
      List.Add(newLang)

      Return newLang
    End Get
  End Property

#End Region

#Region "c'tor"

  Public Sub New()
    List = New List(Of Language)()
  End Sub

#End Region

#Region "Methods"

  Public Sub Clear()
    ' Replaces the list with a new empty one.
    List = New List(Of Language)()
  End Sub

#End Region

End Class

  ''' <summary>
  ''' Represents a specified Language, and contains a corresponding flag
  ''' </summary>
  Public Class Language

#Region "Constructor"

    ''' <summary>
    ''' Nothing for name or isoName is stored as an empty string, so ToString and the ISO lookup get
    ''' a String value from this constructor.
    ''' </summary>
    Public Sub New(ByVal id As Integer, ByVal name As String, ByVal isoName As String)
      Me.Id = id
      If name Is Nothing Then
        Me.Name = String.Empty
      Else
        Me.Name = name
      End If
      If isoName Is Nothing Then
        Me.IsoName = String.Empty
      Else
        Me.IsoName = isoName
      End If
    End Sub

#End Region

#Region "Properties"

    Private _Id As Integer
    Public Property Id() As Integer
      Get
        Return _Id
      End Get
      Set(ByVal value As Integer)
        _Id = value
      End Set
    End Property

    Private _Name As String
    Public Property Name() As String
      Get
        Return _Name
      End Get
      Set(ByVal value As String)
        _Name = value
      End Set
    End Property

    Private _IsoName As String
    Public Property IsoName() As String
      Get
        Return _IsoName
      End Get
      Set(ByVal value As String)
        _IsoName = value
      End Set
    End Property

#End Region

#Region "String-Override"

    Public Overrides Function ToString() As String
      ' An empty IsoName shows the Name alone; otherwise a Name "Deutsch" with IsoName "de"
      ' renders as "Deutsch (de)".
      If String.IsNullOrEmpty(IsoName) Then
        Return Name
      Else
        Return String.Format("{0} ({1})", Name, IsoName)
      End If
    End Function

#End Region

  End Class
