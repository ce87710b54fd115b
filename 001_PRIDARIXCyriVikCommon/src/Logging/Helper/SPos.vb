Option Explicit On
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace Logging.Helper
''' <summary>
''' Represents a single SPos.
''' </summary>
''' <remarks>
''' Implements IComparable.
''' </remarks>
Public Class SPos : Implements IComparable

#Region "Fields"

  ''' <summary>
  ''' Nothing marks a plain numeric SPos, and IsGroupKeyClosure tests only for Nothing. An empty
  ''' string therefore counts as a prefix.
  ''' </summary>
  Private _prefix As String = Nothing
  Private _mainPart As Integer = 0
  ''' <summary>
  ''' Cached text of prefix and main part. Every change to either field must be followed by
  ''' PartChanged, or FullSPos, ToString and CompareTo go stale.
  ''' </summary>
  Private _fullSPos As String

#End Region

#Region "C'tors"

  ''' <summary>
  ''' Private constructor (for validation purposes).
  ''' </summary>
  Private Sub New()
    ' FullSPos is filled here so an instance created for parsing reads "0" rather than Nothing
    ' before ParseInternal sets its parts.
    PartChanged()
  End Sub

  ''' <summary>
  ''' Initializes a new instance of the <see cref="T:SPos"></see> class.
  ''' </summary>
  ''' <param name="mainPart">The main part.</param>
  Public Sub New(ByVal mainPart As Integer)
    ' The value is taken as given; only the MainPart setter checks the range.
    _mainPart = mainPart
    PartChanged()
  End Sub

#End Region

#Region "Properties"

  ''' <summary>
  ''' Gets or sets the prefix.
  ''' </summary>
  ''' <value>The prefix.</value>
  Public Property Prefix() As String
    Get
      Return _prefix
    End Get
    Set(ByVal newPrefix As String)
      ' The prefix is stored as given and uppercased only in FullSPos, so Prefix may return "a"
      ' while FullSPos shows "A".
      _prefix = newPrefix
      PartChanged()
    End Set
  End Property

  ''' <summary>
  ''' Gets or sets the main part.
  ''' </summary>
  ''' <value>The main part.</value>
  Public Property MainPart() As Integer
    Get
      Return _mainPart
    End Get
    Set(ByVal value As Integer)
      ' Zero is accepted; only negative values are rejected.
      If value < 0 Then
        Throw New ArgumentOutOfRangeException("MainPart must be a positive number.")
      End If

      _mainPart = value
      PartChanged()
    End Set
  End Property

  ''' <summary>
  ''' Gets the full SPos.
  ''' </summary>
  ''' <value>The full SPos.</value>
  ''' <remarks>
  ''' Uppercase prefix is concatenated with main part of group index number.
  ''' </remarks>
  Public ReadOnly Property FullSPos() As String
    Get
      Return _fullSPos
    End Get
  End Property

  ''' <summary>
  ''' Gets a value indicating whether this instance is GroupKeyClosure.
  ''' </summary>
  ''' <value>
  ''' <c>true</c> if this instance is GroupKeyClosure; otherwise, <c>false</c>.
  ''' </value>
  Public ReadOnly Property IsGroupKeyClosure() As Boolean
    Get
      Return Me.Prefix IsNot Nothing
    End Get
  End Property

#End Region

