' Extends the typed EFunktionen and ESchliessungen rows of DsAuftrag with logic that compares one
' function row against a matching function at group level. Each EFunktionen row links an X- and a
' Y-ESchliessungen row (two named parent relations) and may carry an EGruppen row. Both
' IsRedundant and the default Item indexer split into the same four cases: whether the row has an
' XEGruppenID, and whether its Y-Schliessung is an EGruppen pseudo-position. IsRedundant passes
' the group-level row it finds to IstUeberfluessig, which compares the SchliesstInnen and
' SchliesstAussen flags and, where needed, the Y-Schliessung's cylinder type. The other members
' read and write typed column values, or compare order codes of the linked group and position
' rows.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Text
Imports System.Resources
Imports System.Reflection.Assembly
Imports Common = PRIDARIX.CyriVik.Common

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet

    Partial Public Class EFunktionenRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed accessor for the Boolean column; the getter has no DBNull guard, so a null cell
        ''' makes the CType raise InvalidCastException directly, not StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliesstInnen() As Boolean
            Get
                Return CType(Me(Me.tableEFunktionen.SchliesstInnenColumn),Boolean)
            End Get
            Set
                Me(Me.tableEFunktionen.SchliesstInnenColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliesstAussen() As Boolean
            Get
                Return CType(Me(Me.tableEFunktionen.SchliesstAussenColumn),Boolean)
            End Get
            Set
                Me(Me.tableEFunktionen.SchliesstAussenColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The string getters wrap the InvalidCastException that a DBNull cell causes into a
        ''' StrongTypingException. Call IsCreateUserNull first to read safely.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableEFunktionen.CreateUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte CreateUser in Tabelle EFunktionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEFunktionen.CreateUserColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tableEFunktionen.ChangeUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle EFunktionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableEFunktionen.ChangeUserColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The X parent row, found through the FK_ESchliessungen_XESchliessungenID relation.
        ''' GetParentRow returns Nothing when no parent matches, and the setter copies the parent's
        ''' key into this row's foreign key column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESchliessungenRowByFK_ESchliessungen_XESchliessungenID() As ESchliessungenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_ESchliessungen_XESchliessungenID")),ESchliessungenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_ESchliessungen_XESchliessungenID"))
            End Set
        End Property

        ''' <summary>
        ''' The Y parent row, found the same way through the second relation to ESchliessungen. The
        ''' rules in this class read cylinder type, group and positions from this row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESchliessungenRowByFK_ESchliessungen_YESchliessungenID() As ESchliessungenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_ESchliessungen_YESchliessungenID")),ESchliessungenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_ESchliessungen_YESchliessungenID"))
            End Set
        End Property

        ''' <summary>
        ''' The group this function belongs to, through FK_EGruppen_EFunktionen. It is only
        ''' meaningful when IsXEGruppenIDNull is False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EGruppenRow() As EGruppenRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_EGruppen_EFunktionen")),EGruppenRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_EGruppen_EFunktionen"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsXESchlissungenIDNull() As Boolean
            Return Me.IsNull(Me.tableEFunktionen.XESchlissungenIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetXESchlissungenIDNull()
            ' Convert.DBNull is DBNull.Value, so this clears the cell and IsXESchlissungenIDNull
            ' becomes True.
            Me(Me.tableEFunktionen.XESchlissungenIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsXEGruppenIDNull() As Boolean
            Return Me.IsNull(Me.tableEFunktionen.XEGruppenIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetXEGruppenIDNull()
            Me(Me.tableEFunktionen.XEGruppenIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsCreateUserNull() As Boolean
            Return Me.IsNull(Me.tableEFunktionen.CreateUserColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetCreateUserNull()
            Me(Me.tableEFunktionen.CreateUserColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Function IsChangeUserNull() As Boolean
            Return Me.IsNull(Me.tableEFunktionen.ChangeUserColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Sub SetChangeUserNull()
            Me(Me.tableEFunktionen.ChangeUserColumn) = Global.System.Convert.DBNull
        End Sub

#Region "Properties"

        ''' <summary>
        ''' Zugriff auf das übergeordnete DataSet
        ''' </summary>
        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                ' DirectCast yields Nothing if the row's table has no DataSet, and throws if the
                ' DataSet is not a DsAuftrag. The methods below reach the other tables only
                ' through this property.
                Return DirectCast(Me.Table.DataSet, DsAuftrag)
            End Get
        End Property

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Kopie der aktuellen Zeile erstellen
        ''' </summary>
        Public Function Copy(ByVal eFunktionenTable As EFunktionenDataTable) As EFunktionenRow
            ' The new row comes from the target table but is not added to it here. The caller must
            ' add it.
            Dim NewEFunktionRow As EFunktionenRow = eFunktionenTable.NewEFunktionenRow()

            ' ItemArray copies every column, including both Schliessung foreign keys and
            ' XEGruppenID, so the copy points at the same parents.
            NewEFunktionRow.ItemArray = Me.ItemArray
            ' Only the ID is replaced, so the copy does not share the source row's identity.
            NewEFunktionRow.ID = Guid.NewGuid

            Return NewEFunktionRow
        End Function

        Public Function GetEFunction() As EFunction
            ' Builds a flag value from the two columns. For example, both flags True gives Inside
            ' Or Outside, and both False stays None.
            Dim eFunction As EFunction = EFunction.None

            If SchliesstInnen Then eFunction = eFunction Or EFunction.Inside
            If SchliesstAussen Then eFunction = eFunction Or EFunction.Outside

            Return eFunction
        End Function

        ''' <summary>
        ''' keyGroupFunction is used only in the no-group, non-pseudo-position case; Nothing there
        ''' triggers a lookup. With myDataSetHasCylinderGroups False, a grouped function on a normal
        ''' position always falls through to False.
        ''' </summary>
        Public Function IsRedundant(ByVal myDataSetHasCylinderGroups As Boolean, ByVal keyGroupFunction As EFunktionenRow) As Boolean
            ' Case one: a grouped function on a pseudo-position is the group-level function
            ' itself, so it is never redundant.
            Dim isEGruppenPseudoPos As Boolean = Me.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.IsEGruppenPseudoPosition
            Dim funktionHatGruppe As Boolean = Not Me.IsXEGruppenIDNull
            If funktionHatGruppe And isEGruppenPseudoPos Then
                Return False
            ElseIf Not funktionHatGruppe And isEGruppenPseudoPos Then
                ' Case two: an ungrouped function on a pseudo-position. It is redundant only if a
                ' valid function stored under the X-Schliessung's group and this Y-Schliessung has
                ' exactly the same inner and outer flags.
                Dim xGruppenID As Guid = Me.ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.EGruppenRow.ID
                Return Me.MyDataSet.EFunktionen.XGroupYschlDic(xGruppenID).ContainsKey(Me.YESchliessungenID) _
                    AndAlso Me.MyDataSet.EFunktionen.XGroupYschlDic(xGruppenID)(Me.YESchliessungenID) _
                        .Any(Function(ef) ef.IsValid AndAlso ef.SchliesstAussen = Me.SchliesstAussen AndAlso ef.SchliesstInnen = Me.SchliesstInnen)
            ElseIf funktionHatGruppe And Not isEGruppenPseudoPos And myDataSetHasCylinderGroups Then
                ' Case three: a grouped function on a normal position, compared with the function
                ' of the same group on the pseudo-position of the Y-Schliessung's cylinder group.
                Dim ancestor As ESchliessungenRow = Me.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID
                ' A Y-Schliessung without a group has no pseudo-position to compare against.
                If ancestor.IsEGruppenIDNull Then
                    Return False
                End If
                Dim pseudoPosId As Guid = ancestor.EGruppenRow.PseudoPostionForCylinderGroup.ESchliessungenID
                ' gegenprobe may be Nothing. IstUeberfluessig then returns True only when this
                ' function closes neither side.
                Dim gegenprobe As EFunktionenRow = Me.MyDataSet.EFunktionen.YeSchliessungenLookup(pseudoPosId) _
                    .FirstOrDefault(Function(ef) ef.IsValid AndAlso Not ef.IsXEGruppenIDNull AndAlso ef.XEGruppenID = Me.XEGruppenID)
                Try
                    ' Any exception from the comparison is caught. The function then counts as
                    ' redundant only when it closes nothing; otherwise control falls to the final
                    ' Return False.
                    Return IstUeberfluessig(gegenprobe, Me)
                Catch ex As Exception
                    If Not (Me.SchliesstAussen Or Me.SchliesstInnen) Then
                        Return True
                    End If
                End Try
            ElseIf Not funktionHatGruppe And Not isEGruppenPseudoPos Then
                ' Case four: a function with no group on a normal position, checked first against
                ' the key group function and then against cylinder-group pseudo-positions.
                Dim keyGroupFunctionIntern As EFunktionenRow = keyGroupFunction
                If IsNothing(keyGroupFunctionIntern) Then
                    ' Fallback when the caller passes no group function: the first valid function on the
                    ' same Y-Schliessung whose XEGruppenID is the group of this function's
                    ' X-Schliessung.
                    keyGroupFunctionIntern = Me.MyDataSet.EFunktionen.YeSchliessungenLookup(Me.YESchliessungenID) _
                        .FirstOrDefault(Function(ef) ef.IsValid AndAlso Not ef.IsXEGruppenIDNull AndAlso ef.XEGruppenID = Me.ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.EGruppenID)
                End If
                ' Equal flags mean redundant. If the key function lacks a side this one closes, it
                ' is not redundant. A strict subset, such as key (outside and inside) against this
                ' (inside only), matches no branch and goes on to the cylinder-group check.
                If Not keyGroupFunctionIntern Is Nothing Then
                    If keyGroupFunctionIntern.SchliesstAussen = Me.SchliesstAussen AndAlso keyGroupFunctionIntern.SchliesstInnen = Me.SchliesstInnen Then
                        Return True
                    ElseIf Not keyGroupFunctionIntern.SchliesstAussen And Me.SchliesstAussen Then
                        Return False
                    ElseIf Not keyGroupFunctionIntern.SchliesstInnen And Me.SchliesstInnen Then
                        Return False
                    End If
                ElseIf Not myDataSetHasCylinderGroups AndAlso Not Me.SchliesstAussen AndAlso Not Me.SchliesstInnen Then
                    ' With no key function and no cylinder groups, a function that closes nothing
                    ' adds nothing.
                    Return True
                End If
                ' Only a valid Y-Schliessung that has a group leads to a pseudo-position. Without
                ' one the method returns False.
                If myDataSetHasCylinderGroups AndAlso Me.MyDataSet.ESchliessungen.Any(Function(es) es.IsValid AndAlso es.ID = Me.YESchliessungenID AndAlso Not es.IsEGruppenIDNull) Then
                    Dim pseudoPosId As Guid = Me.MyDataSet.ESchliessungen.First(Function(es) es.IsValid AndAlso es.ID = Me.YESchliessungenID AndAlso Not es.IsEGruppenIDNull) _
                        .EGruppenRow.PseudoPostionForCylinderGroup.ESchliessungenID
                    Dim xGruppenId As Guid = Me.ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.EGruppenRow.ID
                    ' FirstOrDefault matches by the X-Schliessung's group. The SingleOrDefault
                    ' below matches by the exact X-Schliessung and throws if more than one valid
                    ' row qualifies.
                    Dim majorFunctionForCylinder = Me.MyDataSet.EFunktionen.FirstOrDefault(Function(ef) ef.IsValid AndAlso Not ef.IsXEGruppenIDNull _
                                                                                                 AndAlso ef.XEGruppenID = xGruppenId AndAlso ef.YESchliessungenID = pseudoPosId)
                    Dim majorFunctionForSecuritySystem = Me.MyDataSet.EFunktionen.SingleOrDefault(Function(ef) ef.IsValid AndAlso Not ef.IsXESchlissungenIDNull _
                                                                                                              AndAlso ef.XESchlissungenID = Me.XESchlissungenID AndAlso ef.YESchliessungenID = pseudoPosId)
                    ' The match on the specific X-Schliessung takes precedence over the match by
                    ' the X group. If neither exists, only a function that closes nothing is
                    ' redundant.
                    If Not majorFunctionForSecuritySystem Is Nothing Then
                        Return IstUeberfluessig(majorFunctionForSecuritySystem, Me)
                    Else
                        If Not majorFunctionForCylinder Is Nothing Then
                            Return IstUeberfluessig(majorFunctionForCylinder, Me)
                        Else
                            If Not (Me.SchliesstAussen Or Me.SchliesstInnen) Then
                                Return True
                            End If
                        End If
                    End If
                End If
            End If

            ' Reached by every branch that returns nothing earlier, including case three when
            ' myDataSetHasCylinderGroups is False.
            Return False
        End Function

        ''' <summary>
        ''' Decides whether minorFunction adds nothing beyond majorFunction. The order matters: a
        ''' missing major, equal flags, and a side the major lacks are settled before the cylinder
        ''' type is consulted.
        ''' </summary>
        Private Shared Function IstUeberfluessig(ByVal majorFunction As EFunktionenRow, ByVal minorFunction As EFunktionenRow) As Boolean
            ' A missing major function makes the minor redundant only if the minor closes neither
            ' side.
            If IsNothing(majorFunction) AndAlso Not minorFunction.SchliesstInnen AndAlso Not minorFunction.SchliesstAussen Then
                Return True
            ElseIf IsNothing(majorFunction) Then
                Return False
            ElseIf majorFunction.SchliesstAussen = minorFunction.SchliesstAussen And majorFunction.SchliesstInnen = minorFunction.SchliesstInnen Then
                Return True
            ElseIf Not majorFunction.SchliesstAussen And minorFunction.SchliesstAussen OrElse Not majorFunction.SchliesstInnen And minorFunction.SchliesstInnen Then
                Return False
            Else
                ' Here the minor closes a strict subset of the major's sides. Only the cylinder
                ' type of the minor's Y-Schliessung decides, and the CType assumes ZylinderTyp
                ' holds a valid ECylinderType value.
                Dim zylinderTyp As ECylinderType = CType(minorFunction.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.ZylinderTyp, ECylinderType)
                ' Example: major closes outside and inside, minor only inside. With type ME the
                ' first branch returns False. With EM the first list does not match and the minor
                ' keeps inside, so the result is True.
                If majorFunction.SchliesstAussen And Not minorFunction.SchliesstAussen AndAlso _
                    New ECylinderType() {ECylinderType.E, ECylinderType.EE, ECylinderType.ME}.Contains(zylinderTyp) Then
                    Return False
                ElseIf majorFunction.SchliesstInnen And Not minorFunction.SchliesstInnen AndAlso _
                    New ECylinderType() {ECylinderType.E, ECylinderType.EE, ECylinderType.EM}.Contains(zylinderTyp) Then
                    Return False
                Else
                    Return True
                End If
            End If
        End Function

        ''' <summary>
        ''' Frage, ob diese Funktion bei der Anwendung unaehnlich zu einer Funktion auf Gruppenebene ist
        ''' </summary>
        Public ReadOnly Property IstAbweichendVonGruppenebene(ByVal eFunktionAufGruppenebene As EFunktionenRow) As Boolean
            Get
                ' With no group-level function to compare against, the row never counts as
                ' different.
                If IsNothing(eFunktionAufGruppenebene) Then Return False

                ' Starts as True, so cylinder types not listed in the Select Case always count as
                ' different.
                Dim istAbweichend As Boolean = True

                Select Case ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.ZylinderTyp
                    Case ECylinderType.I, ECylinderType.IE
                        'Beim Halbzylindermass ist es unerheblich, ob man diesen Zylinder "auf rechts" oder "auf links" dreht.
                        'Einzig allein die Frage, ob man "auf Innen" oder "auf Aussen" schliessen will, ist entscheidend.
                        'Aus diesem Grund wird hier geprueft, ob man "auf Innen" schliesst und das auch unter der Annahme,
                        'dass die Funktion der Gruppe "auf Innen" schliesst.
                        istAbweichend = Me.SchliesstInnen <> eFunktionAufGruppenebene.SchliesstInnen
                    ' For type U only the outside flag is compared. For example, this row (outside
                    ' True, inside False) against a group row (True, True) is not different.
                    Case ECylinderType.U
                        istAbweichend = Me.SchliesstAussen <> eFunktionAufGruppenebene.SchliesstAussen
                    ' For type D both flags must match, otherwise the row is different.
                    Case ECylinderType.D
                        istAbweichend = Me.SchliesstInnen <> eFunktionAufGruppenebene.SchliesstInnen OrElse Me.SchliesstAussen <> eFunktionAufGruppenebene.SchliesstAussen
                End Select

                Return istAbweichend
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Returns True for every function when the order type is Zeitschloss. Otherwise it looks
        ''' for order codes N or U on the groups and positions involved, X side first, then Y side.
        ''' </summary>
        Public ReadOnly Property HasNewParticipiants As Boolean
            Get
                If MyDataSet.Kopf.AuftragsArt = Common.Enums.AuftragsArt.Zeitschloss Then
                    Return True
                Else
                    Dim newKZ As String() = {"N", "U"}
                    ' A grouped function checks only its group's code. The X-Schliessung's
                    ' positions are checked only when the function has no group.
                    If Not IsXEGruppenIDNull() Then
                        If newKZ.Contains(EGruppenRow.AuftragsKennzeichenID) Then
                            Return True
                        End If
                    ElseIf ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.GetPositionenRows.Any(Function(p) p.IsValid And newKZ.Contains(p.AuftragskennzeichenID)) Then
                        Return True
                    End If

                    ' The Y side counts as new through its group's code, through any valid
                    ' position coded N or U, or through a valid position coded A with AnzahlZ
                    ' above zero.
                    If Not IsNothing(ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.EGruppenRow) AndAlso newKZ.Contains(ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.EGruppenRow.AuftragsKennzeichenID) Then
                        Return True
                    ElseIf ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.GetPositionenRows.Any(Function(p) p.IsValid AndAlso newKZ.Contains(p.AuftragskennzeichenID)) Then
                        Return True
                    ElseIf ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.GetPositionenRows.Any(Function(p) p.IsValid AndAlso p.AuftragskennzeichenID = "A" AndAlso p.AnzahlZ > 0) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Default indexer, named EFunctionAufGruppenebene, so row(flag) returns the group-level
        ''' function for this row. The case split matches IsRedundant, but it returns the comparison
        ''' row instead of a verdict.
        ''' </summary>
        <Global.System.Runtime.CompilerServices.IndexerName("EFunctionAufGruppenebene")>  _
        Default Public Overloads ReadOnly Property Item(ByVal myDataSetHasCylinderGroups As Boolean) As EFunktionenRow
           Get
                ' A grouped function on a pseudo-position is itself at group level, so there is
                ' nothing to return.
                Dim isEGruppenPseudoPos As Boolean = Me.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.IsEGruppenPseudoPosition
                Dim funktionHatGruppe As Boolean = Not Me.IsXEGruppenIDNull
                If funktionHatGruppe And isEGruppenPseudoPos Then
                    Return Nothing
                ElseIf Not funktionHatGruppe And isEGruppenPseudoPos Then
                    ' Scans the whole EFunktionen table rather than XGroupYschlDic, as IsRedundant
                    ' does. SingleOrDefault throws if two valid rows share the group and the
                    ' Y-Schliessung.
                    Return Me.MyDataSet.EFunktionen.SingleOrDefault(Function(ef) ef.IsValid AndAlso Not ef.IsXEGruppenIDNull AndAlso ef.XEGruppenID = ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.EGruppenRow.ID AndAlso ef.YESchliessungenID = Me.YESchliessungenID)
                ElseIf funktionHatGruppe And Not isEGruppenPseudoPos And myDataSetHasCylinderGroups Then
                    Dim ancestor As ESchliessungenRow = Me.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID
                    If ancestor.IsEGruppenIDNull Then
                        Return Nothing
                    End If
                    ' The same group's function on the Y-Schliessung's pseudo-position. This
                    ' requires at most one valid match, or SingleOrDefault throws.
                    Return Me.MyDataSet.EFunktionen.SingleOrDefault(Function(ef) ef.IsValid AndAlso ef.YESchliessungenID = ancestor.EGruppenRow.PseudoPostionForCylinderGroup.ESchliessungenID _
                                                                        AndAlso Not ef.IsXEGruppenIDNull AndAlso ef.XEGruppenID = Me.XEGruppenID)
                ElseIf Not funktionHatGruppe And Not isEGruppenPseudoPos Then
                    ' This direct search replaces IsRedundant's keyGroupFunction parameter. A
                    ' grouped function on the same Y-Schliessung for the X-Schliessung's group
                    ' wins before any pseudo-position is tried.
                    Dim gegenprobe As EFunktionenRow = Me.MyDataSet.EFunktionen.FirstOrDefault(Function(ef) ef.IsValid AndAlso Not ef.IsXEGruppenIDNull AndAlso ef.YESchliessungenID = Me.YESchliessungenID AndAlso ef.XEGruppenID = Me.ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.EGruppenID)
                    If Not gegenprobe Is Nothing Then
                        Return gegenprobe
                    End If
                    If myDataSetHasCylinderGroups AndAlso Me.MyDataSet.ESchliessungen.Any(Function(es) es.IsValid AndAlso es.ID = Me.YESchliessungenID AndAlso Not es.IsEGruppenIDNull) Then
                        Dim pseudoPosId As Guid = Me.MyDataSet.ESchliessungen.First(Function(es) es.IsValid AndAlso es.ID = Me.YESchliessungenID AndAlso Not es.IsEGruppenIDNull) _
                            .EGruppenRow.PseudoPostionForCylinderGroup.ESchliessungenID
                        Dim xGruppenId As Guid = Me.ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.EGruppenRow.ID
                        Dim gegenprobe1 As EFunktionenRow = Me.MyDataSet.EFunktionen.FirstOrDefault(Function(ef) ef.IsValid AndAlso Not ef.IsXEGruppenIDNull _
                                                                                                     AndAlso ef.XEGruppenID = xGruppenId AndAlso ef.YESchliessungenID = pseudoPosId)
                        ' As in IsRedundant, the match on the exact X-Schliessung (gegenprobe2) is
                        ' returned before the match by X group (gegenprobe1).
                        Dim gegenprobe2 As EFunktionenRow = Me.MyDataSet.EFunktionen.SingleOrDefault(Function(ef) ef.IsValid AndAlso Not ef.IsXESchlissungenIDNull _
                                                                                                      AndAlso ef.XESchlissungenID = Me.XESchlissungenID AndAlso ef.YESchliessungenID = pseudoPosId)
                        If Not gegenprobe2 Is Nothing Then
                            Return gegenprobe2
                        End If
                        If Not gegenprobe1 Is Nothing Then
                            Return gegenprobe1
                        End If
                    End If
                End If

                ' Also returned for a grouped function on a normal position when
                ' myDataSetHasCylinderGroups is False.
                Return Nothing
            End Get
        End Property

    End Class

    Partial Public Class ESchliessungenRow
        Inherits Global.System.Data.DataRow

        Private _isEGruppenPseudoPosition As Integer = -2

        ''' <summary>
        ''' Rows are built only through the table's DataRowBuilder. The constructor caches the typed
        ''' table so that the accessors can reach its column objects.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableESchliessungen = CType(Me.Table,ESchliessungenDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As Global.System.Guid
            Get
                Return CType(Me(Me.tableESchliessungen.IDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableESchliessungen.IDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliessungenID() As Global.System.Guid
            Get
                Return CType(Me(Me.tableESchliessungen.SchliessungenIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tableESchliessungen.SchliessungenIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property EGruppenID() As Global.System.Guid
            Get
                ' An EGruppenID that is DBNull surfaces as StrongTypingException, so callers above
                ' test IsEGruppenIDNull before reading EGruppenRow.
                Try 
                    Return CType(Me(Me.tableESchliessungen.EGruppenIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte EGruppenID in Tabelle ESchliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableESchliessungen.EGruppenIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' ESPos follows the same DBNull rule: reading a null position number throws
        ''' StrongTypingException rather than returning zero.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESPos() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableESchliessungen.ESPosColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Der Wert für Spalte ESPos in Tabelle ESchliessungen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableESchliessungen.ESPosColumn) = value
            End Set
        End Property

    End Class

End Class
