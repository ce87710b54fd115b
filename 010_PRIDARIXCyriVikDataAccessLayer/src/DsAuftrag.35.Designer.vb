Option Strict Off
Option Explicit On

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class EGruppenRow
        Inherits Global.System.Data.DataRow
        
        Private _pseudoPostionForCylinderGroup As PositionenRow
        
        '''<summary>
        '''Gets or sets a value indicating whether this group is defined as Cylinder group.
        '''</summary>
        Public Property IsCylinderGroup As Boolean
            Get
                If _IsCylinderGroup <> -2 Then
                    Return _IsCylinderGroup <> 0
                End If

                Dim isCylGroup = False
                If GetMerkmaleValidRows().Any(Function(m) m.IsValid AndAlso m.Merkmal = "_zylGr" AndAlso m.Auspraegung = True.ToString()) Then
                    isCylGroup = True
                Else
                    Dim eSchlies = GetESchliessungenRows()
                    If eSchlies.Where(Function(es) es.IsValid AndAlso es.Art = ESchliessungsArt.Cylinder).ToList().Count > 0 Then
                        SetGruppenMerkmaleUnique("_zylGr", True.ToString)
                        isCylGroup = True
                    End If
                End If

                _IsCylinderGroup = CInt(isCylGroup)
                Return isCylGroup
            End Get
            Set(value As Boolean)
                SetGruppenMerkmaleUnique("_zylGr", value.ToString)
            End Set
        End Property

        '''<summary>
        '''Gets or sets a value indicating whether this group is defined as "Legacy group".
        '''</summary>
        Public Property IsLegacyGroup As Boolean
            Get
                If _IsLegacyGroup <> -2 Then
                    Return _IsLegacyGroup <> 0
                End If

                Dim isLegacy = False
                If GetMerkmaleValidRows().Any(Function(m) m.IsValid AndAlso m.Merkmal = "IsLegacyGroup" AndAlso m.Auspraegung = True.ToString()) Then
                    isLegacy = True
                End If

                _IsLegacyGroup = CInt(isLegacy)
                Return isLegacy
            End Get
            Set(value As Boolean)
                If value = False Then
                    SetGruppenMerkmaleUnique("IsLegacyGroup", String.Empty)
                Else
                    SetGruppenMerkmaleUnique("IsLegacyGroup", value.ToString)
                End If
            End Set
        End Property

        '''<summary>
        '''Gets a reference to the pseudo position for this cylinder group. If necessary it is created.
        '''</summary>
        Public ReadOnly Property PseudoPostionForCylinderGroup As PositionenRow
            Get
                If Not IsNothing(_pseudoPostionForCylinderGroup) Then
                    Return _pseudoPostionForCylinderGroup

                ElseIf Not IsCylinderGroup() Then
                    Return Nothing

                Else
                    Dim eSchliessungen = GetESchliessungenRows()
                    If eSchliessungen.Where(Function(es) es.IsValid AndAlso es.IsEGruppenPseudoPosition).Count = 0 Then
                        _pseudoPostionForCylinderGroup = Me.CreatePseudoPosition()
                    Else
                        _pseudoPostionForCylinderGroup = GetESchliessungenRows().Where(Function(es) es.IsValid AndAlso es.IsEGruppenPseudoPosition).First().GetPositionenRows().Where(Function(p) p.IsValid AndAlso p.IsCylinderGroupPseudoposition).First()
                    End If

                    Return _pseudoPostionForCylinderGroup
                End If
            End Get
        End Property

        '''<summary>
        '''Create a new position-row representing a pseudo position and return it.
        '''</summary>
        Public Function CreatePseudoPosition() As PositionenRow
            Dim eSchliessung = MyDataSet.ESchliessungen.NewESchliessungenRow
            eSchliessung.ID = Guid.NewGuid
            eSchliessung.EGruppenID = Me.ID
            eSchliessung.SchliessungenRow = Me.SchliessungenRow
            eSchliessung.ZylinderTyp = ECylinderType.ZylinderGruppe
            eSchliessung.ESchliessungsArt = ESchliessungsArt.Sonderposition
            MyDataSet.ESchliessungen.AddESchliessungenRow(eSchliessung)

            Dim GroupPosRow = MyDataSet.Positionen.AddNewPositionenRow(MyDataSet.Kopf.ID, "CG")
            GroupPosRow.AnlagenKopfId = MyDataSet.Anlage.ID
            GroupPosRow.SchliessungenRow = Me.SchliessungenRow
            GroupPosRow.ESchliessungenRow = eSchliessung

            Return GroupPosRow
        End Function

        '''<summary>
        '''Get a collection of all PositionenRows which are assigned to this group.
        '''</summary>
        Public Function GetPositionRows() As EnumerableRowCollection(Of PositionenRow)
            Return Me.MyDataSet.Positionen.Where(Function(p) p.IsValid AndAlso Not p.IsESchliessungenIDNull AndAlso Not p.ESchliessungenRow.IsEGruppenIDNull AndAlso p.ESchliessungenRow.EGruppenID = Me.ID)
        End Function

        '''<summary>
        '''Get the last of all PositionenRows which are assigned to this group.
        '''</summary>
        Public Function GetLastPositionRow() As PositionenRow
            Dim query = Me.MyDataSet.Positionen.Where(Function(p) p.IsValid AndAlso Not p.IsESchliessungenIDNull AndAlso Not p.ESchliessungenRow.IsEGruppenIDNull AndAlso p.ESchliessungenRow.EGruppenID = Me.ID)
            Return query.OrderBy(Function(es) es.AuftragsPositionNr).Last()
        End Function


    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class AuftragsDatenRow
        Inherits Global.System.Data.DataRow
        
        Private tableAuftragsDaten As AuftragsDatenDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAuftragsDaten = CType(Me.Table,AuftragsDatenDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Global.System.Guid
            Get
                Return CType(Me(Me.tableAuftragsDaten.IDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableAuftragsDaten.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsDaten.AuftragsIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte AuftragsID in Tabelle AuftragsDaten ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsDaten.AuftragsIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Schluessel() As String
            Get
                Return CType(Me(Me.tableAuftragsDaten.SchluesselColumn),String)
            End Get
            Set
                Me(Me.tableAuftragsDaten.SchluesselColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Wert() As String
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsDaten.WertColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Wert in Tabelle AuftragsDaten ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsDaten.WertColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsDaten.CreateUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle AuftragsDaten ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsDaten.CreateUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsDaten.ChangeUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle AuftragsDaten ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsDaten.ChangeUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsKopfRow() As AuftragsKopfRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_AuftragsDaten_AuftragsKopf")),AuftragsKopfRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_AuftragsDaten_AuftragsKopf"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsAuftragsIDNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsDaten.AuftragsIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetAuftragsIDNull()
            Me(Me.tableAuftragsDaten.AuftragsIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsWertNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsDaten.WertColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetWertNull()
            Me(Me.tableAuftragsDaten.WertColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsDaten.CreateUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableAuftragsDaten.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsDaten.ChangeUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableAuftragsDaten.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class SikaStringsRow
        Inherits Global.System.Data.DataRow
        
        Private tableSikaStrings As SikaStringsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSikaStrings = CType(Me.Table,SikaStringsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Global.System.Guid
            Get
                Return CType(Me(Me.tableSikaStrings.IDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableSikaStrings.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsKopfID() As Global.System.Guid
            Get
                Return CType(Me(Me.tableSikaStrings.AuftragsKopfIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableSikaStrings.AuftragsKopfIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SiKaString() As String
            Get
                Try 
                    Return CType(Me(Me.tableSikaStrings.SiKaStringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte SiKaString in Tabelle SikaStrings ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSikaStrings.SiKaStringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableSikaStrings.CreateUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle SikaStrings ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSikaStrings.CreateUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableSikaStrings.ChangeUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle SikaStrings ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSikaStrings.ChangeUserColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsKopfRow() As AuftragsKopfRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_SikaStrings_AuftragsKopf")),AuftragsKopfRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_SikaStrings_AuftragsKopf"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsSiKaStringNull() As Boolean
            Return Me.IsNull(Me.tableSikaStrings.SiKaStringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetSiKaStringNull()
            Me(Me.tableSikaStrings.SiKaStringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableSikaStrings.CreateUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableSikaStrings.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableSikaStrings.ChangeUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableSikaStrings.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class AuftragsStatusRow
        Inherits Global.System.Data.DataRow
        
        Private tableAuftragsStatus As AuftragsStatusDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAuftragsStatus = CType(Me.Table,AuftragsStatusDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableAuftragsStatus.IDColumn),String)
            End Get
            Set
                Me(Me.tableAuftragsStatus.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung() As String
            Get
                Try 
                    Return CType(Me(Me.tableAuftragsStatus.BezeichnungColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte Bezeichnung in Tabelle AuftragsStatus ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableAuftragsStatus.BezeichnungColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property DatumBenoetigt() As Boolean
            Get
                Return CType(Me(Me.tableAuftragsStatus.DatumBenoetigtColumn),Boolean)
            End Get
            Set
                Me(Me.tableAuftragsStatus.DatumBenoetigtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsBezeichnungNull() As Boolean
            Return Me.IsNull(Me.tableAuftragsStatus.BezeichnungColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetBezeichnungNull()
            Me(Me.tableAuftragsStatus.BezeichnungColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function GetAuftragsKopfRows() As AuftragsKopfRow()
            If (Me.Table.ChildRelations("FK_AuftragsStatus_AuftragsKopf") Is Nothing) Then
                Return New AuftragsKopfRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_AuftragsStatus_AuftragsKopf")),AuftragsKopfRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class VersandArtRow
        Inherits Global.System.Data.DataRow
        
        Private tableVersandArt As VersandArtDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableVersandArt = CType(Me.Table,VersandArtDataTable)
        End Sub
        
    End Class
    
End Class
