Imports PRIDARIX.CyriVik.Common.Exceptions
Imports PRIDARIX.CyriVik.Common.Logging.Helper
Imports PRIDARIX.CyriVik.Localisation

Partial Class DsAuftrag
	Partial Class FunktionenDataTable

		Public ReadOnly Property MyDataSet As DsAuftrag
			Get
				Return CType(Me.DataSet, DsAuftrag)
			End Get
		End Property

		''' <summary>
		''' Gets the exactly one function row by its key and lock IDs. If the matching function row can be found it will be returned. Otherwise Nothing ist returned.
		''' </summary>
		''' <param name="xSchlId">The key's ID.</param>
		''' <param name="ySchliessungId"> The lock's ID.</param>
		''' <returns>Null if no (valid) function row can be found otherwise the matching function row.</returns>
		''' <exception cref="System.InvalidOperationException">If more than one matching function row can be found.</exception>
		Public Overloads Function GetFunktionenRow(xSchlId As Guid, ySchliessungId As Guid) As FunktionenRow
			' SingleOrDefault throws if more than one valid row matches the pair. Rows that are
			' not valid are ignored, so a pair may still have such rows beside the one returned.
			Return Me.SingleOrDefault(Function(f) f.IsValid AndAlso ((f.XSchlID = xSchlId) AndAlso (f.YSchlID = ySchliessungId)))
		End Function

		''' <summary>
		''' Throws UserInformationException when the key may not close the lock. Callers rely on the
		''' exception, not on the returned value.
		''' </summary>
		Public Function CheckKeyLockCombination(ByVal key As SchliessungenRow, ByVal [lock] As SchliessungenRow) As Boolean
			ValidationHelper.CheckObjectIsNotNull(key, "key")
			ValidationHelper.CheckObjectIsNotNull([lock], "lock")

			If Not (key.IsValid() AndAlso [lock].IsValid()) Then
				Throw New InvalidExpressionException("Deleted and detached rows cannot be modified.")
			End If
			If key.IsSPosNull OrElse [lock].IsSPosNull Then
				Throw New UserInformationException(Properties.Resources.Matrix_NoSPosSet)
			End If
			If key.IsSchliessungsArtIDNull OrElse [lock].IsSchliessungsArtIDNull Then
				Throw New UserInformationException(Properties.Resources.Matrix_UnknownLockingType)
			End If
			'''' Ein Schließzylinder kann nicht analog einen Gruppenschlüssel schliessen.
			If [lock].IsGruppenschluessel Then Throw New UserInformationException(Properties.Resources.Matrix_ClosureClosesGroupKey)
			' Not (x <> 2) means the lock's SchliessungsArtVerwendung is 2. Only a group key may
			' close such a lock when the lock is a different row.
			If (Not (key.ID = [lock].ID)) AndAlso ((Not ([lock].SchliessungsArtVerwendung <> 2)) AndAlso Not key.IsGruppenschluessel) Then
				Throw New UserInformationException(Properties.Resources.Matrix_ClosureClosesIClosure)
			End If

			If key.IsExisting AndAlso [lock].IsExisting Then
				Throw New UserInformationException(Properties.Resources.Matrix_NoNewClosure)
			End If

		End Function


		Public Function CreateMechFunction(ByVal key As SchliessungenRow, ByVal [lock] As SchliessungenRow, ByVal funcs As FunktionenRow) As Boolean
			If funcs Is Nothing Then
				funcs = Me.GetFunktionenRow(key.ID, [lock].ID)
			End If
			' An existing function, passed in or found, counts as success, so no second row is
			' added for the same pair.
			If Not funcs Is Nothing Then
				Return True
			End If

			If key.ID = [lock].ID Then
				' The key's own SchliessungsArtID is stored as given, so it must be Z or M, or
				' AddNewFunktionenRow throws.
				If key.SchliessungsArtVerwendung = 4 Then
					Me.AddNewFunktionenRow(key.ID, [lock].ID, key.SchliessungsArtID)
					Return False
				End If
				Return key.CreateZorMFunction(True)
			Else
				If key.IsGruppenschluessel Then
					Me.AddNewFunktionenRow(key.ID, [lock].ID, "X")
					' A CG lock spreads the group key's X to the other cylinders of its group.
					If Not ([lock].IsAuftragskennzeichenIDNull) AndAlso ([lock].AuftragskennzeichenID = "CG") Then
						Me.SetMechFunctionsForCylindergroup(key.ID, [lock].ID)
					End If
				Else
					Me.AddNewFunktionenRow(key.ID, [lock].ID, "I")
					' Once a key closes another lock, its type changes from E to I.
					If (key.SchliessungsArtID = "E") Then
						key.SchliessungsArtID = "I"
					End If
					[lock].SetMtoZclosureIfNeeded()
				End If
				Return True
			End If

		End Function

		''' <summary>
		''' Creates a new function row given by the both parameters and and adds this function to this functions matrix.
		''' </summary>
		''' <param name="xSchlId">The function's key.</param>
		''' <param name="ySchlId">The function's lock.</param>
		''' <param name="schliessungsArtId">The type of functions.</param>
		''' <returns>The created function row.</returns>
		Public Function AddNewFunktionenRow(xSchlId As Guid, ySchlId As Guid, schliessungsArtId As String) As FunktionenRow
			' Entries where key and lock are the same row may only be Z or M. Every other type
			' throws here.
			If (xSchlId = ySchlId) AndAlso Not {"Z", "M"}.Contains(schliessungsArtId) Then
				Throw New CyriVikException(Properties.Resources.Matrix_FunctionNotPossible)
			End If

			Dim newFunc As FunktionenRow = Me.NewFunktionenRow()

			newFunc.ID = Guid.NewGuid()
			newFunc.SchliessungsArtID = schliessungsArtId
			newFunc.XSchlID = xSchlId
			newFunc.YSchlID = ySchlId
			Me.AddFunktionenRow(newFunc)

			Return newFunc
		End Function

		''' <summary>
		''' The Char is turned into a String so it can be compared with the String array.
		''' </summary>
		Public Shared Function IsFunctionValid(ByVal fName As Char) As Boolean
			Return {"Z", "M", "I", "X"}.Contains(CStr(fName))
		End Function

		''' <summary>
		''' Erstellt eine entsprechende Funktion im Schließanlagenplan
		''' </summary>
		''' <param name="key">Der Schlüssel für welchen die Funktion erstellt werden soll</param>
		''' <param name="lock">Die Schließung für welche die Funktion erstellt werden soll</param>
		Public Function SetMechFunction(key As SchliessungenRow, [lock] As SchliessungenRow) As Boolean

			If (Not (key.ID = [lock].ID)) AndAlso (([lock].SchliessungsArtVerwendung = 2) AndAlso Not key.IsGruppenschluessel) Then
				[lock].CreateZorMFunction( True)
			End If

			Me.CheckKeyLockCombination(key, [lock])
			Return Me.CreateMechFunction(key, [lock], Me.GetFunktionenRow(key.ID, [lock].ID))
		End Function


		''' <summary>
		''' Erstellt die Funktionskennzeichen (X) eines Gruppenschlüssels für die übrigen Schließzylinder einer Gruppe, wenn diese durch die
		''' Erstellung eines Schlüssels für einen bestimmten Schließzylinder für eine Gruppe (CG) benötigt werden.
		''' </summary>
		''' <param name="xSchlId">Das XSchlID für welches die benötigte Funktion berechnet werden soll.</param>
		''' <param name="ySchlId">Das YSchlID für welches die benötigte Funktion berechnet werden soll.</param>
		Private Function SetMechFunctionsForCylindergroup(xSchlId As Guid, ySchlId As Guid) As Boolean
			' Only Verso systems do this. AnlagenKopf needs at least one row.
			If Not Me.MyDataSet.AnlagenKopf(0).IsVerso Then
				Return False
			End If
			'''' gets the group of the current lock
			Dim lock = Me.MyDataSet.Schliessungen.FindByID(ySchlId).GetEGruppenRows.FirstOrDefault
			If lock Is Nothing Then
				Return False
			End If

			For Each es In Me.MyDataSet.ESchliessungen.
				Where(Function(e) (e.IsValid AndAlso Not (e.ID = ySchlId)) AndAlso
									   (Not e.IsEGruppenIDNull AndAlso (e.EGruppenID = lock.ID)))

				Dim cylinder = es.SchliessungenRow
				' Cylinders that already have a valid function with this key are skipped, so
				' repeated calls add no duplicates.
				If Not Me.Any(Function(ff) (ff.IsValid AndAlso (ff.XSchlID = xSchlId) AndAlso (ff.YSchlID = cylinder.ID))) Then
					Me.AddNewFunktionenRow(xSchlId, cylinder.ID, "X")
				End If
			Next

			Return True
		End Function
	End Class
End Class
