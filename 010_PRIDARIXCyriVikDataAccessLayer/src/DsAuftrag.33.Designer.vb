Option Strict Off
Option Explicit On

Imports PRIDARIX.CyriVik.Common
Imports System
Imports PRIDARIX.CyriVik.Localisation
Imports PRIDARIX.CyriVik.Common.Exceptions
Imports System.Data

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    Partial Public Class SchliessungenRow
        Inherits Global.System.Data.DataRow

#Region "Merge Funktionen"

        Public Function FindUniqeArtikels() As IEnumerable(Of String)
            If Me.AnlagenKopfRow.IsAnlagenDatumNull OrElse Me.AnlagenKopfRow.AnlagenDatum < New DateTime(1990, 1, 1) Then
                Return Enumerable.Empty(Of String)()
            Else
                Return Me.GetPositionenRows().Where(Function(p) p.IsValid() And Not p.IsSchluessel).Select(Function(pos) pos.ArtikelString).Distinct()
            End If
        End Function

        Public Function HaveSameInstallationNo(installationNo As String) As Boolean
            If Me.AnlagenKopfRow Is Nothing Then
                Return False
            ElseIf Me.AnlagenKopfRow.IsAnlagenNrNull Then
                Return installationNo Is Nothing
            ElseIf installationNo Is Nothing Then
                Return False
            Else
                Return String.Equals(Me.AnlagenKopfRow.AnlagenNr, installationNo)
            End If
        End Function

        Public Function CheckVersoMarkingIsUnique(closureNo As String) As Boolean
            Return Me.MyDataSet.Schliessungen.CheckVersoMarkingIsUnique(closureNo, Me.ID, (Not IsSchliessungsArtVerwendungNull() AndAlso Me.SchliessungsArtVerwendung = 1))
        End Function

        Public Sub SetUniqueVersoMarking(closureNo As String)
            If Me.IsSchliessungsNrNull AndAlso String.IsNullOrEmpty(closureNo) Then Exit Sub
            If Not Me.IsSchliessungsNrNull AndAlso Me.SchliessungsNr = closureNo Then Exit Sub
            If String.IsNullOrEmpty(closureNo) Then
                Me.SetSchliessungsNrNull()
                Exit Sub
            End If

            If CheckVersoMarkingIsUnique(closureNo) Then
                SchliessungsNr = closureNo
            Else
                Throw New UserInformationException(Properties.Resources.Marking_AlreadyExists)
            End If
        End Sub

        Public Function GetGroupKeyDeliveryItems() As PositionenRow()
            Return Me.GetPositionenRows().Where(Function(p) p.PositionenArt = 1).ToArray
        End Function

        Public Function GetGroupKeyPositionBySchliessung() As PositionenRow
            Return Me.GetPositionenRows().Where(Function(p) p.PositionenArt = 1).FirstOrDefault
        End Function

#End Region

#Region " Funktionen "

        Public Function GetFunctionFilterValueByZz(systemType As AnlagenTyp) As String
            Dim filterVal As String = String.Empty

            Dim filterValCol = IIf(systemType = AnlagenTyp.Schliessanlage_425, MyDataSet.Schliessungen.SchliessungsNrColumn.ColumnName, MyDataSet.Schliessungen.FullSPosColumn.ColumnName).ToString

            Return Me.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId.Where(Function(f) Not f.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId.FullSPos.StartsWith("A")).Aggregate(filterVal, Function(current, drFk) current & String.Format(" {0}", drFk.SchliessungenRowByFK_Schliessungen_FunktionenXSchlId(filterValCol)))

        End Function

        Public Function GetFunctionFilterValueByGS(systemType As AnlagenTyp) As String
            Dim filterVal As String = String.Empty

            Dim filterValCol = IIf(systemType = AnlagenTyp.Schliessanlage_425, MyDataSet.Schliessungen.SchliessungsNrColumn.ColumnName, MyDataSet.Schliessungen.FullSPosColumn.ColumnName).ToString

            Return Me.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId.Aggregate(filterVal, Function(current, drFk) current & String.Format(" {0}", drFk.SchliessungenRowByFK_Schliessungen_FunktionenYSchlId(filterValCol)))

        End Function

        Public Function GetFullSpos() As String
            If Not Me.IsSPosNull() Then

                If Not Me.IsSposKennzeichenNull Then
                    Return Me.SposKennzeichen & Me.SPos.ToString()
                Else
                    Return Me.SPos.ToString()
                End If
            Else
                Return String.Empty
            End If
        End Function

        Public Function CheckForIdenticalFunctions(schl2 As SchliessungenRow) As Boolean
            If Me.SchliessungsArtID <> schl2.SchliessungsArtID Then Return False

            Dim ysU = Me.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId.Select(Function(f) f.YSchlID)
            Dim xsU = Me.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId.Select(Function(f) f.XSchlID)

            Dim ysN = schl2.GetFunktionenRowsByFK_Schliessungen_FunktionenXSchlId.Select(Function(f) f.YSchlID)
            Dim xsN = schl2.GetFunktionenRowsByFK_Schliessungen_FunktionenYSchlId.Select(Function(f) f.XSchlID)

            'Count compare
            If ysU.Count <> ysN.Count OrElse
                xsU.Count <> xsN.Count Then Return False

            'Any compare
            If ysU.Any(Function(f) Not ysN.Contains(f)) OrElse
                xsU.Any(Function(f) Not xsN.Contains(f)) Then Return False

            Return True
        End Function

