' Wraps a connection string in a DbConnectionStringBuilder and exposes its keys as typed
' properties, optionally filling in defaults for a local CyriVik2 catalog. Instances come only
' from DefaultConnection or GetCustomConnection. Both run ParseConfig, which parses the string,
' fills defaults when requested and then drops an SQLOLEDB provider key. Getters go through
' GetNullableStringSecure, so an absent key yields Nothing, an empty string or a default rather
' than an exception. The presentation, credential-free and master strings each change the shared
' builder, read ConnectionString and restore the earlier values before returning.
Imports System.Data.Common
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Public Class CyriVikConnectionString : Implements IComparable(Of CyriVikConnectionString)

#Region " DB Constants "
  Private Const DATA_SOURCE As String = "Data Source"
  Private Const INITIAL_CATALOG As String = "Initial Catalog"
  Private Const USER_ID As String = "User ID"
  Private Const UserPassword As String = "Password"
  Private Const PERSIST_SECURITY_INFO As String = "Persist Security Info"
  Private Const INTEGRATED_SECURITY As String = "Integrated Security"
  Private Const ProviderKey As String = "Provider"
#End Region

#Region "Fields"
  ''' <summary>
  ''' Single store for all key/value pairs; every property reads and writes through it, and
  ''' ConnectionString returns its current serialized form.
  ''' </summary>
  Private ReadOnly _conStrBuilder As New DbConnectionStringBuilder()

#End Region

