' Extends the typed order dataset with behaviour for electronic closure rows, and defines the
' generated typed row for positions. Marking checks and writes on an electronic closure branch on
' the system type. Wasserschloss systems go through verso-key helpers on the dataset, keyed by the
' Sobez column; other systems write Sobez directly after a uniqueness check. Removal releases the
' marking, passes the row's positions and then the row to SaveDelete, and finally calls
' SetElectronic on the system header. Position rows expose each column through a property that
' casts the stored value and either throws StrongTypingException or returns an empty string when
' the column holds DBNull.
Option Strict Off
Option Explicit On

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DAL.Common

Partial Public Class DsAuftrag
    Inherits DataSet

    Partial Public Class ESchliessungenRow
        Inherits DataRow

        ''' <summary>
        ''' Delegates entirely to the dataset, passing this row, the column name "Sobez" and the
        ''' system header reached through the parent closure, so the result is whatever the dataset
        ''' helper decides for that header.
        ''' </summary>
        Public Function CheckVersoSchluesselMarkingIsUnique(marking As String) As Boolean
            Return MyDataSet.CheckVersoSchluesselMarkingIsUnique(Me, "Sobez", SchliessungenRow.AnlagenKopfRow, marking)
        End Function

        ''' <summary>
        ''' Chooses the check from the system type of the header reached through the parent closure:
        ''' Wasserschloss uses the verso-key check, every other type uses the electronic check.
        ''' </summary>
        Public Function CheckMarkingIsUnique(marking As String) As Boolean
            If SchliessungenRow.AnlagenKopfRow.AnlagenTyp = AnlagenTyp.Wasserschloss Then
                Return CheckVersoSchluesselMarkingIsUnique(marking)
            Else
                Return CheckECliqMarkingIsUnique(marking)
            End If
        End Function

        ''' <summary>
        ''' Writes the marking through the dataset helper rather than assigning Sobez here, handing
        ''' it the same column name and header as the uniqueness check so both operate on the same
        ''' scope.
        ''' </summary>
        Public Sub SetVersoSchluesselMarking(marking As String)
            MyDataSet.SetVersoSchluesselMarking(Me, "Sobez", SchliessungenRow.AnlagenKopfRow, marking)
        End Sub

        ''' <summary>
        ''' Branches on this row's own AnlagenTyp value; skipDoubleCheck is only passed on in the
        ''' non-Wasserschloss branch, so the verso-key path ignores it.
        ''' </summary>
        Public Sub SetUniqueMarking(marking As String, Optional skipDoubleCheck As Boolean = False)
            If AnlagenTyp = AnlagenTyp.Wasserschloss Then
                SetVersoSchluesselMarking(marking)
            Else
                SetUniqueA5Marking(marking, skipDoubleCheck)
            End If
        End Sub

        ''' <summary>
        ''' Handles the Sobez column directly. Trimmed input equal to the stored value, or both
        ''' empty, is a no-op; empty input clears the column; anything else is checked for
        ''' uniqueness unless skipped. Example: stored "A1", input " A1 " trims to "A1" and exits
        ''' without a check; stored "A1", input "B2" runs the check and throws if "B2" is taken,
        ''' leaving "A1" in place.
        ''' </summary>
        Private Sub SetUniqueA5Marking(marking As String, skipDoubleCheck As Boolean)
            Dim electronicMarking As String = Nothing
            ' Sobez is read only after its null test, so a DBNull column yields Nothing here
            ' instead of a cast error.
            If Not IsSobezNull() Then
                electronicMarking = Sobez
            End If

            ' Trimming is guarded because the caller may pass Nothing; whitespace-only input
            ' becomes an empty string and is then treated like no marking.
            If marking IsNot Nothing Then
                marking = marking.Trim()
            End If

            ' With no stored marking and no new one there is nothing to clear or set, so the row
            ' is left untouched.
            If String.IsNullOrEmpty(electronicMarking) AndAlso String.IsNullOrEmpty(marking) Then
                Exit Sub
            End If

            ' Re-entering the current marking must not fail the uniqueness check against this
            ' row's own value, so it returns before the check runs.
            If Not String.IsNullOrEmpty(electronicMarking) AndAlso electronicMarking = marking Then
                Exit Sub
            End If

            ' Reaching here with an empty marking means a stored marking exists, because the
            ' both-empty case already returned; the column is therefore reset to DBNull rather
            ' than set to an empty string.
            If String.IsNullOrEmpty(marking) Then
                SetSobezNull()
                Exit Sub
            End If

            ' Callers that have already validated the value can skip the check; otherwise a
            ' duplicate aborts with a localised UserInformationException before Sobez is changed.
            If Not skipDoubleCheck Then
                If Not CheckECliqMarkingIsUnique(marking) Then
                    Throw New Common.Exceptions.UserInformationException(Global.PRIDARIX.CyriVik.Localisation.Properties.Resources.Marking_AlreadyExists)
                End If
            End If

            Sobez = marking
        End Sub

        ''' <summary>
        ''' Captures the header before anything is passed to SaveDelete, so it is still in hand for
        ''' the closing SetElectronic call.
        ''' </summary>
        Public Sub Remove()
            Dim kopfRow As AnlagenKopfRow = Me.AnlagenKopf

            ' Only Wasserschloss rows with a stored marking release it on the header, and this
            ' happens first, while Sobez can still be read from this row.
            If AnlagenTyp = AnlagenTyp.Wasserschloss AndAlso Not IsSobezNull() Then
                kopfRow.RemoveVersoKeyMarking(Sobez)
            End If

            ' Positions are handled before the row itself, so the child relation is walked while
            ' this row is still intact.
            For Each row As PositionenRow In GetPositionenRows()
                row.SaveDelete()
            Next

            SaveDelete()

            ' Runs last, after this row and its positions have gone through SaveDelete.
            kopfRow.SetElectronic()
        End Sub

        ''' <summary>
        ''' Produces a duplicate under another closure. CopyRow supplies the values, then the copy
        ''' gets a fresh ID, the target closure's ID as parent, SLA reset to 0 and the next free
        ''' ESPos for the same closure type. It is added to the table only after its position is
        ''' set.
        ''' </summary>
        Public Function Copy(closure As SchliessungenRow) As ESchliessungenRow
            Dim newRow As ESchliessungenRow = CType(Me.CopyRow(Nothing), ESchliessungenRow)
            newRow.ID = Guid.NewGuid()
            newRow.SchliessungenID = closure.ID
            newRow.SLA = 0
            ' The row's ESchliessungsArt is cast to the enum that GetNextESPos expects.
            newRow.SetESPos(newRow.MyDataSet.ESchliessungen.GetNextESPos(CType(ESchliessungsArt, DataAccessLayer.ESchliessungsArt)))

            newRow.MyDataSet.ESchliessungen.AddESchliessungenRow(newRow)

            Return newRow
        End Function

        ''' <summary>
        ''' FullESPos carries number, type and an optional indicator; a Nothing indicator is stored
        ''' as DBNull instead of being assigned, so IsESPosKennzeichenNull reports it correctly
        ''' afterwards.
        ''' </summary>
        Public Sub SetESPos(pos As FullESPos)
            ESPos = pos.ESPos
            ESchliessungsArt = pos.Type
            If pos.Indicator Is Nothing Then
                SetESPosKennzeichenNull()
            Else
                ESPosKennzeichen = pos.Indicator
            End If
        End Sub

        ''' <summary>
        ''' Builds a new row from the given table and copies every column value through ItemArray,
        ''' so that table must have the same column layout. Only ID is replaced. The row comes from
        ''' NewESchliessungenRow and is not added here, so it stays detached until the caller adds
        ''' it.
        ''' </summary>
        Public Function Copy(eSchliessungenTable As DsAuftrag.ESchliessungenDataTable) As DsAuftrag.ESchliessungenRow
            Dim betribeneSchln As DsAuftrag.ESchliessungenRow = eSchliessungenTable.NewESchliessungenRow()
            betribeneSchln.ItemArray = Me.ItemArray
            betribeneSchln.ID = Guid.NewGuid()
            Return betribeneSchln
        End Function

        ''' <summary>
        ''' Returns the order position numbers this closure covers, joined by spaces in insertion
        ''' order, or an empty string when none. The group seeds the list with per-position counts.
        ''' Each function linking this closure to another closure then adds that closure's valid
        ''' positions when it locks outside or inside. Functions that lock neither decrement the
        ''' count and drop the position once no count is left, unless a locking function already
        ''' recorded it.
        ''' </summary>
        Public Function GetPosNoByEKey() As String
            Dim result As New List(Of String)
            Dim opening As New List(Of String)
            ' Starts empty so the lookups below work when there is no group. Without a group, the
            ' list only holds positions added by locking functions, and those are also in opening,
            ' so the removal branch never removes them.
            Dim elzyCount As New Dictionary(Of String, Integer)

            If Not IsEGruppenIDNull() Then
                ' The group fills result in place and supplies the counts used to decide how many
                ' non-locking functions a position survives.
                elzyCount = EGruppenRow.FillPosNoListByEGroup(result)
            End If

            Dim row As DsAuftrag.EFunktionenRow

            For Each row In GetEFunktionenRowsByFK_ESchliessungen_XESchliessungenID()

                ' Only positions with IsValid set take part; the positions come from the closure
                ' on the other side of each function row.
                For Each Pos In row.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.GetPositionenRows().Where(Function(p) p.IsValid)
                    ' Positions are compared as the string form of AuftragsPositionNr, which is
                    ' also the form that ends up in the returned text.
                    Dim pridarixPos As String = Pos.AuftragsPositionNr.ToString

                    ' A function that locks outside or inside makes the position count as opened
                    ' by this closure.
                    If row.SchliesstAussen OrElse row.SchliesstInnen Then

                        If Not result.Contains(pridarixPos) Then
                            result.Add(pridarixPos)
                        End If

                        ' Opening may receive the same number more than once; it is only ever
                        ' tested with Contains, so duplicates are harmless.
                        opening.Add(pridarixPos)

                    Else

                        ' Only positions already listed and not opened by any function processed
                        ' so far are candidates for removal, so function order matters. A
                        ' non-locking function seen before a locking one can remove a position
                        ' that the locking one then adds back.
                        If result.Contains(pridarixPos) AndAlso Not opening.Contains(pridarixPos) Then

                            ' Example: the group gives "12" a count of 2. The first non-locking
                            ' function lowers it to 1 and "12" stays; the second lowers it to 0,
                            ' the key is removed and "12" leaves the result.
                            If elzyCount.ContainsKey(pridarixPos) Then
                                elzyCount(pridarixPos) -= 1

                                If elzyCount(pridarixPos) = 0 Then
                                    elzyCount.Remove(pridarixPos)
                                End If
                            End If

                            ' A position with no count entry, because the group never listed it or
                            ' its count ran out, is removed on this non-locking hit.
                            If Not elzyCount.ContainsKey(pridarixPos) Then
                                result.Remove(pridarixPos)
                            End If
                        End If

                    End If

                Next Pos


            Next row

            Return String.Join(" ", result.ToArray())
        End Function

        ''' <summary>
        ''' Compares ESPos, SchliessungsNr, Sobez and ESchliessungsArt only; ID, parent and other
        ''' columns are ignored. A Nothing argument gives False.
        ''' </summary>
        Public Function ContentEqual(eSchliessung As ESchliessungenRow) As Boolean
            If eSchliessung Is Nothing Then
                Return False
            End If

            ' Differing null states fail straight away, which also means the value comparisons
            ' below only read a column when both rows hold a value.
            If Me.IsESPosNull() <> eSchliessung.IsESPosNull() Then
                Return False
            End If
            If Me.IsSchliessungsNrNull <> eSchliessung.IsSchliessungsNrNull Then
                Return False
            End If
            If Me.IsSobezNull <> eSchliessung.IsSobezNull Then
                Return False
            End If

            ' AndAlso binds tighter than OrElse, so each bracket reads as "both null, or values
            ' equal". When both are null the value is never read, which avoids the
            ' StrongTypingException of a null getter.
            Return (Me.IsESPosNull() AndAlso eSchliessung.IsESPosNull() OrElse Me.ESPos = eSchliessung.ESPos) AndAlso
                (Me.IsSchliessungsNrNull AndAlso eSchliessung.IsSchliessungsNrNull OrElse Me.SchliessungsNr = eSchliessung.SchliessungsNr) AndAlso
                (Me.IsSobezNull AndAlso eSchliessung.IsSobezNull OrElse Me.Sobez = eSchliessung.Sobez) AndAlso
                Me.ESchliessungsArt = eSchliessung.ESchliessungsArt
        End Function

    End Class

    '''<summary> 
    '''Represents strongly named DataRow class. 
    '''</summary>
    Partial Public Class PositionenRow
        Inherits DataRow
        
        ''' <summary>
        ''' Typed table captured once in the constructor; every column property indexes the row
        ''' through its column objects.
        ''' </summary>
        Private tablePositionen As PositionenDataTable

        ''' <summary>
        ''' Article number constant exposed for callers comparing against ArtikelNr.
        ''' </summary>
        Public Const CommonKeyArticle As String = "SCHL"

        Private _lineColor As String = Nothing
        Private _factoryIndex As String = Nothing
        Private _isCylinderGroupPseudoposition As Integer = -2
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tablePositionen = CType(Me.Table,PositionenDataTable)
        End Sub
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ID() As System.Guid
            Get
                ' No null handling: the column is read and cast directly, so a DBNull here
                ' surfaces as a plain InvalidCastException.
                Return CType(Me(Me.tablePositionen.IDColumn),System.Guid)
            End Get
            Set
                Me(Me.tablePositionen.IDColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsKopfID() As System.Guid
            Get
                Return CType(Me(Me.tablePositionen.AuftragsKopfIDColumn),System.Guid)
            End Get
            Set
                Me(Me.tablePositionen.AuftragsKopfIDColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnlagenKopfId() As System.Guid
            Get
                ' Nullable column: casting DBNull raises InvalidCastException, which is rethrown
                ' as StrongTypingException with a German message. Callers should test
                ' IsAnlagenKopfIdNull first.
                Try 
                    Return CType(Me(Me.tablePositionen.AnlagenKopfIdColumn),System.Guid)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte AnlagenKopfId in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.AnlagenKopfIdColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SchliessungenID() As System.Guid
            Get
                Try 
                    Return CType(Me(Me.tablePositionen.SchliessungenIDColumn),System.Guid)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte SchliessungenID in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.SchliessungenIDColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ESchliessungenID() As System.Guid
            Get
                Try 
                    Return CType(Me(Me.tablePositionen.ESchliessungenIDColumn),System.Guid)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte ESchliessungenID in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.ESchliessungenIDColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AdressenID() As System.Guid
            Get
                Try 
                    Return CType(Me(Me.tablePositionen.AdressenIDColumn),System.Guid)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte AdressenID in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.AdressenIDColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragskennzeichenID() As String
            Get
                Try 
                    ' Unlike the text columns further down, a null here throws instead of
                    ' returning an empty string.
                    Return CType(Me(Me.tablePositionen.AuftragskennzeichenIDColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte AuftragskennzeichenID in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.AuftragskennzeichenIDColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SobezKennzahlSID() As String
            Get
                Try 
                    Return CType(Me(Me.tablePositionen.SobezKennzahlSIDColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte SobezKennzahlSID in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.SobezKennzahlSIDColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SobezKennzahlZID() As String
            Get
                Try 
                    Return CType(Me(Me.tablePositionen.SobezKennzahlZIDColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte SobezKennzahlZID in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.SobezKennzahlZIDColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelNr() As String
            Get
                ' Returns String.Empty for DBNull instead of throwing, so a null and an empty
                ' article number look the same to callers of the getter.
                If Me.IsArtikelNrNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePositionen.ArtikelNrColumn),String)
                End If
            End Get
            Set
                Me(Me.tablePositionen.ArtikelNrColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelBU() As Integer
            Get
                ' Read without a null guard or Try block; a DBNull value fails with
                ' InvalidCastException rather than StrongTypingException.
                Return CType(Me(Me.tablePositionen.ArtikelBUColumn),Integer)
            End Get
            Set
                Me(Me.tablePositionen.ArtikelBUColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ArtikelIstAlias() As Boolean
            Get
                Return CType(Me(Me.tablePositionen.ArtikelIstAliasColumn),Boolean)
            End Get
            Set
                Me(Me.tablePositionen.ArtikelIstAliasColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PositionenArt() As Integer
            Get
                Return CType(Me(Me.tablePositionen.PositionenArtColumn),Integer)
            End Get
            Set
                Me(Me.tablePositionen.PositionenArtColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AuftragsPositionNr() As Integer
            Get
                ' This integer is what GetPosNoByEKey turns into text when listing covered
                ' positions.
                Return CType(Me(Me.tablePositionen.AuftragsPositionNrColumn),Integer)
            End Get
            Set
                Me(Me.tablePositionen.AuftragsPositionNrColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PRIDARIXAuftragsNr() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablePositionen.PRIDARIXAuftragsNrColumn),Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte PRIDARIXAuftragsNr in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.PRIDARIXAuftragsNrColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property PRIDARIXAuftragsDatum() As Date
            Get
                Try 
                    ' The stored value is cast to Date; a null fails through the
                    ' StrongTypingException path like the other guarded columns.
                    Return CType(Me(Me.tablePositionen.PRIDARIXAuftragsDatumColumn),Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte PRIDARIXAuftragsDatum in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.PRIDARIXAuftragsDatumColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SeiteZeile() As String
            Get
                Try 
                    Return CType(Me(Me.tablePositionen.SeiteZeileColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte SeiteZeile in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.SeiteZeileColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung1() As String
            Get
                ' Null becomes String.Empty on read, while the setter stores whatever value it is
                ' given.
                If Me.IsBezeichnung1Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePositionen.Bezeichnung1Column),String)
                End If
            End Get
            Set
                Me(Me.tablePositionen.Bezeichnung1Column) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Bezeichnung2() As String
            Get
                If Me.IsBezeichnung2Null Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePositionen.Bezeichnung2Column),String)
                End If
            End Get
            Set
                Me(Me.tablePositionen.Bezeichnung2Column) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Kommission() As String
            Get
                If Me.IsKommissionNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePositionen.KommissionColumn),String)
                End If
            End Get
            Set
                Me(Me.tablePositionen.KommissionColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SobezZ() As String
            Get
                If Me.IsSobezZNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePositionen.SobezZColumn),String)
                End If
            End Get
            Set
                Me(Me.tablePositionen.SobezZColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SobezS() As String
            Get
                If Me.IsSobezSNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePositionen.SobezSColumn),String)
                End If
            End Get
            Set
                Me(Me.tablePositionen.SobezSColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnzahlZ() As Integer
            Get
                ' Count columns are read without a null guard, so they are expected to always hold
                ' a value.
                Return CType(Me(Me.tablePositionen.AnzahlZColumn),Integer)
            End Get
            Set
                Me(Me.tablePositionen.AnzahlZColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property AnzahlS() As Integer
            Get
                Return CType(Me(Me.tablePositionen.AnzahlSColumn),Integer)
            End Get
            Set
                Me(Me.tablePositionen.AnzahlSColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SikaErforderlich() As Boolean
            Get
                Return CType(Me(Me.tablePositionen.SikaErforderlichColumn),Boolean)
            End Get
            Set
                Me(Me.tablePositionen.SikaErforderlichColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Serienprofil() As String
            Get
                If Me.IsSerienprofilNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePositionen.SerienprofilColumn),String)
                End If
            End Get
            Set
                Me(Me.tablePositionen.SerienprofilColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property Reihenfolge() As Integer
            Get
                Try 
                    ' Read through the guarded path, so ordering by this column needs an
                    ' IsReihenfolgeNull check to avoid StrongTypingException.
                    Return CType(Me(Me.tablePositionen.ReihenfolgeColumn),Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte Reihenfolge in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.ReihenfolgeColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property CreateUser() As String
            Get
                Try 
                    ' User columns are nullable and throw StrongTypingException when read while
                    ' DBNull.
                    Return CType(Me(Me.tablePositionen.CreateUserColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte CreateUser in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.CreateUserColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property ChangeUser() As String
            Get
                Try 
                    Return CType(Me(Me.tablePositionen.ChangeUserColumn),String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte ChangeUser in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.ChangeUserColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property SPos() As Integer
            Get
                Try 
                    ' The integer position throws on DBNull, whereas FullSPos below returns an
                    ' empty string; the two null behaviours differ for related columns.
                    Return CType(Me(Me.tablePositionen.SPosColumn),Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Der Wert für Spalte SPos in Tabelle Positionen ist DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePositionen.SPosColumn) = value
            End Set
        End Property
        
        <DebuggerNonUserCodeAttribute(),  _
         CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Property FullSPos() As String
            Get
                ' Null text is reported as String.Empty, matching the other optional text columns
                ' of this row.
                If Me.IsFullSPosNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tablePositionen.FullSPosColumn),String)
                End If
            End Get
            Set
                Me(Me.tablePositionen.FullSPosColumn) = value
            End Set
        End Property
        
    End Class

End Class
