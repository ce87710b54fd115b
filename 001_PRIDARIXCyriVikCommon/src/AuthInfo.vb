''' <summary>
''' Structure holding KundenNr, InstID, Status, Lizenztyp, Freischaltcode, Rechte and two version
''' strings as public mutable fields. LizenztypEnum stores nothing of its own and converts the
''' integer Lizenztyp through EnumHelper.ParseEnum on each read. The constructor and ToString are
''' marked Obsolete with the error flag, so source that calls them directly does not compile, and
''' values are built through the default constructor and field assignment.
''' </summary>
Public Structure AuthInfo
  Public KundenNr As String
  Public InstID As Guid
  Public Status As AuthStatus
  Public Lizenztyp As Integer
  Public ReadOnly Property LizenztypEnum() As Common.Enums.Lizenztyp
    Get
      Return EnumHelper.ParseEnum(Of Common.Enums.Lizenztyp)(Lizenztyp)
    End Get
  End Property
  Public Freischaltcode As String
  Public Rechte As String
  Public ProgramVersion As String
  Public DatabaseVersion As String

  <Obsolete("Keine Verwendung ab 2.12", True)> _
  Public Sub New(ByVal KundenNr As String, ByVal InstID As System.Guid, ByVal freischaltcode As String)
    Me.KundenNr = KundenNr
    Me.InstID = InstID
    Me.Freischaltcode = freischaltcode
  End Sub

  <Obsolete("Keine Verwendung ab 2.12", True)> _
  Public Overrides Function ToString() As String
    Return "KdNr.: " & Me.KundenNr & ", InstID: " & Me.InstID.ToString & "Freischaltcode: " & Me.Freischaltcode & ", Rechte: " & Me.Rechte & ", Status: " & Me.Status.ToString
  End Function
End Structure
