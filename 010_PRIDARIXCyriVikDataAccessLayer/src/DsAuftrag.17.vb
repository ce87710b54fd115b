Imports System.Linq.Enumerable

Partial Class DsAuftrag
    Partial Public Class PositionenDataTable

        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                ' This is Nothing when the table belongs to no DataSet. The Anlage lookups below
                ' need the table to sit in a DsAuftrag.
                Return CType(Me.DataSet, DsAuftrag)
            End Get
        End Property

#Region "Views"

        Public Function GetGroupKeyPositionen(anlagenKopfId As System.Nullable(Of System.Guid)) As DataView

            ' erzeugen des filters
            Dim Filter As String
            Filter = String.Format("{0} = {1}", Me.PositionenArtColumn.ColumnName, 1) ' immer  nach däm positionen

            ' wenn eine AnlagenKopfID im übergabeparameter lag, wird der auftrag danach gefiltert
            If anlagenKopfId.HasValue Then
                Filter &= String.Format(" AND {0} = '{1}'", Me.AnlagenKopfIdColumn.ColumnName, anlagenKopfId.Value)
            End If

            ' gesamt ansicht generien
            Return New DataView(Me, Filter, Me.SPosColumn.ColumnName, DataViewRowState.CurrentRows)

        End Function

        Public Function GetElecronicKeysPositionen(anlagenKopfId As System.Nullable(Of System.Guid)) As DataView

            ' erzeugen des filters
            Dim Filter As String
            Filter = String.Format("{0} = {1}", Me.PositionenArtColumn.ColumnName, 2) ' immer  nach däm positionen
            ' Only positions linked to an electronic group are kept.
            Filter &= " AND NOT ESchliessungenID is null"

            ' wenn eine AnlagenKopfID im übergabeparameter lag, wird der auftrag danach gefiltert
            If anlagenKopfId.HasValue Then
                Filter &= String.Format(" AND {0} = '{1}'", Me.AnlagenKopfIdColumn.ColumnName, anlagenKopfId.Value)
            End If

            ' IstGS is 1 when FullSPos starts with 'A', so those positions sort after all others.
            ' Ties fall to SPos, then to the electronic group and key positions, which are 0 when
            ' no electronic parent exists.
            Dim Sort As String = Me.IstGSColumn.ColumnName & ", " & Me.SPosColumn.ColumnName & ", " & Me.ESchlGrpPosColumn.ColumnName & ", " & Me.ESchlSPosColumn.ColumnName

            ' gesamt ansicht generieren
            Return New DataView(Me, Filter, Sort, DataViewRowState.CurrentRows)

        End Function

        Public Function GetNonElecronicKeysPositionen(anlagenKopfId As System.Nullable(Of System.Guid)) As DataView

            ' erzeugen des filters
            Dim Filter As String
            ' Every kind except 2 passes, including kinds 0 and 1 shown by the other views.
            Filter = String.Format("{0} <> {1}", Me.PositionenArtColumn.ColumnName, 2) ' immer  nach däm positionen nur nichtelektonische

            ' wenn eine AnlagenKopfID im übergabeparameter lag, wird der auftrag danach gefiltert
            If anlagenKopfId.HasValue Then
                Filter &= String.Format(" AND {0} = '{1}'", Me.AnlagenKopfIdColumn.ColumnName, anlagenKopfId.Value)
            End If

            Dim Sort As String = Me.IstGSColumn.ColumnName & ", " & Me.SPosColumn.ColumnName & ", " & Me.ESchlGrpPosColumn.ColumnName & ", " & Me.ESchlSPosColumn.ColumnName

            ' gesamt ansicht generien
            Return New DataView(Me, Filter, Sort, DataViewRowState.CurrentRows)

        End Function

        Public Function GetMatrixRows(Optional anlage As AnlagenKopfRow = Nothing) As DataView

            ' erzeugen des filters
            Dim Filter As String
            Filter = String.Format("{0} = 0", Me.PositionenArtColumn.ColumnName) ' immer  nach däm positionen

            If anlage IsNot Nothing Then
                Filter += String.Format(" AND {0} = '{1}'", Me.AnlagenKopfIdColumn.ColumnName, anlage.ID) 'für eine spezifische anlage
            End If

            ' gesamt ansicht generien
            Return New DataView(Me, Filter, Me.AuftragsPositionNrColumn.ColumnName, DataViewRowState.CurrentRows)

        End Function

        ''' <summary>
        ''' The error flag turns any call into a compile error, so these overloads cannot be used.
        ''' </summary>
        <System.Obsolete("Use ValidRows instead", True)> Public Function GetMatrixRows2() As IEnumerable(Of DsAuftrag.PositionenRow)
            Return Me.Where(Function(p As PositionenRow) IsValid(p) AndAlso p.PositionenArt = 0).OrderBy(Function(p As PositionenRow) p.AuftragsPositionNr)
        End Function

        <System.Obsolete("Use ValidRows instead", True)> Public Function GetMatrixRows2(ByVal anlage As AnlagenKopfRow) As IEnumerable(Of DsAuftrag.PositionenRow)
            Return Me.Where(Function(p As PositionenRow) IsValid(p) AndAlso p.PositionenArt = 0 AndAlso IsValid(p.AnlagenKopfRow) AndAlso p.AnlagenKopfRow.ID = anlage.ID)
        End Function

        ''' <summary>
        ''' The pseudo positions that stand for the cylinder groups, in position order; validOnly leaves out
        ''' deleted and invalid ones.
        ''' </summary>
        Public Function GetCylinderGroupRows(validOnly As Boolean) As List(Of PositionenRow)
            Return Me.Where(Function(p As PositionenRow) (Not validOnly OrElse IsValid(p)) AndAlso p.IsCylinderGroupPseudoposition).OrderBy(Function(p As PositionenRow) p.AuftragsPositionNr).ToList()
        End Function

        Public Function GetEGroupPositions(eGroupId As Guid) As IEnumerable(Of DsAuftrag.PositionenRow)
            ' As in the other queries, deleted and invalid rows are left out (IsValid). The result is
            ' evaluated anew on each enumeration.
            Return Me.Where(Function(p As PositionenRow) IsValid(p) AndAlso Not p.IsESchliessungenIDNull AndAlso Not p.ESchliessungenRow.IsEGruppenIDNull AndAlso p.ESchliessungenRow.EGruppenID = eGroupId)
        End Function

        Public Function GetAnzahlWebHostingPositionen() As Integer

            Dim aktuellerAnlagenTyp As Common.AnlagenTyp = MyDataSet.Anlage.AnlagenTyp
            Dim result As Integer

            ' ToList takes a snapshot of the matching positions before summing. Every match adds
            ' AnzahlS plus AnzahlZ, with no IsValid filter. The article is compared as a number;
            ' one that is none (DZ) cannot match and no longer throws.
            For Each Pos As DsAuftrag.PositionenRow In Me.Where(Function(p) IsNumeric(p.ArtikelNr) AndAlso p.ArtikelNr = aktuellerAnlagenTyp).ToList
                result += (Pos.AnzahlS + Pos.AnzahlZ)
            Next

            Return result

        End Function

        Public Function GetAnzahlMecanicalWebHostingPositionen() As Integer

            Dim aktuellerAnlagenTyp As Common.AnlagenTyp = MyDataSet.Anlage.AnlagenTyp
            Dim mechInWeb As TableValues.AnlagenKopf.MechInWebManager = MyDataSet.Anlage.MechInWebManager
            Dim result As Integer = 0

            'der ganze spass macht nur bei webhosting sinn
            If Not aktuellerAnlagenTyp = Common.AnlagenTyp.WebHosting Then
                Return result
            End If

            ' The managers Unknown and Ohne count nothing. Values other than the two handled in
            ' the Select below also add nothing.
            If New TableValues.AnlagenKopf.MechInWebManager() {TableValues.AnlagenKopf.MechInWebManager.Unknown, TableValues.AnlagenKopf.MechInWebManager.Ohne}.Contains(Me.MyDataSet.Anlage.MechInWebManager) Then
                Return result
            End If

            For Each Pos As DsAuftrag.PositionenRow In Me.Where(Function(p) p.ArtikelNr = aktuellerAnlagenTyp).ToList

                Select Case mechInWeb

                    Case TableValues.AnlagenKopf.MechInWebManager.NurSchluessel

                        ' Keys and group keys count both quantities. Any other position counts
                        ' only AnzahlS, so AnzahlS 2 with AnzahlZ 3 adds 2.
                        If Pos.IsSchluessel Then
                            result += (Pos.AnzahlS + Pos.AnzahlZ)
                            ' gruppenschlüssel
                        ElseIf Pos.SchliessungenRow.IsGruppenschluessel Then
                            result += (Pos.AnzahlS + Pos.AnzahlZ)
                            'alles andere
                        ElseIf Pos.AnzahlS > 0 Then
                            result += Pos.AnzahlS
                        End If

                    Case TableValues.AnlagenKopf.MechInWebManager.ZylinderUndSchluessel

                        result += (Pos.AnzahlS + Pos.AnzahlZ)

                End Select
            Next

            Return result

        End Function

        ''' <summary>
        ''' An empty table makes All return True, so this property is False when there are no
        ''' positions at all. It turns True as soon as one position is none of the listed kinds.
        ''' </summary>
        Public ReadOnly Property PostOrderSpl As Boolean
            Get
                ' alle Positionen durchsuchen
                If Me.All(Function(p) p.IsEinzelteil OrElse
                                p.IsLocalHostingLizenz OrElse
                                p.IsWebHostingLizenz OrElse
                               (p.IsProgrammierGeraet AndAlso Not p.IsRemoteProgrammierGeraet)) Then
                    ' wenn keine Positionen gefunden wurden, welche per Post verschickt werden, ist die spl nicht notwendig
                    Return False
                End If

                Return True
            End Get
        End Property

        Public Function GetAnzahlKundenLieferdokuPositionen() As Integer

            Return Me.Where(Function(p) IsValid(p) AndAlso p.IsKundenLieferDoku).Count

        End Function

        Public Function GetHighestAuftragsPositionNr() As Integer


            Dim result As Integer

            ' Only valid rows count towards the highest number.
            Dim AuftragsPositionNrliste As List(Of Integer) = Me.Where(Function(p As PositionenRow) IsValid(p)).Select(Function(p As PositionenRow) p.AuftragsPositionNr).ToList


            ' Max throws on an empty list, so an order without valid positions returns 0 here.
            If AuftragsPositionNrliste.Count = 0 Then Return 0

            result = AuftragsPositionNrliste.Max()


            Return result

        End Function

        Public Function ValidRows() As IEnumerable(Of DsAuftrag.PositionenRow)
            Return Me.Where(Function(p As PositionenRow) DataRowExtensions.IsValid(p))
        End Function

        Public Function GetSchliessendePositionen() As IEnumerable(Of DsAuftrag.PositionenRow)
            Return Me.Where(Function(p As PositionenRow) DataRowExtensions.IsValid(p) AndAlso Not p.IsSchliessungenIDNull)
        End Function

#End Region

    End Class


End Class