#Region "C'tors"
  ''' <summary>
  ''' Initializes a new instance of the <see cref="CyriVikConnectionString"/> 
  ''' </summary>
  Private Sub New(ByVal connectionString As String, ByVal addMissingValues As Boolean)
    'parses connectionstring and adds missing values if requested
    ParseConfig(connectionString, addMissingValues)
  End Sub
#End Region

#Region "Properties"

#Region "Factory properties"
  ''' <summary>
  ''' Creates the standard CyriVikConnectionString
  ''' </summary>
  Public Shared ReadOnly Property DefaultConnection() As CyriVikConnectionString
    Get
      ' Passing Nothing leaves the builder empty, so with addMissingValues True the result has
      ' Data Source .\CyriVik2, Initial Catalog CyriVik2, Persist Security Info False, user
      ' CyriVikAdmin and the password returned by CyriVikPath.AnalysePath.
      Return New CyriVikConnectionString(Nothing, True)
    End Get
  End Property

  ''' <summary>
  ''' Creates a wrapper class for CyriVikConnectionString
  ''' </summary>
  Public Shared Function GetCustomConnection(ByVal connectionString As String, ByVal addMissingValues As Boolean) As CyriVikConnectionString
    ' A string the builder rejects does not throw here, because ParseConfig swallows the parse
    ' error and goes on with the defaults step.
    Return New CyriVikConnectionString(connectionString, addMissingValues)
  End Function

#End Region

#Region "ConStr properties"

  Public Property Provider() As String
    Get
      ' Returns an empty string for a missing key, which lets RemoveProviderIfSql call ToUpper
      ' without a Nothing check.
      Return GetStringSecure(ProviderKey)
    End Get
    Set(ByVal newValue As String)
      SetStringValue(ProviderKey, newValue)
    End Set
  End Property

  Public Property DataSource() As String
    Get
      Return GetStringSecure(DATA_SOURCE)
    End Get
    Set(ByVal newValue As String)
      SetStringValue(DATA_SOURCE, newValue)
    End Set
  End Property


  Public Property InitialCatalog() As String
    Get
      Return GetStringSecure(INITIAL_CATALOG)
    End Get
    Set(ByVal newValue As String)
      SetStringValue(INITIAL_CATALOG, newValue)
    End Set
  End Property


  Public Property UserId() As String
    Get
      Return GetStringSecure(USER_ID)
    End Get
    Set(ByVal newValue As String)
      SetStringValue(USER_ID, newValue)
    End Set
  End Property


  Public Property Password() As String
    Get
      Return GetStringSecure(UserPassword)
    End Get
    Set(ByVal newValue As String)
      SetStringValue(UserPassword, newValue)
    End Set
  End Property


  Public Property PersistSecurityInfo() As Boolean
    Get
      Return GetBoolSecure(PERSIST_SECURITY_INFO, False)
    End Get
    Set(ByVal newValue As Boolean)
      ' Writes "True" or "False", which GetBoolSecure reads back through Boolean.TryParse.
      SetStringValue(PERSIST_SECURITY_INFO, newValue.ToString())
    End Set
  End Property


  Public Property IntegratedSecurity() As Boolean
    Get
      ' The value "SSPI", in any case, counts, and so does a Boolean true value such as "true".
      Return ValidationHelper.StringsAreEqual(GetStringSecure(INTEGRATED_SECURITY), "SSPI") OrElse GetBoolSecure(INTEGRATED_SECURITY, False)
    End Get
    Set(ByVal newValue As Boolean)
      ' Setting False removes the key instead of writing false, so a later read falls back to
      ' GetBoolSecure's default of False.
      If newValue Then
        SetStringValue(INTEGRATED_SECURITY, "SSPI")
      Else
        SetStringValue(INTEGRATED_SECURITY, Nothing)
      End If
    End Set
  End Property

#End Region

  Public Property ComputerName() As String
    Get
      ' Takes everything before the first backslash or slash in DataSource; "server\CyriVik2"
      ' gives "server", and a DataSource with no separator is returned whole.
      If String.IsNullOrEmpty(DataSource) Then
        Return String.Empty
      Else
        Dim str As String = Me.DataSource

        Dim index As Integer = str.IndexOfAny(New Char() {"\"c, "/"c})
        If index < 0 Then
          Return str
        Else
          Return str.Substring(0, index)
        End If
      End If
    End Get
    Set(ByVal newValue As String)
      ' DataSource is rebuilt from the new computer and the current instance with a backslash, so
      ' a value written with "/" is normalized by any assignment to ComputerName or InstanceName.
      Me.DataSource = CombineComputerAndInstance(newValue, Me.InstanceName)
    End Set
  End Property

  Public Property InstanceName() As String
    Get
      Dim str As String = Me.DataSource
      If String.IsNullOrEmpty(str) Then
        Return String.Empty
      Else
        Dim index As Integer = str.IndexOfAny(New Char() {"\"c, "/"c})
        If index < 0 Then
          ' No separator means no named instance, so the result is empty rather than the whole
          ' DataSource.
          Return String.Empty
        Else
          ' For example, ".\CyriVik2" gives "CyriVik2".
          Return str.Substring(index + 1, str.Length - index - 1)
        End If
      End If
    End Get
    Set(ByVal newValue As String)
      Me.DataSource = CombineComputerAndInstance(Me.ComputerName, newValue)
    End Set
  End Property

  Public ReadOnly Property StatusBarString() As String
    Get
      ' With the defaults ".\CyriVik2" and "CyriVik2" this yields "..CyriVik2".
      Return String.Format("{0}.{1}", ComputerName, InitialCatalog)
    End Get
  End Property

  Public ReadOnly Property ConnectionString() As String
    Get
      Return _conStrBuilder.ConnectionString
    End Get
  End Property

  ''' <summary>
  ''' Set by ParseConfig; ConnectionStringForPresentation and ConnectionStringForMasterDb read it
  ''' later to decide whether generated credentials apply.
  ''' </summary>
  Private _AddMissingValues As Boolean = False
  Public Property AddMissingValues() As Boolean
    Get
      Return _AddMissingValues
    End Get
    Set(ByVal value As Boolean)
      _AddMissingValues = value
    End Set
  End Property


  Public ReadOnly Property ConnectionStringForPresentation() As String
    Get
      Dim uid As String = GetNullableStringSecure(USER_ID)
      Dim pwd As String = GetNullableStringSecure(UserPassword)

      ' A user ID equal to CyriVikAdmin (ignoring case) and a password equal to the generated one
      ' are each removed before the string is read; any other credentials stay visible.
      If AddMissingValues Then
        If ValidationHelper.StringsAreEqual(uid, "CyriVikAdmin") Then UserId = Nothing
        If pwd = CyriVikPath.AnalysePath("PRIDARIX") Then Password = Nothing
      End If

      Dim result As String = Me.ConnectionString

      ' Restores the saved values; SetStringValue removes a key for Nothing, so keys that were
      ' absent before stay absent.
      Me.UserId = uid
      Me.Password = pwd

      Return result
    End Get
  End Property

  Public ReadOnly Property ConnectionStringWithoutCredentials() As String
    Get
      Dim uid As String = GetNullableStringSecure(USER_ID)
      Dim pwd As String = GetNullableStringSecure(UserPassword)

      ' Both keys are removed only for the read below and put back afterwards.
      Me.UserId = Nothing
      Me.Password = Nothing

      Dim result As String = Me.ConnectionString

      Me.UserId = uid
      Me.Password = pwd

      Return result
    End Get
  End Property


  Public ReadOnly Property ConnectionStringForMasterDb() As String
    Get
      ' Connect to the Master database to see if the catalog exists
      Dim before As String = _conStrBuilder.ConnectionString

      ' This change, and the credentials below, exist only in the string returned; the saved
      ' string is reassigned before returning.
      InitialCatalog = "master"

      ' With integrated security the present credentials are kept; otherwise, when defaults are
      ' enabled, sa and the generated password replace them for the master connection.
      If Me.AddMissingValues AndAlso Not Me.IntegratedSecurity Then
        UserId = "sa"
        Password = CyriVikPath.AnalysePath("PRIDARIX")
      End If

      Dim result As String = _conStrBuilder.ConnectionString
      ' Assigning the saved string makes the builder parse it again, restoring catalog and
      ' credentials as they were serialized.
      _conStrBuilder.ConnectionString = before

      Return result
    End Get
  End Property

  Public ReadOnly Property AutoGeneratedUser() As Boolean
    Get
      Dim pwd As String = GetNullableStringSecure(UserPassword)
      Dim uid As String = GetNullableStringSecure(USER_ID)
      ' True only when both values equal what ParseConfig generates for a connection without user
      ' ID or integrated security.
      Return ValidationHelper.StringsAreEqual(uid, "CyriVikAdmin") AndAlso _
        pwd = CyriVikPath.AnalysePath("PRIDARIX")
    End Get
  End Property

#End Region

#Region "Methods"

#Region "Helper methods"
  Private Sub ParseConfig(ByVal conStr As String, ByVal addMissingVals As Boolean)
    Try
      ' Parse errors are caught so that construction never fails on a malformed string.
      _conStrBuilder.ConnectionString = conStr
    Catch ex As Exception
      'IF ENTERED CONSTRUCTOR IS INPUT
    End Try

    ' Stored before the defaults are filled, so it also records that defaults were requested when
    ' none were needed.
    AddMissingValues = addMissingVals

    If addMissingVals Then
      ' DataSource and InitialCatalog return an empty string for a missing key, so these Length
      ' checks cover both absent and empty values.
      If DataSource.Length = 0 Then DataSource = ".\CyriVik2"
      If InitialCatalog.Length = 0 Then InitialCatalog = "CyriVik2"
      ' Tests whether the key is present rather than its value, so an explicit "Persist Security
      ' Info=true" is kept.
      If Not IsDefined(PERSIST_SECURITY_INFO) Then PersistSecurityInfo = False

      ' Credentials are generated only when neither integrated security nor a user ID is set; a
      ' supplied user ID keeps its password, even when none is given.
      If Not IntegratedSecurity AndAlso UserId.Length = 0 Then
        UserId = "CyriVikAdmin"
        Password = CyriVikPath.AnalysePath("PRIDARIX")
      End If
    End If

    ' Runs whether or not defaults were requested.
    RemoveProviderIfSql()
  End Sub

  ''' <summary>
  ''' Sets the value.
  ''' </summary>
  ''' <param name="key">The key.</param>
  ''' <param name="value">The value.</param>
  Private Sub SetStringValue(ByVal key As String, ByVal value As String)
    ' Nothing removes the key; an empty string stores an empty value.
    If value Is Nothing Then
      _conStrBuilder.Remove(key)
    Else
      _conStrBuilder(key) = value
    End If
  End Sub

  ''' <summary>
  ''' Gets the stringvalue.
  ''' </summary>
  ''' <param name="key">The key.</param>
  ''' <returns></returns>
  Private Function GetStringSecure(ByVal key As String) As String
    Dim str As String = GetNullableStringSecure(key)
    If str Is Nothing Then
      Return String.Empty
    Else
      Return str
    End If
  End Function

  ''' <summary>
  ''' Gets the string secure.
  ''' </summary>
  ''' <param name="key">The key.</param>
  ''' <returns></returns>
  Private Function GetNullableStringSecure(ByVal key As String) As String
    Dim value As String = Nothing
    If _conStrBuilder.ContainsKey(key) Then
      ' TryCast yields Nothing when the stored value is not a String, which callers treat like an
      ' absent key.
      value = TryCast(_conStrBuilder(key), String)
    End If
    Return value
  End Function

  ''' <summary>
  ''' Gets the boolvalue.
  ''' </summary>
  ''' <param name="key">The key.</param>
  ''' <param name="defaultValue">if set to <c>true</c> [default value].</param>
  Private Function GetBoolSecure(ByVal key As String, ByVal defaultValue As Boolean) As Boolean
    Dim str As String = GetNullableStringSecure(key)
    If str Is Nothing Then
      Return defaultValue
    Else
      Dim b As Boolean = False
      ' Text that is not a Boolean, such as "SSPI" or "yes", falls back to defaultValue, which is
      ' why IntegratedSecurity tests for SSPI separately.
      If Boolean.TryParse(str, b) Then
        Return b
      Else
        Return defaultValue
      End If
    End If
  End Function

  ''' <summary>
  ''' Determines whether the given key is present in the connection string.
  ''' </summary>
  ''' <param name="key">The key.</param>
  ''' <returns>
  ''' <c>true</c> if the key is present in the connection string; otherwise, <c>false</c>.
  ''' </returns>
  Private Function IsDefined(ByVal key As String) As Boolean
    Return _conStrBuilder.ContainsKey(key)
  End Function

  Private Sub RemoveProviderIfSql()
    ' Prefix match after upper-casing, so "sqloledb.1" is removed as well.
    If Me.Provider.ToUpper().StartsWith("SQLOLEDB") Then
      _conStrBuilder.Remove(ProviderKey)
    End If
  End Sub

  Private Shared Function CombineComputerAndInstance(ByVal computer As String, ByVal instance As String) As String
    ' ("server", "inst") gives "server\inst"; an empty or Nothing instance gives just "server".
    If Not String.IsNullOrEmpty(instance) Then
      Return computer & "\" & instance
    Else
      Return computer
    End If
  End Function
