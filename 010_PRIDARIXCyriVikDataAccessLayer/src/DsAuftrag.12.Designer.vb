Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class AuftragsKopfRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property VersandArtRow() As VersandArtRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_VersandArt_AuftragsKopf")),VersandArtRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_VersandArt_AuftragsKopf"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsStatusRow() As AuftragsStatusRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AuftragsStatus_AuftragsKopf")),AuftragsStatusRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AuftragsStatus_AuftragsKopf"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property KundenAuftragsStatusRow() As KundenAuftragsStatusRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_KundenAuftragsStatus_AuftragsKopf")),KundenAuftragsStatusRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_KundenAuftragsStatus_AuftragsKopf"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsArtRow() As AuftragsArtRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AuftragsArt_AuftragsKopf")),AuftragsArtRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AuftragsArt_AuftragsKopf"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsMatrixAuftragsNrNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.MatrixAuftragsNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetMatrixAuftragsNrNull()
            Me(Me.tableAuftragsKopf.MatrixAuftragsNrColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsKommissionNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.KommissionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetKommissionNull()
            Me(Me.tableAuftragsKopf.KommissionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsHBNNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.HBNColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetHBNNull()
            Me(Me.tableAuftragsKopf.HBNColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBestellDatumNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.BestellDatumColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBestellDatumNull()
            Me(Me.tableAuftragsKopf.BestellDatumColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsWunschTerminNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.WunschTerminColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetWunschTerminNull()
            Me(Me.tableAuftragsKopf.WunschTerminColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsHinweisNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.HinweisColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetHinweisNull()
            Me(Me.tableAuftragsKopf.HinweisColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsVersandArtIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.VersandArtIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetVersandArtIDNull()
            Me(Me.tableAuftragsKopf.VersandArtIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsKDAuftrStatusIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.KDAuftrStatusIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetKDAuftrStatusIDNull()
            Me(Me.tableAuftragsKopf.KDAuftrStatusIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPRIDARIXAuftragsNrNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.PRIDARIXAuftragsNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPRIDARIXAuftragsNrNull()
            Me(Me.tableAuftragsKopf.PRIDARIXAuftragsNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPridarixStatusDatumNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.PridarixStatusDatumColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPridarixStatusDatumNull()
            Me(Me.tableAuftragsKopf.PridarixStatusDatumColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsPridarixStatusHinweisNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.PridarixStatusHinweisColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetPridarixStatusHinweisNull()
            Me(Me.tableAuftragsKopf.PridarixStatusHinweisColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsErledigtNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.ErledigtColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetErledigtNull()
            Me(Me.tableAuftragsKopf.ErledigtColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsKundenNrNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.KundenNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetKundenNrNull()
            Me(Me.tableAuftragsKopf.KundenNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAbweichendeKdNrNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.AbweichendeKdNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAbweichendeKdNrNull()
            Me(Me.tableAuftragsKopf.AbweichendeKdNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBestellRolleNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.BestellRolleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBestellRolleNull()
            Me(Me.tableAuftragsKopf.BestellRolleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBearbeiterAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.BearbeiterAdressenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBearbeiterAdressenIDNull()
            Me(Me.tableAuftragsKopf.BearbeiterAdressenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAbsenderAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.AbsenderAdressenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAbsenderAdressenIDNull()
            Me(Me.tableAuftragsKopf.AbsenderAdressenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsALAAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.ALAAdressenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetALAAdressenIDNull()
            Me(Me.tableAuftragsKopf.ALAAdressenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsRechnungsAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.RechnungsAdressenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetRechnungsAdressenIDNull()
            Me(Me.tableAuftragsKopf.RechnungsAdressenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsFuerKundeAdressenIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.FuerKundeAdressenIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetFuerKundeAdressenIDNull()
            Me(Me.tableAuftragsKopf.FuerKundeAdressenIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsInstallNrNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.InstallNrColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetInstallNrNull()
            Me(Me.tableAuftragsKopf.InstallNrColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.CreateUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableAuftragsKopf.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsKopf.ChangeUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableAuftragsKopf.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetPositionenRows() As PositionenRow()
            If (Me.Table.ChildRelations("FK_AuftragsKopf_Positionen") Is Nothing) Then
                Return New PositionenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AuftragsKopf_Positionen")),PositionenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetSikaStringsRows() As SikaStringsRow()
            If (Me.Table.ChildRelations("FK_SikaStrings_AuftragsKopf") Is Nothing) Then
                Return New SikaStringsRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_SikaStrings_AuftragsKopf")),SikaStringsRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAuftragsDatenRows() As AuftragsDatenRow()
            If (Me.Table.ChildRelations("FK_AuftragsDaten_AuftragsKopf") Is Nothing) Then
                Return New AuftragsDatenRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AuftragsDaten_AuftragsKopf")),AuftragsDatenRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetMerkmaleRows() As MerkmaleRow()
            If (Me.Table.ChildRelations("FK_Merkmale_AuftragsKopf") Is Nothing) Then
                Return New MerkmaleRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Merkmale_AuftragsKopf")),MerkmaleRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAuftragsKopf_AnlagenKopfRows() As AuftragsKopf_AnlagenKopfRow()
            If (Me.Table.ChildRelations("FK_AuftragsKopf_AuftragsKopf_AnlagenKopf") Is Nothing) Then
                Return New AuftragsKopf_AnlagenKopfRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AuftragsKopf_AuftragsKopf_AnlagenKopf")),AuftragsKopf_AnlagenKopfRow())
            End If
        End Function
        
        Public ReadOnly Iterator Property MySchliessungen() As IEnumerable(Of SchliessungenRow)
            Get
                If Me.MyAnlagen Is Nothing Then
                    Yield Nothing
                End If
                For Each schliessungenListe As SchliessungenRow() In Me.MyAnlagen.Select(Function(anlage) anlage.GetSchliessungenRows())
                    For Each schliessung As SchliessungenRow In schliessungenListe
                        Yield schliessung
                    Next
                Next
            End Get
        End Property
        
        Public ReadOnly Iterator Property MyPositionen() As IEnumerable(Of PositionenRow)
            Get
                For Each position As PositionenRow In Me.GetPositionenRows()
                    Yield position
                Next
            End Get
        End Property
    End Class
    
End Class
