Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common

Partial Public Class DsAuftrag
    Inherits Global.System.Data.DataSet
    
    Partial Public Class EFunktionenDataTable
        Inherits Global.System.Data.TypedTableBase(Of EFunktionenRow)
        
        Private _yLookUp As ILookup(Of Guid, EFunktionenRow)
        
        Private _xLookUp As ILookup(Of Guid, EFunktionenRow)
        
        Private _xGroupYschlDic As Dictionary(Of Guid, Dictionary(Of Guid, List(Of EFunktionenRow)))
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "17.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DsAuftrag = New DsAuftrag()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "EFunktionenDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
        
        Public ReadOnly Property MyDataSet() As DsAuftrag
            Get
                Return CType(Me.DataSet,DsAuftrag)
            End Get
        End Property
        
        Public ReadOnly Property HasEGruppenFunctions() As Boolean
            Get
                Return Me.Any(Function(ef) ef.IsValid _
                            AndAlso Not ef.IsXEGruppenIDNull)
            End Get
        End Property
        
        Public ReadOnly Property HasEKeyFunctions() As Boolean
            Get
                Return Me.Any(Function(ef) ef.IsValid _
                            AndAlso Not ef.IsXESchlissungenIDNull)
            End Get
        End Property
        
        Public ReadOnly Property YeSchliessungenLookup() As ILookup(Of Guid, EFunktionenRow)
            Get
                If (_yLookUp Is Nothing) Then
                    _yLookUp = Me.Where(Function(ef) ef.IsValid).ToLookup(Function(ef) ef.YESchliessungenID, Function(ef) ef)
                End If
                
                Return _yLookUp
                
            End Get
        End Property
        
        Public ReadOnly Property XeSchliessungenLookup() As ILookup(Of Guid, EFunktionenRow)
            Get
                If (_xLookUp Is Nothing) Then
                    _xLookUp = Me.Where(Function(ef) ef.IsValid _
                                AndAlso Not ef.IsXESchlissungenIDNull).ToLookup(Function(ef) ef.XESchlissungenID, _
                            Function(ef) ef)
                End If
                
                Return _xLookUp
                
            End Get
        End Property
        
        Public ReadOnly Property XGroupYschlDic() As Dictionary(Of Guid, Dictionary(Of Guid, List(Of EFunktionenRow)))
            Get
                If (_xGroupYschlDic Is Nothing) Then
                    _xGroupYschlDic = New Dictionary(Of Guid, Dictionary(Of Guid, List(Of EFunktionenRow)))
                    For Each eFkt As EFunktionenRow In Me.Where(Function(ef) _
                                              ef.IsValid _
                                              AndAlso Not ef.IsXEGruppenIDNull)
                        If (Not (_xGroupYschlDic.ContainsKey(eFkt.XEGruppenID))) Then
                            _xGroupYschlDic.Add(eFkt.XEGruppenID, New Dictionary(Of Guid, List(Of EFunktionenRow)))
                        End If
                        If (Not (_xGroupYschlDic(eFkt.XEGruppenID).ContainsKey(eFkt.YESchliessungenID))) Then
                            _xGroupYschlDic(eFkt.XEGruppenID).Add(eFkt.YESchliessungenID, New List(Of EFunktionenRow)())
                        End If
                        _xGroupYschlDic(eFkt.XEGruppenID)(eFkt.YESchliessungenID).Add(eFkt)
                    Next
                End If
                Return _xGroupYschlDic
            End Get
        End Property
        
        Public Function AddNewEFunctionRow(ByVal eKey As ESchliessungenRow, ByVal eLock As ESchliessungenRow, ByVal functionType As EFunction) As EFunktionenRow
            Return Me.AddNewEFunctionRow(Nothing, eKey, eLock, functionType)
        End Function
        
        Public Function AddNewEFunctionRow(ByVal eGroup As EGruppenRow, ByVal eLock As ESchliessungenRow, ByVal functionType As EFunction) As EFunktionenRow
            Return Me.AddNewEFunctionRow(eGroup, Nothing, eLock, functionType)
        End Function
        
        Private Function AddNewEFunctionRow(ByVal eGroup As EGruppenRow, ByVal eKey As ESchliessungenRow, ByVal eLock As ESchliessungenRow, ByVal functionType As EFunction) As EFunktionenRow
            Dim newEFunktionenRow As EFunktionenRow = Me.NewEFunktionenRow
            newEFunktionenRow.ID = System.Guid.NewGuid
            If Not eGroup Is Nothing Then
                newEFunktionenRow.XEGruppenID = eGroup.ID
            Else
                newEFunktionenRow.XESchlissungenID = eKey.ID
            End If
            newEFunktionenRow.YESchliessungenID = eLock.ID
            newEFunktionenRow.SchliesstInnen = ((functionType And EFunction.Inside) _
                        = EFunction.Inside)
            newEFunktionenRow.SchliesstAussen = ((functionType And EFunction.Outside) _
                        = EFunction.Outside)
            Me.AddEFunctionRow(newEFunktionenRow)
            Return newEFunktionenRow
        End Function
        
        Public Sub AddEFunctionRow(ByVal efktRow As EFunktionenRow)
            Me.AddEFunktionenRow(efktRow)
            _yLookUp = Nothing
            _xLookUp = Nothing
            _xGroupYschlDic = Nothing
        End Sub
        
        ''' <summary>
        ''' Fügt eine explizite Schließkreisfunktion hinzu, entfernt sie oder verändert sie
        ''' </summary>
        ''' <param name="eKey">Die Schließung des Schlüssels, für den die Funktion gesetzt werden soll</param>
        ''' <param name="eLock">Die Zylindergruppe oder der elektronische Zylinder</param>
        ''' <param name="newFunction">Die neue Funktion. Wenn EFunction.NotSet übergeben wird, wird die explizite Funktion entfernd </param>
        ''' <returns>True, wenn die Funktion verändert oder entfernt wurde, sonst false</returns>
        Public Function SetElectronicFunction(ByVal eKey As ESchliessungenRow, ByVal eLock As ESchliessungenRow, ByVal newFunction As EFunction) As Boolean
            Logging.Helper.ValidationHelper.CheckObjectIsNotNull(eKey, "eKey")
            Logging.Helper.ValidationHelper.CheckObjectIsNotNull(eLock, "eLock")
            
            'Electronic Position
            If (Not ((eKey.ESchliessungsArt <> 2) _
                        OrElse Not eLock.IsEGruppenPseudoPosition)) Then
                
                'If the combinaison already exists delete it
                Me.DeleteAllExplicitFunctionsForCylindergroup(eKey, Nothing, eLock)
                
                'E-Key on E-Lock
            ElseIf (Not ((eKey.ESchliessungsArt <> 2) _
                        OrElse (eLock.ESchliessungsArt <> 3))) Then
                
            Else
                Return False
            End If
            
            'Get existing rows
            Dim existingElements As EFunktionenRow() = Me.Where(Function(efk) efk.IsValid _
                            AndAlso Not efk.IsXESchlissungenIDNull _
                            AndAlso (efk.XESchlissungenID = eKey.ID) _
                            AndAlso (efk.YESchliessungenID = eLock.ID)).ToArray
            Dim efk1 As EFunktionenRow = Nothing
            
            'No function row is defined
            If (existingElements.Length = 0) Then
                
                'CASE 2: NEW FUNCTION IS NOT NONE (SAVE NEW FUNCTION ROW)
                If (newFunction <> EFunction.NotSet) Then
                    
                    'Add a new E-Function-Row
                    efk1 = Me.AddNewEFunctionRow(eKey, eLock, newFunction)
                    
                    'CASE 1: NEW FUNKTION IS NONE (SO DO NOTHING)
                Else
                    'On a pseudo position the key's functions on the group's cylinders were removed above
                    Return eLock.IsEGruppenPseudoPosition
                    
                End If
                
                Return True
                
                'A function row is already existing
            Else
                efk1 = existingElements(0)
                
                'CASE 4: DELETE FUNCTION
                If (newFunction = EFunction.NotSet) Then
                    
                    efk1.SaveDelete()
                    
                    Return True
                    'Changes
                Else
                    Dim wasChanged As Boolean
                    
                    'CASE 3: NEW FUNCTION IS NOT NONE (SAVE ROW)	
                    Dim existingFunctionSAC As Boolean = efk1.SchliesstAussen
                    efk1.SchliesstAussen = ((newFunction And EFunction.Outside) _
                                    = EFunction.Outside)
                    wasChanged = (efk1.SchliesstAussen <> existingFunctionSAC)
                    
                    Dim existingFunctionSIC As Boolean = efk1.SchliesstInnen
                    efk1.SchliesstInnen = ((newFunction And EFunction.Inside) = EFunction.Inside)
                    wasChanged = (wasChanged OrElse (efk1.SchliesstInnen <> existingFunctionSIC))
                    
                    Return wasChanged
                End If
                
            End If
            
        End Function
        
        ''' <summary>
        ''' Fügt eine explizite Gruppenfunktion hinzu, löscht oder verändert sie.
        ''' </summary>
        Public Function SetElectronicFunction(ByVal eKey As EGruppenRow, ByVal eLock As ESchliessungenRow, ByVal newFunction As EFunction) As Boolean
            
            Logging.Helper.ValidationHelper.CheckObjectIsNotNull(eKey, "eKey")
            Logging.Helper.ValidationHelper.CheckObjectIsNotNull(eLock, "eLock")
            
            'Electronic Position
            If (eLock.IsEGruppenPseudoPosition) Then
                
                'If the combinaison already exists delete it
                Me.DeleteAllExplicitFunctionsForCylindergroup(Nothing, eKey, eLock)
                
                'E-Key on E-Lock
            ElseIf (eLock.ESchliessungsArt <> 3) Then
                Return False
                
            End If
            
            'Get existing rows
            Dim existingElements As EFunktionenRow() = Me.Where(Function(efk) efk.IsValid _
                            AndAlso Not efk.IsXEGruppenIDNull _
                            AndAlso (efk.XEGruppenID = eKey.ID) _
                            AndAlso (efk.YESchliessungenID = eLock.ID)).ToArray
            
            'Delete all other function rows: to make sure not other row for the same combinaisons exists
            Me.DeleteAllExplicitFunctions(eKey, eLock)
            
            'No function row is defined
            If (existingElements.Length = 0) Then
                
                'CASE 1: NEW FUNCTION IS NONE AND Electronic cylinder IS NOT in Cylindergroup (SO DO NOTHING)
                If (((newFunction = EFunction.None) And (Not eLock.IsInCylinderGroup))) Then
                    Return False
                End If
                
                'CASE 2: NEW FUNCTION IS NOT NONE (SAVE FUNCTION ROW)
                Me.AddNewEFunctionRow(eKey, eLock, newFunction)
                Return True
                
                'A function row is already existing
            End If
            
            Dim existingFunction As EFunktionenRow = existingElements(0)
            
            'CASE 4: DELETE FUNCTION - because new function is NONE and Electronic cylinder is not in Cylindergroup
            If (((newFunction = EFunction.None) And (Not eLock.IsInCylinderGroup))) Then
                
                existingFunction.SaveDelete()
                Return True
                
                'Changes (without deleting)
            End If
            
            Dim existingFunctionSAC As Boolean = existingFunction.SchliesstAussen
            existingFunction.SchliesstAussen = ((newFunction And EFunction.Outside) = EFunction.Outside)
            Dim wasChanged As Boolean = (existingFunction.SchliesstAussen <> existingFunctionSAC)
            
            Dim existingFunctionSIC As Boolean = existingFunction.SchliesstInnen
            existingFunction.SchliesstInnen = ((newFunction And EFunction.Inside) = EFunction.Inside)
            Return (wasChanged OrElse (existingFunction.SchliesstInnen <> existingFunctionSIC))
            
        End Function
        
        ''' <summary>
        ''' Löscht alle expliziten Funktionen der Schließungen der Gruppe auf der angegebenen Schließung.
        ''' </summary>
        Private Sub DeleteAllExplicitFunctions(ByVal eGroup As EGruppenRow, ByVal eClosure As ESchliessungenRow)
            Logging.Helper.ValidationHelper.CheckObjectIsNotNull(eGroup, "eGroup")
            Logging.Helper.ValidationHelper.CheckObjectIsNotNull(eClosure, "eClosure")
            
            For Each eKey As ESchliessungenRow In eGroup.GetESchliessungenRows()
                DeleteRows(Me.Where(Function(ef) ef.IsValid _
                            AndAlso Not ef.IsXESchlissungenIDNull _
                            AndAlso (ef.XESchlissungenID = eKey.ID) _
                            AndAlso (ef.YESchliessungenID = eClosure.ID)).ToArray)
            Next
        End Sub
        
        ''' <summary>
        ''' Löscht alle expliziten Funktionen für die Zylindergruppe der Pseudoposition.
        ''' </summary>
        ''' <returns>Returns false if eLock is not a cylinder group pseudo position else true</returns>
        Public Function DeleteAllExplicitFunctionsForCylindergroup(ByVal eKey As ESchliessungenRow, ByVal eGrp As EGruppenRow, ByVal eLock As ESchliessungenRow) As Boolean
            
            If ((IsNothing(eLock) OrElse eLock.IsEGruppenIDNull) OrElse (Not eLock.IsEGruppenPseudoPosition)) Then
                Return False
            End If
            
            If (IsNothing(eKey) And Not IsNothing(eGrp)) Then
                For Each eK As ESchliessungenRow In eGrp.GetESchliessungenRows.Where(Function(es) es.IsValid)
                    DeleteAllExplicitFunctionsForCylindergroup(eK, Nothing, eLock)
                Next
            End If
            
            For Each eLockClosure As ESchliessungenRow In MyDataSet.ESchliessungen.Where(Function(es) es.IsValid _
                        AndAlso (Not (es.ID = eLock.ID)) _
                        AndAlso Not es.IsEGruppenIDNull _
                        AndAlso (es.EGruppenID = eLock.EGruppenRow.ID))
                Dim curELockId As Guid = eLockClosure.ID
                If Not IsNothing(eKey) Then
                    DeleteRows(Me.Where(Function(ef) _
                                    ef.IsValid _
                                    AndAlso Not ef.IsXESchlissungenIDNull _
                                        AndAlso ((ef.XESchlissungenID = eKey.ID) _
                                    AndAlso (ef.YESchliessungenID = curELockId))).ToArray)
                End If
                If Not IsNothing(eGrp) Then
                    DeleteRows(Me.Where(Function(ef) _
                                    ef.IsValid _
                                    AndAlso Not ef.IsXEGruppenIDNull _
                                        AndAlso ((ef.XEGruppenID = eGrp.ID) _
                                    AndAlso (ef.YESchliessungenID = curELockId))).ToArray)
                End If
            Next
            Return True
            
        End Function
        
        Public Function DeleteAllRedundantEFunctions() As Integer
            Dim hasCylinderGroups As Boolean = MyDataSet.HasCylinderGroups
            Dim eFktRows As EFunktionenRow() = Me.Where(Function(efktRow) _
                        efktRow.IsValid _
                            AndAlso (Not (efktRow.IsXEGruppenIDNull) OrElse  _
                        ((efktRow.XESchlissungenID <> efktRow.YESchliessungenID) AndAlso  _
                        (((hasCylinderGroups = True) OrElse  _
                        (Not ((efktRow.ESchliessungenRowByFK_ESchliessungen_XESchliessungenID.ESchliessungsArt <> ECylinderType.E) OrElse  _
                        (efktRow.ESchliessungenRowByFK_ESchliessungen_YESchliessungenID.ESchliessungsArt = ECylinderType.M)))))))).ToArray
            Dim nrOfDeletedRows = eFktRows.Length
            DeleteRows(eFktRows)
            Return nrOfDeletedRows
        End Function
        
        Public Shared Function GetNextElectronicFunction(ByVal cylinderType As ECylinderType, ByVal oldFunction As EFunction) As EFunction
            Dim newFunction As EFunction = EFunction.None
            Select Case cylinderType
                Case ECylinderType.MM, ECylinderType.M
                    Throw New Exceptions.UserInformationException(Localisation.Properties.Resources.Matrix_NoElectronicPosition)
                Case ECylinderType.ME
                    If (oldFunction = 0) Then
                        newFunction = EFunction.Outside
                    Else
                        newFunction = EFunction.None
                    End If
                Case ECylinderType.EM, ECylinderType.E
                    If (oldFunction = 0) Then
                        newFunction = EFunction.Inside
                    Else
                        newFunction = EFunction.None
                    End If
                Case ECylinderType.EE
                    Select Case oldFunction
                        Case EFunction.Both
                            newFunction = EFunction.Outside
                        Case EFunction.Outside
                            newFunction = EFunction.Inside
                        Case EFunction.Inside
                            newFunction = EFunction.None
                        Case EFunction.None
                            newFunction = EFunction.Both
                    End Select
            End Select
            Return newFunction
        End Function
    End Class
    
End Class
