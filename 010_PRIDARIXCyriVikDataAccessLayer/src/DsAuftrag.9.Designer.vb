Option Strict Off
Option Explicit On

Imports PRIDARIX.CyriVik.Common

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AuftragsAdressenRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerOrtNull()
            Me(Me.tableAuftragsAdressen.BenutzerOrtColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerLandNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerLandColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerLandNull()
            Me(Me.tableAuftragsAdressen.BenutzerLandColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerTelNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerTelColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerTelNull()
            Me(Me.tableAuftragsAdressen.BenutzerTelColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerFaxNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerFaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerFaxNull()
            Me(Me.tableAuftragsAdressen.BenutzerFaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerMailNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerMailColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerMailNull()
            Me(Me.tableAuftragsAdressen.BenutzerMailColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerMobilNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerMobilColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerMobilNull()
            Me(Me.tableAuftragsAdressen.BenutzerMobilColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungsFirmenname1Null() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungsFirmenname1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungsFirmenname1Null()
            Me(Me.tableAuftragsAdressen.FirmierungsFirmenname1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungsFirmenname2Null() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungsFirmenname2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungsFirmenname2Null()
            Me(Me.tableAuftragsAdressen.FirmierungsFirmenname2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungsFirmenname3Null() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungsFirmenname3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungsFirmenname3Null()
            Me(Me.tableAuftragsAdressen.FirmierungsFirmenname3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungsStrasseNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungsStrasseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungsStrasseNull()
            Me(Me.tableAuftragsAdressen.FirmierungsStrasseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungsPLZNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungsPLZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungsPLZNull()
            Me(Me.tableAuftragsAdressen.FirmierungsPLZColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungsOrtNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungsOrtColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungsOrtNull()
            Me(Me.tableAuftragsAdressen.FirmierungsOrtColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungsLandNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungsLandColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungsLandNull()
            Me(Me.tableAuftragsAdressen.FirmierungsLandColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungsTelNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungsTelColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungsTelNull()
            Me(Me.tableAuftragsAdressen.FirmierungsTelColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungsFaxNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungsFaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungsFaxNull()
            Me(Me.tableAuftragsAdressen.FirmierungsFaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFimierungsMailNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FimierungsMailColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFimierungsMailNull()
            Me(Me.tableAuftragsAdressen.FimierungsMailColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFimierungsWebNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FimierungsWebColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFimierungsWebNull()
            Me(Me.tableAuftragsAdressen.FimierungsWebColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBestellRolleNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BestellRolleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBestellRolleNull()
            Me(Me.tableAuftragsAdressen.BestellRolleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsKundeBekanntNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.KundeBekanntColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetKundeBekanntNull()
            Me(Me.tableAuftragsAdressen.KundeBekanntColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBenutzerIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.BenutzerIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBenutzerIDNull()
            Me(Me.tableAuftragsAdressen.BenutzerIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFilialenIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FilialenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFilialenIDNull()
            Me(Me.tableAuftragsAdressen.FilialenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFirmierungIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.FirmierungIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFirmierungIDNull()
            Me(Me.tableAuftragsAdressen.FirmierungIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.AdressenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAdressenIDNull()
            Me(Me.tableAuftragsAdressen.AdressenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.CreateUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableAuftragsAdressen.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsAdressen.ChangeUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableAuftragsAdressen.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetPositionenRows() As PositionenRow()
            If (Me.Table.ChildRelations("FK_AuftragsAdressen_Positionen") Is Nothing) Then
                Return New PositionenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AuftragsAdressen_Positionen")),PositionenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAnlagenKopfRows() As AnlagenKopfRow()
            If (Me.Table.ChildRelations("FK_AuftragsAdressen_AnlagenKopf") Is Nothing) Then
                Return New AnlagenKopfRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AuftragsAdressen_AnlagenKopf")),AnlagenKopfRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAuftragsKopfRowsByFK_AbsenderAdresse() As AuftragsKopfRow()
            If (Me.Table.ChildRelations("FK_AbsenderAdresse") Is Nothing) Then
                Return New AuftragsKopfRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AbsenderAdresse")),AuftragsKopfRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAuftragsKopfRowsByFK_ALAAdresse() As AuftragsKopfRow()
            If (Me.Table.ChildRelations("FK_ALAAdresse") Is Nothing) Then
                Return New AuftragsKopfRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_ALAAdresse")),AuftragsKopfRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAuftragsKopfRowsByFK_RechnungsAdresse() As AuftragsKopfRow()
            If (Me.Table.ChildRelations("FK_RechnungsAdresse") Is Nothing) Then
                Return New AuftragsKopfRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_RechnungsAdresse")),AuftragsKopfRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAuftragsKopfRowsByFK_FuerKundeAdresse() As AuftragsKopfRow()
            If (Me.Table.ChildRelations("FK_FuerKundeAdresse") Is Nothing) Then
                Return New AuftragsKopfRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_FuerKundeAdresse")),AuftragsKopfRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAuftragsKopfRowsByFK_BearbeiterAdresse() As AuftragsKopfRow()
            If (Me.Table.ChildRelations("FK_BearbeiterAdresse") Is Nothing) Then
                Return New AuftragsKopfRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_BearbeiterAdresse")),AuftragsKopfRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class AuftragsKopfDataTable
        Inherits Global.System.Data.TypedTableBase(Of AuftragsKopfRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnMatrixAuftragsNr As Global.System.Data.DataColumn
        
        Private columnKommission As Global.System.Data.DataColumn
        
        Private columnHBN As Global.System.Data.DataColumn
        
        Private columnAuftragsDatum As Global.System.Data.DataColumn
        
        Private columnBestellDatum As Global.System.Data.DataColumn
        
        Private columnWunschTermin As Global.System.Data.DataColumn
        
        Private columnHinweis As Global.System.Data.DataColumn
        
        Private columnVersandArtID As Global.System.Data.DataColumn
        
        Private columnAuftragsArtID As Global.System.Data.DataColumn
        
        Private columnKDAuftrStatusID As Global.System.Data.DataColumn
        
        Private columnPRIDARIXAuftrStatusID As Global.System.Data.DataColumn
        
        Private columnPRIDARIXAuftragsNr As Global.System.Data.DataColumn
        
        Private columnPridarixStatusDatum As Global.System.Data.DataColumn
        
        Private columnPridarixStatusHinweis As Global.System.Data.DataColumn
        
        Private columnErledigt As Global.System.Data.DataColumn
        
        Private columnKundenNr As Global.System.Data.DataColumn
        
        Private columnAbweichendeKdNr As Global.System.Data.DataColumn
        
        Private columnKundeBekannt As Global.System.Data.DataColumn
        
        Private columnBestellRolle As Global.System.Data.DataColumn
        
        Private columnBearbeiterAdressenID As Global.System.Data.DataColumn
        
        Private columnAbsenderAdressenID As Global.System.Data.DataColumn
        
        Private columnALAAdressenID As Global.System.Data.DataColumn
        
        Private columnRechnungsAdressenID As Global.System.Data.DataColumn
        
        Private columnFuerKundeAdressenID As Global.System.Data.DataColumn
        
        Private columnInstallNr As Global.System.Data.DataColumn
        
        Private columnCreateUser As Global.System.Data.DataColumn
        
        Private columnChangeUser As Global.System.Data.DataColumn
        
    '''<summary>
    ''' Neuen datensatz hinzufügen
    '''</summary>
    Public Overloads Function AddNewAuftragsKopfRow(auftragsArt As Enums.AuftragsArt, pridarixAuftragsStatusId As String) As AuftragsKopfRow
        Dim rowAuftragsKopfRow As AuftragsKopfRow
        
        rowAuftragsKopfRow = Me.NewAuftragsKopfRow()
        
        rowAuftragsKopfRow.ID = Guid.NewGuid()
        rowAuftragsKopfRow.Initialize(auftragsArt, pridarixAuftragsStatusId)

        Me.AddAuftragsKopfRow(rowAuftragsKopfRow)
        
        Return rowAuftragsKopfRow

    End Function
        
    '''<summary>
    ''' Neuen datensatz hinzufügen
    '''</summary>
    Public Overloads Function AddNewAuftragsKopfRow(auftragsArt As Enums.AuftragsArt, _
                                                  pridarixAuftragsStatusId As String, kdnr As String,
                                                  installationsId As Guid, anmeldename As string) As AuftragsKopfRow
        Dim rowAuftragsKopfRow As AuftragsKopfRow
        
        rowAuftragsKopfRow = Me.NewAuftragsKopfRow()
        
        rowAuftragsKopfRow.ID = Guid.NewGuid()

        rowAuftragsKopfRow.Initialize(auftragsArt, pridarixAuftragsStatusId, kdnr,
                                      installationsId, anmeldename)

        Me.AddAuftragsKopfRow(rowAuftragsKopfRow)
        
        Return rowAuftragsKopfRow

    End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "AuftragsKopf"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property MatrixAuftragsNrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatrixAuftragsNr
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
        Public ReadOnly Property HBNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHBN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AuftragsDatumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuftragsDatum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property BestellDatumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBestellDatum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property WunschTerminColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWunschTermin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property HinweisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHinweis
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property VersandArtIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVersandArtID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property AuftragsArtIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAuftragsArtID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public ReadOnly Property KDAuftrStatusIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKDAuftrStatusID
            End Get
        End Property
        
    End Class
    
End Class
