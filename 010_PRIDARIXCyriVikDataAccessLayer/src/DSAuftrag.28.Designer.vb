Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PositionenDataTable
        Inherits Global.System.Data.TypedTableBase(Of PositionenRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnAuftragsKopfID As Global.System.Data.DataColumn
        
        Private columnAnlagenKopfId As Global.System.Data.DataColumn
        
        Private columnSchliessungenID As Global.System.Data.DataColumn
        
        Private columnESchliessungenID As Global.System.Data.DataColumn
        
        Private columnAdressenID As Global.System.Data.DataColumn
        
        Private columnAuftragskennzeichenID As Global.System.Data.DataColumn
        
        Private columnSobezKennzahlSID As Global.System.Data.DataColumn
        
        Private columnSobezKennzahlZID As Global.System.Data.DataColumn
        
        Private columnArtikelNr As Global.System.Data.DataColumn
        
        Private columnArtikelBU As Global.System.Data.DataColumn
        
        Private columnArtikelIstAlias As Global.System.Data.DataColumn
        
        Private columnPositionenArt As Global.System.Data.DataColumn
        
        Private columnAuftragsPositionNr As Global.System.Data.DataColumn
        
        Private columnPRIDARIXAuftragsNr As Global.System.Data.DataColumn
        
        Private columnPRIDARIXAuftragsDatum As Global.System.Data.DataColumn
        
        Private columnSeiteZeile As Global.System.Data.DataColumn
        
        Private columnBezeichnung1 As Global.System.Data.DataColumn
        
        Private columnBezeichnung2 As Global.System.Data.DataColumn
        
        Private columnKommission As Global.System.Data.DataColumn
        
        Private columnSobezZ As Global.System.Data.DataColumn
        
        Private columnSobezS As Global.System.Data.DataColumn
        
        Private columnAnzahlZ As Global.System.Data.DataColumn
        
        Private columnAnzahlS As Global.System.Data.DataColumn
        
        Private columnSikaErforderlich As Global.System.Data.DataColumn
        
        Private columnSerienprofil As Global.System.Data.DataColumn
        
        Private columnReihenfolge As Global.System.Data.DataColumn
        
        Private columnCreateUser As Global.System.Data.DataColumn
        
        Private columnChangeUser As Global.System.Data.DataColumn
        
        Private columnSPos As Global.System.Data.DataColumn
        
        Private columnFullSPos As Global.System.Data.DataColumn
        
        Private columnIstGS As Global.System.Data.DataColumn
        
        Private columnESchlGrpPos As Global.System.Data.DataColumn
        
        Private columnESchlSPos As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ESchliessungenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESchliessungenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AdressenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAdressenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AuftragskennzeichenIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuftragskennzeichenID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SobezKennzahlSIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSobezKennzahlSID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SobezKennzahlZIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSobezKennzahlZID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArtikelNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArtikelNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArtikelBUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArtikelBU
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ArtikelIstAliasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArtikelIstAlias
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PositionenArtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPositionenArt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AuftragsPositionNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuftragsPositionNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PRIDARIXAuftragsNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPRIDARIXAuftragsNr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property PRIDARIXAuftragsDatumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPRIDARIXAuftragsDatum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SeiteZeileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeiteZeile
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Bezeichnung1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBezeichnung1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property Bezeichnung2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBezeichnung2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property KommissionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKommission
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SobezZColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSobezZ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SobezSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSobezS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AnzahlZColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnzahlZ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AnzahlSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnzahlS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SikaErforderlichColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSikaErforderlich
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SerienprofilColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSerienprofil
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ReihenfolgeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReihenfolge
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property CreateUserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreateUser
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ChangeUserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChangeUser
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property SPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property FullSPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFullSPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IstGSColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIstGS
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ESchlGrpPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESchlGrpPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property ESchlSPosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnESchlSPos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0"),  _
         Global.System.ComponentModel.Browsable(False)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Default Public ReadOnly Property Item(ByVal index As Integer) As PositionenRow
            Get
                Return CType(Me.Rows(index),PositionenRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event PositionenRowChanging As PositionenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event PositionenRowChanged As PositionenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event PositionenRowDeleting As PositionenRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Event PositionenRowDeleted As PositionenRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Sub AddPositionenRow(ByVal row As PositionenRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddPositionenRow(ByVal ID As System.Guid, ByVal parentAuftragsKopfRowByFK_AuftragsKopf_Positionen As AuftragsKopfRow, ByVal parentAnlagenKopfRowByFK_AnlagenKopf_Positionen As AnlagenKopfRow, ByVal parentSchliessungenRowByFK_Schliessungen_Positionen As SchliessungenRow, ByVal parentESchliessungenRowByFK_ESchliessungen_Positionen As ESchliessungenRow, ByVal parentAuftragsAdressenRowByFK_AuftragsAdressen_Positionen As AuftragsAdressenRow, ByVal parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Positionen As AuftragskennzeichenRow, ByVal SobezKennzahlSID As String, ByVal SobezKennzahlZID As String, ByVal ArtikelNr As String, ByVal ArtikelBU As Integer, ByVal ArtikelIstAlias As Boolean, ByVal PositionenArt As Integer, ByVal AuftragsPositionNr As Integer, ByVal PRIDARIXAuftragsNr As Integer, ByVal PRIDARIXAuftragsDatum As Date, ByVal SeiteZeile As String, ByVal Bezeichnung1 As String, ByVal Bezeichnung2 As String, ByVal Kommission As String, ByVal SobezZ As String, ByVal SobezS As String, ByVal AnzahlZ As Integer, ByVal AnzahlS As Integer, ByVal SikaErforderlich As Boolean, ByVal Serienprofil As String, ByVal Reihenfolge As Integer, ByVal CreateUser As String, ByVal ChangeUser As String, ByVal SPos As Integer, ByVal FullSPos As String, ByVal IstGS As Integer, ByVal ESchlGrpPos As Integer, ByVal ESchlSPos As Integer) As PositionenRow
            Dim rowPositionenRow As PositionenRow = CType(Me.NewRow,PositionenRow)
            Dim columnValuesArray() As Object = New Object() {ID, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, SobezKennzahlSID, SobezKennzahlZID, ArtikelNr, ArtikelBU, ArtikelIstAlias, PositionenArt, AuftragsPositionNr, PRIDARIXAuftragsNr, PRIDARIXAuftragsDatum, SeiteZeile, Bezeichnung1, Bezeichnung2, Kommission, SobezZ, SobezS, AnzahlZ, AnzahlS, SikaErforderlich, Serienprofil, Reihenfolge, CreateUser, ChangeUser, SPos, FullSPos, IstGS, ESchlGrpPos, ESchlSPos}
            If (Not (parentAuftragsKopfRowByFK_AuftragsKopf_Positionen) Is Nothing) Then
                columnValuesArray(1) = parentAuftragsKopfRowByFK_AuftragsKopf_Positionen(0)
            End If
            If (Not (parentAnlagenKopfRowByFK_AnlagenKopf_Positionen) Is Nothing) Then
                columnValuesArray(2) = parentAnlagenKopfRowByFK_AnlagenKopf_Positionen(0)
            End If
            If (Not (parentSchliessungenRowByFK_Schliessungen_Positionen) Is Nothing) Then
                columnValuesArray(3) = parentSchliessungenRowByFK_Schliessungen_Positionen(0)
            End If
            If (Not (parentESchliessungenRowByFK_ESchliessungen_Positionen) Is Nothing) Then
                columnValuesArray(4) = parentESchliessungenRowByFK_ESchliessungen_Positionen(0)
            End If
            If (Not (parentAuftragsAdressenRowByFK_AuftragsAdressen_Positionen) Is Nothing) Then
                columnValuesArray(5) = parentAuftragsAdressenRowByFK_AuftragsAdressen_Positionen(0)
            End If
            If (Not (parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Positionen) Is Nothing) Then
                columnValuesArray(6) = parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Positionen(0)
            End If
            rowPositionenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPositionenRow)
            Return rowPositionenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overloads Function AddPositionenRow(ByVal ID As System.Guid, ByVal parentAuftragsKopfRowByFK_AuftragsKopf_Positionen As AuftragsKopfRow, ByVal parentAnlagenKopfRowByFK_AnlagenKopf_Positionen As AnlagenKopfRow, ByVal parentSchliessungenRowByFK_Schliessungen_Positionen As SchliessungenRow, ByVal parentESchliessungenRowByFK_ESchliessungen_Positionen As ESchliessungenRow, ByVal parentAuftragsAdressenRowByFK_AuftragsAdressen_Positionen As AuftragsAdressenRow, ByVal parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Positionen As AuftragskennzeichenRow, ByVal SobezKennzahlSID As String, ByVal SobezKennzahlZID As String, ByVal ArtikelNr As String, ByVal ArtikelBU As Integer, ByVal ArtikelIstAlias As Boolean, ByVal PositionenArt As Integer, ByVal AuftragsPositionNr As Integer, ByVal PRIDARIXAuftragsNr As Integer, ByVal PRIDARIXAuftragsDatum As Date, ByVal SeiteZeile As String, ByVal Bezeichnung1 As String, ByVal Bezeichnung2 As String, ByVal Kommission As String, ByVal SobezZ As String, ByVal SobezS As String, ByVal AnzahlZ As Integer, ByVal AnzahlS As Integer, ByVal SikaErforderlich As Boolean, ByVal Serienprofil As String, ByVal Reihenfolge As Integer, ByVal CreateUser As String, ByVal ChangeUser As String) As PositionenRow
            Dim rowPositionenRow As PositionenRow = CType(Me.NewRow,PositionenRow)
            Dim columnValuesArray() As Object = New Object() {ID, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, SobezKennzahlSID, SobezKennzahlZID, ArtikelNr, ArtikelBU, ArtikelIstAlias, PositionenArt, AuftragsPositionNr, PRIDARIXAuftragsNr, PRIDARIXAuftragsDatum, SeiteZeile, Bezeichnung1, Bezeichnung2, Kommission, SobezZ, SobezS, AnzahlZ, AnzahlS, SikaErforderlich, Serienprofil, Reihenfolge, CreateUser, ChangeUser, Nothing, Nothing, Nothing, Nothing, Nothing}
            If (Not (parentAuftragsKopfRowByFK_AuftragsKopf_Positionen) Is Nothing) Then
                columnValuesArray(1) = parentAuftragsKopfRowByFK_AuftragsKopf_Positionen(0)
            End If
            If (Not (parentAnlagenKopfRowByFK_AnlagenKopf_Positionen) Is Nothing) Then
                columnValuesArray(2) = parentAnlagenKopfRowByFK_AnlagenKopf_Positionen(0)
            End If
            If (Not (parentSchliessungenRowByFK_Schliessungen_Positionen) Is Nothing) Then
                columnValuesArray(3) = parentSchliessungenRowByFK_Schliessungen_Positionen(0)
            End If
            If (Not (parentESchliessungenRowByFK_ESchliessungen_Positionen) Is Nothing) Then
                columnValuesArray(4) = parentESchliessungenRowByFK_ESchliessungen_Positionen(0)
            End If
            If (Not (parentAuftragsAdressenRowByFK_AuftragsAdressen_Positionen) Is Nothing) Then
                columnValuesArray(5) = parentAuftragsAdressenRowByFK_AuftragsAdressen_Positionen(0)
            End If
            If (Not (parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Positionen) Is Nothing) Then
                columnValuesArray(6) = parentAuftragskennzeichenRowByFK_Auftragskennzeichen_Positionen(0)
            End If
            rowPositionenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPositionenRow)
            Return rowPositionenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function FindByID(ByVal ID As System.Guid) As PositionenRow
            Return CType(Me.Rows.Find(New Object() {ID}),PositionenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PositionenDataTable = CType(MyBase.Clone,PositionenDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PositionenDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnAuftragsKopfID = MyBase.Columns("AuftragsKopfID")
            Me.columnAnlagenKopfId = MyBase.Columns("AnlagenKopfId")
            Me.columnSchliessungenID = MyBase.Columns("SchliessungenID")
            Me.columnESchliessungenID = MyBase.Columns("ESchliessungenID")
            Me.columnAdressenID = MyBase.Columns("AdressenID")
            Me.columnAuftragskennzeichenID = MyBase.Columns("AuftragskennzeichenID")
            Me.columnSobezKennzahlSID = MyBase.Columns("SobezKennzahlSID")
            Me.columnSobezKennzahlZID = MyBase.Columns("SobezKennzahlZID")
            Me.columnArtikelNr = MyBase.Columns("ArtikelNr")
            Me.columnArtikelBU = MyBase.Columns("ArtikelBU")
            Me.columnArtikelIstAlias = MyBase.Columns("ArtikelIstAlias")
            Me.columnPositionenArt = MyBase.Columns("PositionenArt")
            Me.columnAuftragsPositionNr = MyBase.Columns("AuftragsPositionNr")
            Me.columnPRIDARIXAuftragsNr = MyBase.Columns("PRIDARIXAuftragsNr")
            Me.columnPRIDARIXAuftragsDatum = MyBase.Columns("PRIDARIXAuftragsDatum")
            Me.columnSeiteZeile = MyBase.Columns("SeiteZeile")
            Me.columnBezeichnung1 = MyBase.Columns("Bezeichnung1")
            Me.columnBezeichnung2 = MyBase.Columns("Bezeichnung2")
            Me.columnKommission = MyBase.Columns("Kommission")
            Me.columnSobezZ = MyBase.Columns("SobezZ")
            Me.columnSobezS = MyBase.Columns("SobezS")
            Me.columnAnzahlZ = MyBase.Columns("AnzahlZ")
            Me.columnAnzahlS = MyBase.Columns("AnzahlS")
            Me.columnSikaErforderlich = MyBase.Columns("SikaErforderlich")
            Me.columnSerienprofil = MyBase.Columns("Serienprofil")
            Me.columnReihenfolge = MyBase.Columns("Reihenfolge")
            Me.columnCreateUser = MyBase.Columns("CreateUser")
            Me.columnChangeUser = MyBase.Columns("ChangeUser")
            Me.columnSPos = MyBase.Columns("SPos")
            Me.columnFullSPos = MyBase.Columns("FullSPos")
            Me.columnIstGS = MyBase.Columns("IstGS")
            Me.columnESchlGrpPos = MyBase.Columns("ESchlGrpPos")
            Me.columnESchlSPos = MyBase.Columns("ESchlSPos")
        End Sub
        
    End Class
    
End Class
