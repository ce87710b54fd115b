Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Collections
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer.TableValues
Imports System.Text.RegularExpressions
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common.EnumExtensions
Imports System.Linq
Imports System.Diagnostics
Imports System.Collections.Generic
Imports System.ComponentModel
Imports log4net

Partial Public Class DsAuftrag
    Inherits DataSet
    
    Partial Public Class AnlagenKopfRow
        Inherits DataRow
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableAnlagenKopf = CType(Me.Table,AnlagenKopfdataTable)
        End Sub
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As System.Guid
            Get
                Dim value As Object = Me(Me.tableAnlagenKopf.IDColumn)
                If (value Is Nothing) Then
                    Return CType(Nothing,System.Guid)
                Else
                    Return CType(value,System.Guid)
                End If
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.tableAnlagenKopf.IDColumn) = value
            End Set
        End Property
        
        Public Property GrundSAT() As String()
            Get
                Dim merkSat() As MerkmaleRow = GetMerkmaleRows().Where(Function(ak) ak.IsValid() AndAlso ak.Merkmal = "_AnlagenGrundSAT").ToArray()
                If merkSat.Length = 0 Then Return Nothing
                Return merkSat(0).Auspraegung.Split(" ")
            End Get
            Set(ByVal value As String())
                If value Is Nothing OrElse value.Length = 0 Then
                    SetAnlagenkopfdatenUnique("_AnlagenGrundSAT", Nothing)
                    Return
                End If
                Dim satstring As String = ""
                For Each sat As String In value
                    If String.IsNullOrEmpty(sat) Then sat = String.Empty
                    satstring += sat.Trim()
                    satstring += " "
                Next
                satstring = satstring.Trim()
                SetAnlagenkopfdatenUnique("_AnlagenGrundSAT", satstring)
            End Set
        End Property
        
        Public Function GetAnlagenTyp(ByVal system As String, ByVal profilAusf As String, Optional ByVal anlagenNummer As String = "") As AnlagenTyp
            ' den anlagenTyp kann man (für die meisten fälle) automatisch vom bestaetigten auftrag ableiten
            Dim anTyp As AnlagenTyp = GetAnlagenTypFromAnlagenSystem(system, profilAusf, anlagenNummer)
            If anTyp <> 0 Then
                Return anTyp
            End If
            ' fallback, falls es zu einem alten auftrag keine passende kombination von anlagentyp/-system/profilausf. gibt
            If Me.HasElectronicLayer Then
                Return global.PRIDARIX.CyriVik.Common.AnlagenTyp.Cliq
            End If
            
            Return global.PRIDARIX.CyriVik.Common.AnlagenTyp.MSM
        End Function
        
        Private Shared Function GetAnlagenTypFromAnlagenSystem(ByVal anlagenSystem As String, ByVal profilAusf As String, ByVal anlagenNr As String) As AnlagenTyp
            If anlagenSystem = "R12" AndAlso (profilAusf = "40" OrElse profilAusf = String.Empty) Then
                Return global.PRIDARIX.CyriVik.Common.AnlagenTyp.Verso_R12
            End If
            
            If anlagenSystem = "E" Then
                If profilAusf = "41" Then
                    Return global.PRIDARIX.CyriVik.Common.AnlagenTyp.eCliq
                ElseIf profilAusf = "Go" OrElse profilAusf = "CLIQGo" Then
                    Return global.PRIDARIX.CyriVik.Common.AnlagenTyp.CliqGo
                Else
                    Return global.PRIDARIX.CyriVik.Common.AnlagenTyp.eCliq
                End If
            End If
            
            ' for the temporary time until we get the _AnlagenTyp merkmal for "fair" called orders, we'll try to guess an anlagenTyp by looking at the prefix of the Anlagennummer
            If anlagenNr <> String.Empty Then
                ' check for Verso
                If anlagenNr.ToUpper.StartsWith("V") Then
                    Return global.PRIDARIX.CyriVik.Common.AnlagenTyp.Verso_R12
                End If
                
                ' check for CLIQ Go
                If anlagenNr.ToUpper.StartsWith("E9") Then
                    Return global.PRIDARIX.CyriVik.Common.AnlagenTyp.CliqGo
                End If
                
                ' check for normal eCliq
                If anlagenNr.ToUpper.StartsWith("E") Then
                    Return global.PRIDARIX.CyriVik.Common.AnlagenTyp.eCliq
                End If
            End If
            Return 0
        End Function
        
        Public Property EBP() As String
            Get
                Return GetMerkmalsWertByMerkmal("EBP")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("EBP", value)
            End Set
        End Property
        
        Public Property IsSVA() As Boolean
            Get
                Return GetMerkmalsWertByMerkmal("SVA").Equals("J", StringComparison.OrdinalIgnoreCase) OrElse GetMerkmalsWertByMerkmal("EBP") <> ""
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    SetAnlagenkopfdatenUnique("SVA", "J")
                Else
                    Dim sva As MerkmaleRow = GetMerkmale("SVA").SingleOrDefault()
                    If sva IsNot Nothing Then sva.Delete()
                End If
            End Set
        End Property
        
        Public ReadOnly Property IsSVANummer() As Boolean
            Get
                If IsAnlagenNrNull Then Return False
                
                Return BasicHelper.IsSVANummer(AnlagenNr)
            End Get
        End Property
        
        Public Property PlzKomplettFelics() As String
            Get
                Return GetMerkmalsWertByMerkmal("_PlzKomplettFelics")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_PlzKomplettFelics", value)
            End Set
        End Property
        
        Public Property Auftragssperre() As String
            Get
                Return GetMerkmalsWertByMerkmal("_AuftrSperre")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_AuftrSperre", value)
            End Set
        End Property
        
        Public Property Plz() As String
            Get
                Return GetMerkmalsWertByMerkmal("_PLZ")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_PLZ", value)
            End Set
        End Property
        
        Public Property Sprache() As String
            Get
                Return GetMerkmalsWertByMerkmal("_Sprache")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_Sprache", value)
            End Set
        End Property
        
        Public Property Land() As String
            Get
                Return GetMerkmalsWertByMerkmal("_Land")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_Land", value)
            End Set
        End Property
        
        Public Property SikaDatum() As String
            Get
                Return GetMerkmalsWertByMerkmal("_SikaDatum")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_SikaDatum", value)
            End Set
        End Property
        
        Public Property Kontrollschluessel() As String
            Get
                Return GetMerkmalsWertByMerkmal("_KontrollSchl")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_KontrollSchl", value)
            End Set
        End Property
        
        Public Property Erstbesteller() As String
            Get
                Return GetMerkmalsWertByMerkmal("_Erstbesteller")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_Erstbesteller", value)
            End Set
        End Property
        
        Public Property PlusCliqInfo() As Nullable(Of TableValues.PlusCliqInfo)
            Get
                Dim auspraegung As String
                auspraegung = GetMerkmalsWertByMerkmal("_PluscliqInfo")
                If auspraegung = String.Empty Then
                    Return Nothing
                Else
                    Return EnumHelper.ParseEnum(Of TableValues.PlusCliqInfo)(auspraegung)
                End If
            End Get
            Set(ByVal value As Nullable(Of TableValues.PlusCliqInfo))
                If value.HasValue Then
                    SetAnlagenkopfdatenUnique("_PluscliqInfo", value.Value.ToString("d"))
                End If
            End Set
        End Property
        
        Public ReadOnly Property PlusCliqInfoText() As String
            Get
                If IsNothing(PlusCliqInfo) Then
                    Return String.Empty
                End If
                Select Case PlusCliqInfo
                    Case TableValues.PlusCliqInfo.Vielleicht
                        Return Properties.Resources.Enum_PlusCliqInfo_MayBe
                    Case TableValues.PlusCliqInfo.Geht
                        Return Properties.Resources.Enum_PlusCliqInfo_Okay
                    Case TableValues.PlusCliqInfo.GehtNicht
                        Return Properties.Resources.Enum_PlusCliqInfo_NotOkay
                    Case TableValues.PlusCliqInfo.IstSchon
                        Return Properties.Resources.Enum_PlusCliqInfo_AlreadyCliqed
                    Case TableValues.PlusCliqInfo.Eingeschraenkt
                        Return Properties.Resources.Enum_PlusCliqInfo_Restricted
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property
        
        Public Property TechStatus() As TableValues.AnlagenKopf.TechStatus
            Get
                Dim auspraegung As String
                auspraegung = GetMerkmalsWertByMerkmal("_technicalStatusMKS")
                If auspraegung = String.Empty Then
                    Return TableValues.AnlagenKopf.TechStatus.Unknown
                Else
                    Return CType(System.Enum.Parse(GetType(TableValues.AnlagenKopf.TechStatus), auspraegung), TableValues.AnlagenKopf.TechStatus)
                End If
            End Get
            Set(ByVal value As TableValues.AnlagenKopf.TechStatus)
                SetAnlagenkopfdatenUnique("_technicalStatusMKS", value.ToString("d"))
            End Set
        End Property
        
        Public ReadOnly Property TechStatusText() As String
            Get
                Select Case TechStatus
                    Case TableValues.AnlagenKopf.TechStatus.Complete, TableValues.AnlagenKopf.TechStatus.CompleteOrigin
                        Return Properties.Resources.LockchartHeaderInfo_TechStatus_Complete
                    Case TableValues.AnlagenKopf.TechStatus.TechnicalComplete, TableValues.AnlagenKopf.TechStatus.TechnicalStructureComplete
                        Return Properties.Resources.LockchartHeaderInfo_TechStatus_TechnicalComplete
                    Case TableValues.AnlagenKopf.TechStatus.LockingSystemheaderComplete, TableValues.AnlagenKopf.TechStatus.Incomplete
                        Return Properties.Resources.LockchartHeaderInfo_TechStatus_Incomplete
                    Case TableValues.AnlagenKopf.TechStatus.Unknown
                        Return String.Empty
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property
        
        Public Property MechInWebManager() As TableValues.AnlagenKopf.MechInWebManager
            Get
                Dim auspraegung As String
                auspraegung = GetMerkmalsWertByMerkmal("_mechInWM")
                If auspraegung = String.Empty Then
                    Return TableValues.AnlagenKopf.MechInWebManager.Unknown
                Else
                    Return EnumHelper.ParseEnum(Of TableValues.AnlagenKopf.MechInWebManager)(auspraegung)
                End If
            End Get
            Set(ByVal value As TableValues.AnlagenKopf.MechInWebManager)
                SetAnlagenkopfdatenUnique("_mechInWM", value.ToString("d"))
            End Set
        End Property
        
        Public Property NaceCode() As String
            Get
                Dim auspraegung As String
                auspraegung = GetMerkmalsWertByMerkmal("_naceCode")
                If auspraegung = String.Empty Then
                    ' other unset/null values come as empty strings
                    ' but "notSet" exists as value in the DB in many cases.. so handle this here, too..
                    Return "notSet"
                Else
                    Return auspraegung
                End If
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_naceCode", value)
            End Set
        End Property
        
        Public Property VerwaltungsSoftware() As String
            Get
                Return GetMerkmalsWertByMerkmal("_heimdalSystemType")
            End Get
            Set(ByVal value As String)
                SetAnlagenkopfdatenUnique("_heimdalSystemType", value)
            End Set
        End Property
        
        Public Property AnlagenkopfMerkmale() As String
            Get
                ' Return stored MKS Data as String (Merkmal=Auspraegung, Merkmal=Auspraegung)
                Dim merkmaleRows As IEnumerable(Of MerkmaleRow)
                merkmaleRows = GetMerkmale(False)
                Dim merkmalString As String
                merkmalString = String.Empty
                merkmalString = merkmaleRows.Aggregate(merkmalString, Function(current, drMerkm) current & drMerkm.Merkmal & "=" & drMerkm.Auspraegung & ",")
                Return merkmalString
            End Get
            Set(ByVal value As String)
                Dim merkmalen As String()
                merkmalen = value.TrimEnd(","c).Split(",")
                
                ' merkmalePairs: List of {Merkmalkey, MerkmalValue}
                Dim merkmalePairs As List(Of String())
                merkmalePairs = New List(Of String())
                
                Dim regexNotAllowedCharacters = New Regex("[^0-9a-zA-Z\/]")
                
                Dim entry As String
                Dim entrySplit() As String
                For Each entry In merkmalen
                    entrySplit = entry.Split("=")
                    If (entrySplit.Length <> 2) Then
                        Throw New System.Exception(Properties.Resources.InstallationConfiguration_ParseError)
                    End If
                    entrySplit(0) = entrySplit(0).Trim().ToUpper()
                    
                    
                    If entrySplit(0).Length > 20 Then
                        Throw New System.Exception(Properties.Resources.InstallationConfiguration_ParseError)
                    End If
                    If regexNotAllowedCharacters.Match(entrySplit(0)).Success Then
                        Throw New System.Exception(Properties.Resources.InstallationConfiguration_ParseError)
                    End If
                    
                    entrySplit(1) = entrySplit(1).Trim().ToUpper()
                    If (entrySplit(1).Length > 50) Then
                        Throw New System.Exception(Properties.Resources.InstallationConfiguration_ParseError)
                    End If
                    If regexNotAllowedCharacters.Match(entrySplit(1)).Success Then
                        Throw New System.Exception(Properties.Resources.InstallationConfiguration_ParseError)
                    End If
                    
                    
                    merkmalePairs.Add(entrySplit)
                Next
                
                For Each keyValue As String() In merkmalePairs
                    SetAnlagenkopfdatenUnique(keyValue(0), keyValue(1))
                Next
            End Set
        End Property
        
        Public ReadOnly Property HasSobez() As Boolean
            Get
                If IsSobezKennzahlSNull AndAlso IsSobezKennzahlZNull Then Return False
                
                Dim ungueltig As String() = {"", "0", "00"}
                
                If Not IsSobezKennzahlSNull AndAlso Not ungueltig.Contains(Me.SobezKennzahlS) Then Return True
                If Not IsSobezKennzahlZNull AndAlso Not ungueltig.Contains(Me.SobezKennzahlZ) Then Return True
                
                Return False
            End Get
        End Property
        
        Public Sub SetElectronic()
            ' setzt Elektronik einmalig auf E, wenn in Freigabedaten als elektronischer Auftrag festgelegt.
            ' ist Elektronik aber schon einmal auf N gesetzt worden, wird das überschrieben.
            Elektronik = HasElectronicLayer
        End Sub
        
        Public Sub EnsureInternalData()
            ' Make sure this is set
            Dim ds As DsAuftrag = MyDataSet ' nameconflict with Merkmale-Table
            
            Select Case AnlagenTyp
                Case AnlagenTyp.Verso_R12
                    Dim AuftragsKopfId As Guid = Me.GetAuftragsKopf_AnlagenKopfRows()(0).AuftragsKopfId
                    
                    ' in einem VERSO-Auftrag erhalten wir in den S-Pos die S-Schlüssel am Zylinder.
                    ' Controll- und Universalschlüssel aber nicht.
                    ' Wir müssen die Controll- und Universalschlüssel aus den S-Positionen dynamisch ins Merkmal übertragen.
                    Dim markedSVak As New SortedDictionary(Of String, String)
                    For Each versoMarking As MerkmaleRow In MyDataSet.Merkmale.Where(Function(m) m.IsValid AndAlso Not m.IsAnlagenKopfIdNull AndAlso m.AnlagenKopfId = ID AndAlso m.Merkmal = "_VersoSchluesselMarking")
                        markedSVak.Add(versoMarking.Auspraegung, String.Empty)
                    Next
            
                    For Each schliessungView As DataRowView In Me.GetSchliessungenForMatrixColumns(True)
                        Dim schliessung As SchliessungenRow = CType(schliessungView.Row, SchliessungenRow)
                        For Each posSa As PositionenRow In schliessung.GetPositionenRows().Where(Function(pos) pos.PositionenArt = 1 AndAlso Not pos.IsSobezSNull())
                            '  Als Verso-Schluessel-Markierung etwas anderes als das Haupt-S akzeptieren
                            If markedSVak.ContainsKey(posSa.SobezZ) Then
                                Continue For
                            End If

                            Me.AddMerkmal(AuftragsKopfId, "_VersoSchluesselMarking", posSa.SobezZ)
                            markedSVak.Add(posSa.SobezZ, String.Empty)
                        Next

                        'Metallspitze für Doppel-s Schlüssel
                        For Each posEGruppe As EGruppenRow In schliessung.GetEGruppenRows()
                            For Each eSch As ESchliessungenRow In posEGruppe.GetESchliessungenRows()
                                If Not eSch.IsSobezNull AndAlso Not markedSVak.ContainsKey(eSch.Sobez) Then
                                    Me.AddMerkmal(AuftragsKopfId, "_VersoSchluesselMarking", eSch.Sobez)
                                    markedSVak.Add(eSch.Sobez, String.Empty)
                                End If
                            Next
                        Next
                    Next
            End Select
            
            ' eCliq - dyn. Editierschlüssel in den Editierschlüsseln markieren als interne Merkmale
            For Each pos As PositionenRow In ds.Positionen.Where(Function(p) p.IsValid AndAlso p.PositionenArt = 2 AndAlso p.SchliessungenRow.AnlagenKopfID = ID)
                If pos.ESchliessungenRow.IsSpecialEKey Then
                    Continue For
                End If
            
                Dim posId As Guid = pos.ID
                If pos.IsDynamicKey AndAlso ds.Merkmale.Any(Function(m) m.IsValid AndAlso m.AuftragsPositionenID = posId) Then
                    pos.ESchliessungenRow.SetInternalE3Merkmal(True)
                End If
            Next
        End Sub
        
        Private Sub AddMerkmal(ByVal auftragsKopfId As Guid, ByVal merkmal As String, ByVal auspraegung As String)
            Dim newplainM As DsAuftrag.MerkmaleRow = MyDataSet.Merkmale.NewMerkmaleRow()
            newplainM.MerkmalID = Guid.NewGuid()
            newplainM.AnlagenKopfId = ID
            newplainM.AuftragsKopfID = auftragsKopfId
            newplainM.Auspraegung = auspraegung
            newplainM.Merkmal = merkmal
            MyDataSet.Merkmale.AddMerkmaleRow(newplainM)
        End Sub
        
        Public Function GetSchliessungenForMatrixColumns(ByVal isElectonis As Boolean) As DataView
            Return MyDataSet.Schliessungen.GetSchliessungenForMatrixColumns(isElectonis, Me)
        End Function
        
        Public Sub RemoveVersoKeyMarking(ByVal marking As String)
            If Not String.IsNullOrEmpty(marking) Then
                For Each merkmalVersoSchluesselMarking As MerkmaleRow In GetMerkmale("_VersoSchluesselMarking").Where(Function(ak) ak.IsValid() AndAlso ak.Auspraegung = marking)
                    merkmalVersoSchluesselMarking.Delete()
                Next
            End If
        End Sub
        
        Public Function SetAnlagenkopfdatenUnique(ByVal schluessel As String, ByVal wert As String) As Boolean
            For Each extinguish As MerkmaleRow In GetMerkmale(schluessel)
                extinguish.Delete()
                Exit For
            Next
            
            If Not IsNothing(wert) AndAlso wert.Length <> 0 Then
                MyDataSet.Merkmale.AddMerkmal(Me, schluessel, wert)
            End If
            
            Return True
        End Function
        
        Public Function GetMerkmale(ByVal inclInternals As Boolean) As IEnumerable(Of MerkmaleRow)
            If inclInternals Then
                Return GetMerkmaleRows().Where(Function(m) m.IsValid())
            End If
            
            Return GetMerkmaleRows().Where(Function(m) m.IsValid() AndAlso Not m.Merkmal.StartsWith("_") AndAlso Not m.Merkmal.StartsWith("ii"))
        End Function
        
        Friend Function GetMerkmale(ByVal merkmal As String) As IEnumerable(Of MerkmaleRow)
            Return GetMerkmaleRows().Where(Function(m) m.IsValid() AndAlso m.Merkmal = merkmal)
        End Function
        
        Public Function GetMerkmalsWertByMerkmal(ByVal merkmal As String) As String
            Dim result = Me.GetMerkmale(merkmal)
            If result.Any Then
                Return result.First.Auspraegung
            Else
                Return String.Empty
            End If
            
        End Function
        
        Public ReadOnly Property AnlagenPlatformDaten() As String
            Get
                Dim result As String
                result = String.Empty
                If Not Me.IsAnlagenSystemNull() Then
                    result = Me.AnlagenSystem
                End If
                If Not Me.IsProfilAusfuehrungNull() Then
                    result = result & ", " & Me.ProfilAusfuehrung
                End If
                If Not Me.IsAnlagenArtNull() Then
                    result = result.Trim(" "c).Trim(","c) & ", " & Me.AnlagenArt
                End If
                
                Return result
            End Get
        End Property
        
        Friend Function Copy(ByVal anlagenKopfTable As AnlagenKopfdataTable) As AnlagenKopfRow
            Dim row As DsAuftrag.AnlagenKopfRow = anlagenKopfTable.NewAnlagenKopfRow()
            row.ItemArray = ItemArray
            
            ' Change row-ID to avoid conflict
            row.ID = Guid.NewGuid()
            Return row
        End Function
        
        Public ReadOnly Property IsVerso() As Boolean
            Get
                Return AnlagenTyp = AnlagenTyp.Verso_R12
            End Get
        End Property
        
        Public ReadOnly Property IseCliq() As Boolean
            Get
                Return AnlagenTyp = AnlagenTyp.eCliq
            End Get
        End Property
    End Class
    
End Class
