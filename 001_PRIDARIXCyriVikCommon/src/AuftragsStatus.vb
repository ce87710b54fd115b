' Holds the status of one order, identified by its Guid, with an optional date and a free-text
' hint, as plain value structures whose ToString gives one readable line. AuftragsStatus_V2 adds
' the PRIDARIX order number. Both are filled through their constructor or their public fields.
' Being structures, assigning one copies all of its fields.
Imports System

#Region "Imports"
#End Region

''' <summary>
''' Obsolete with the error flag set, so any reference to this structure fails to compile.
''' AuftragsStatus_V2 has the same fields plus PRIDARIXAuftrNr.
''' </summary>
<Obsolete("Keine Verwendung ab 2.12", True)>
Public Structure AuftragsStatus

#Region "Felder"
  Public AuftragsID As Guid
  Public Status As String
  Public StatusDatum As DateTime?
  Public StatusHinweis As String
#End Region

#Region "Konstruktoren"
  Sub New(ByVal AuftragsID As Guid, ByVal Status As String, ByVal statusDatum? As DateTime, ByVal statusHinweis As String)
    Me.AuftragsID = AuftragsID
    Me.Status = Status
    Me.StatusDatum = statusDatum
    Me.StatusHinweis = statusHinweis
  End Sub

#End Region

  Public Overrides Function ToString() As String
    Dim strStatusDatum As String = String.Empty
    If StatusDatum.HasValue Then
      strStatusDatum = StatusDatum.Value.ToString()
    End If
    Dim strStatusHinweis As String = String.Empty
    If Not StatusHinweis Is Nothing Then
      strStatusHinweis = StatusHinweis
    End If
    ' Example: status "Offen" with no date and no hint prints as "AuftragsID: <guid>, Status:
    ' Offen, Datum: , Hinweis: ", because the empty strings stand in for the missing parts.
    Return String.Format("AuftragsID: {0}, Status: {1}, Datum: {2}, Hinweis: {3}", AuftragsID.ToString, Status, strStatusDatum, strStatusHinweis)
  End Function
End Structure

Public Structure AuftragsStatus_V2

#Region "Felder"
  Public AuftragsID As Guid
  Public Status As String
  Public StatusDatum As DateTime?
  Public StatusHinweis As String
  Public PRIDARIXAuftrNr As String
#End Region

#Region "Konstruktoren"
  ''' <summary>
  ''' The constructor sets every field. The implicit parameterless form of a structure leaves every
  ''' field at its default instead.
  ''' </summary>
  Sub New(ByVal AuftragsID As Guid, ByVal Status As String, ByVal statusDatum? As DateTime, ByVal statusHinweis As String, ByVal PRIDARIXAuftrNr As String)
    Me.AuftragsID = AuftragsID
    Me.Status = Status
    Me.StatusDatum = statusDatum
    Me.StatusHinweis = statusHinweis
    Me.PRIDARIXAuftrNr = PRIDARIXAuftrNr
  End Sub
#End Region
  <Obsolete("Keine Verwendung ab 2.12", True)>
  Public Overrides Function ToString() As String
    ' A missing date and a Nothing hint print as empty text. PRIDARIXAuftrNr is formatted as it
    ' stands.
    Dim strStatusDatum As String = String.Empty
    If StatusDatum.HasValue Then
      strStatusDatum = StatusDatum.Value.ToString()
    End If
    Dim strStatusHinweis As String = String.Empty
    If Not StatusHinweis Is Nothing Then
      strStatusHinweis = StatusHinweis
    End If
    Dim strAuftrNr As String = String.Empty
    strAuftrNr = PRIDARIXAuftrNr
    Return String.Format("AuftragsID: {0}, Status: {1}, Datum: {2}, Hinweis: {3}, PRIDARIXAuftrNr: {4}", AuftragsID.ToString, Status, strStatusDatum, strStatusHinweis, PRIDARIXAuftrNr)
  End Function
End Structure