#End Region

#Region "IComparable Implementation"

  ''' <summary>
  ''' Orders by computer, instance and catalog with case-sensitive ordinal comparison, then by
  ''' integrated security, and compares user and password only when both sides use a SQL login.
  ''' </summary>
  Public Function CompareTo(ByVal other As CyriVikConnectionString) As Integer Implements System.IComparable(Of CyriVikConnectionString).CompareTo
    Dim result As Integer

    result = String.Compare(ComputerName, other.ComputerName, StringComparison.Ordinal)
    If result <> 0 Then Return result

    result = String.Compare(InstanceName, other.InstanceName, StringComparison.Ordinal)
    If result <> 0 Then Return result

    result = String.Compare(InitialCatalog, other.InitialCatalog, StringComparison.Ordinal)
    If result <> 0 Then Return result

    ' On a mismatch the side without integrated security orders first, so a.CompareTo(b) and
    ' b.CompareTo(a) have opposite signs.
    result = IntegratedSecurity.CompareTo(other.IntegratedSecurity)
    If result <> 0 Then Return result

    If Not IntegratedSecurity Then
      ' UserId and Password return an empty string for a missing key, so an absent value orders
      ' before any set value.
      result = String.Compare(UserId, other.UserId, StringComparison.Ordinal)
      If result <> 0 Then Return result

      result = String.Compare(Password, other.Password, StringComparison.Ordinal)
    End If

    Return result

  End Function

  Public Shared Operator =(ByVal a As CyriVikConnectionString, ByVal b As CyriVikConnectionString) As Boolean
    ' Equality means CompareTo returns 0, so connections differing only in keys it ignores, such
    ' as Provider or Persist Security Info, are equal; a Nothing operand raises
    ' NullReferenceException.
    Return a.CompareTo(b) = 0
  End Operator

  Public Shared Operator <>(ByVal a As CyriVikConnectionString, ByVal b As CyriVikConnectionString) As Boolean
    Return a.CompareTo(b) <> 0
  End Operator

#End Region

#End Region

End Class