#End Region

        Public Function ContentEqual(schliessung As SchliessungenRow) As Boolean
            Return Me.SposKennzeichen = schliessung.SposKennzeichen AndAlso
                   Me.SPos = schliessung.SPos AndAlso
               ((Me.IsSchliessungsNrNull AndAlso schliessung.IsSchliessungsNrNull) OrElse Me.SchliessungsNr = schliessung.SchliessungsNr)
        End Function

        Public Function Merge(masterRow As SchliessungenRow, mergeMerkmale As Boolean) As Boolean
            'Merge direct Columns
            Dim columns = (From dc As DataColumn In MyDataSet.Schliessungen.Columns
                Where Not {MyDataSet.Schliessungen.IDColumn.ColumnName,
                           MyDataSet.Schliessungen.AnlagenKopfIDColumn.ColumnName,
                           MyDataSet.Schliessungen.ChangeUserColumn.ColumnName,
                           MyDataSet.Schliessungen.CreateUserColumn.ColumnName}.Contains(dc.ColumnName))

            Dim hasChangesDirectColumns As Boolean = False
            'Check Direct Columns
            For Each col In columns
                If Not masterRow.HasEqualContent(Me, col.ColumnName) Then
                    hasChangesDirectColumns = True
                    Me(col) = If(IsDBNull(masterRow(col)), DBNull.Value, masterRow(col))
                End If
            Next

            If Not mergeMerkmale Then Return hasChangesDirectColumns

            'Merge Merkmale
            For Each mType In masterRow.GetMerkmaleValidRows
                Dim mRow = GetMerkmale(mType.Merkmal).FirstOrDefault
                If mRow Is Nothing OrElse mType.Auspraegung <> mRow.Auspraegung Then
                    AddMerkmal(mType.Merkmal, mType.Auspraegung)
                    hasChangesDirectColumns = True
                End If
            Next

            'Delete Removed
            For Each mRow In GetMerkmaleValidRows.Where(Function(m) Not masterRow.GetMerkmaleValidRows.Any(Function(r) m.Merkmal = r.Merkmal)).ToList
                mRow.Delete()
                hasChangesDirectColumns = True
            Next

            Return hasChangesDirectColumns
        End Function

    End Class

    ''' <summary>
    ''' Represents strongly named DataRow class.
    ''' </summary>
    Public Class FunktionenRow
        Inherits Global.System.Data.DataRow

        Private tableFunktionen As FunktionenDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFunktionen = CType(Me.Table, FunktionenDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property ID() As System.Guid
            Get
                Return CType(Me(Me.tableFunktionen.IDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.tableFunktionen.IDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property SchliessungsArtID() As String
            Get
                Return CType(Me(Me.tableFunktionen.SchliessungsArtIDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableFunktionen.SchliessungsArtIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property XSchlID() As System.Guid
            Get
                Return CType(Me(Me.tableFunktionen.XSchlIDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.tableFunktionen.XSchlIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property YSchlID() As System.Guid
            Get
                Return CType(Me(Me.tableFunktionen.YSchlIDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.tableFunktionen.YSchlIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property CreateUser() As String
            Get
                Try
                    Return CType(Me(Me.tableFunktionen.CreateUserColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle Funktionen ist DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableFunktionen.CreateUserColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property ChangeUser() As String
            Get
                Try
                    Return CType(Me(Me.tableFunktionen.ChangeUserColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle Funktionen ist DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableFunktionen.ChangeUserColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property SchliessungenRowByFK_Schliessungen_FunktionenYSchlId() As SchliessungenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Schliessungen_FunktionenYSchlId")), SchliessungenRow)
            End Get
            Set(ByVal value As SchliessungenRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Schliessungen_FunktionenYSchlId"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property SchliessungenRowByFK_Schliessungen_FunktionenXSchlId() As SchliessungenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Schliessungen_FunktionenXSchlId")), SchliessungenRow)
            End Get
            Set(ByVal value As SchliessungenRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Schliessungen_FunktionenXSchlId"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Property SchliessungsArtRow() As SchliessungsArtRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_SchliessungsArt_Funktionen")), SchliessungsArtRow)
            End Get
            Set(ByVal value As SchliessungsArtRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_SchliessungsArt_Funktionen"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableFunktionen.CreateUserColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub SetCreateUserNull()
            Me(Me.tableFunktionen.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableFunktionen.ChangeUserColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")> _
        Public Sub SetChangeUserNull()
            Me(Me.tableFunktionen.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub

        Public Function Copy(funktionenTable As FunktionenDataTable) As FunktionenRow

            Dim newFunktionenRow = funktionenTable.NewFunktionenRow

            newFunktionenRow.ItemArray = Me.ItemArray
            newFunktionenRow.ID = System.Guid.NewGuid

            Return newFunktionenRow
        End Function

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class AuftragskennzeichenRow
        Inherits Global.System.Data.DataRow

        Private tableAuftragskennzeichen As AuftragskennzeichenDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAuftragskennzeichen = CType(Me.Table, AuftragskennzeichenDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableAuftragskennzeichen.IDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableAuftragskennzeichen.IDColumn) = value
            End Set
        End Property

    End Class

End Class