#Region "Shared methods"

  ''' <summary>
  ''' Two SPos are equal when their full SPos (prefix and main part) is; Nothing equals only Nothing.
  ''' </summary>
  Public Shared Operator =(ByVal left As SPos, ByVal right As SPos) As Boolean
    If left Is Nothing OrElse right Is Nothing Then Return left Is right
    Return left.FullSPos = right.FullSPos
  End Operator

  Public Shared Operator <>(ByVal left As SPos, ByVal right As SPos) As Boolean
    Return Not left = right
  End Operator

  ''' <summary>
  ''' Parses the specified SPos.
  ''' </summary>
  ''' <param name="spos">The spos.</param>
  ''' <returns></returns>
  ''' <remarks>
  ''' Format of SPos is either a number or the prefix "A" (any case) followed by a number
  ''' </remarks>
  ''' <example>
  ''' Valid SPos: 10, A123, a142
  ''' </example>
  Public Shared Function Parse(ByVal spos As String) As SPos
    Dim result As SPos = Nothing
    ' ParseInternal returns an error text, or Nothing on success, and Parse turns that text into
    ' an ArgumentException.
    Dim validationError As String = ParseInternal(spos, result)

    If validationError IsNot Nothing Then
      Throw New ArgumentException(validationError)
    End If

    Return result
  End Function

  ''' <summary>
  ''' Determines whether the specified SPos is valid
  ''' </summary>
  ''' <param name="spos">The spos.</param>
  ''' <param name="newSPos">The new SPos.</param>
  ''' <returns>
  ''' <c>true</c> if [is valid SPos] [the specified spos]; otherwise, <c>false</c>.
  ''' </returns>
  Public Shared Function TryParse(ByVal spos As String, ByRef newSPos As SPos) As Boolean
    ' On failure newSPos is still a fresh default instance with FullSPos "0", not Nothing.
    Return ParseInternal(spos, newSPos) Is Nothing
  End Function

  ''' <summary>
  ''' Parses the internal.
  ''' </summary>
  ''' <param name="spos">The spos.</param>
  ''' <param name="newSPos">The new SPos.</param>
  ''' <returns></returns>
  Private Shared Function ParseInternal(ByVal spos As String, ByRef newSPos As SPos) As String
    newSPos = New SPos()

    If String.IsNullOrEmpty(spos) Then
      Return "SPos cannot be nothing or empty."
    Else
      Dim prefix As String = Nothing
      ' Uppercasing lets "a142" parse the same as "A142". The stored prefix is always "A".
      Dim sufix As String = spos.ToUpper
      Dim mainPart As Integer = 0

      ' The length check keeps a lone "A" from becoming an empty number. It falls through and
      ' fails Integer.TryParse.
      If sufix.StartsWith("A") AndAlso sufix.Length > 1 Then
        prefix = "A"
        sufix = sufix.Substring(1)
      End If

      ' Integer.TryParse drops leading zeros, so "A007" gives main part 7 and FullSPos "A7". It
      ' also accepts a sign and surrounding spaces.
      If Not Integer.TryParse(sufix, mainPart) Then
        Return "SPos have to be nummeric or in format " & Chr(34) & "A<number>" & Chr(34) & "."
      Else
        newSPos._prefix = prefix
        newSPos._mainPart = mainPart
        newSPos.PartChanged()
        Return Nothing
      End If
    End If
  End Function

#End Region

#Region "Methods"

  ''' <summary>
  ''' Publics the changed.
  ''' </summary>
  Private Sub PartChanged()
    Dim upperPrefix As String = Nothing

    If _prefix IsNot Nothing Then
      upperPrefix = _prefix.ToUpper()
    End If

    ' For example, prefix "a" with main part 42 gives "A42", and main part 7 without a prefix
    ' gives "7".
    _fullSPos = upperPrefix & _mainPart
  End Sub

  ''' <summary>
  ''' Returns a <see cref="T:System.String"></see> that represents the current <see cref="T:System.Object"></see>.
  ''' </summary>
  ''' <returns>
  ''' A <see cref="T:System.String"></see> that represents the current <see cref="T:System.Object"></see>.
  ''' </returns>
  Public Overrides Function ToString() As String
    Return Me.FullSPos
  End Function

#End Region

#Region "IComparable implementation"

  ''' <summary>
  ''' Compares the specified object with current SPos.
  ''' </summary>
  ''' <param name="obj">The object.</param>
  ''' <returns>
  ''' a negative number if instance is less than the specified object.
  ''' 0 if instance is equal to obj.
  ''' A positive number if instance is greater then obj.
  ''' </returns>
  ''' <exception cref="System.InvalidCastException">Cannot convert type  + obj.GetType.FullName +  to SPos.</exception>
  Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
    ' Nothing sorts before any SPos.
    If obj Is Nothing Then
      Return 1
    Else
      Dim otherSPos As SPos = TryCast(obj, SPos)

      If otherSPos Is Nothing Then
        Throw New InvalidCastException("Cannot convert type " & obj.GetType.FullName & " to SPos.")
      Else
        ' This is a culture-aware text comparison of FullSPos, not a numeric one. "10" sorts
        ' before "9", and "A5" sorts after "10".
        Return Me.FullSPos.CompareTo(otherSPos.FullSPos)
      End If
    End If
  End Function

#End Region

End Class
End Namespace
