''' <summary>
''' The functions matrix's macro (the matrix view's macro box) sets and removes key/lock functions
''' through OrderManager.SetFunktionenByMacro.
''' </summary>
Public Class FunctionsMatrixTests

    ''' <summary>
    ''' Built once, when the class is first used, so every test shares this order manager; each test
    ''' still builds its own data set.
    ''' </summary>
    Private Shared ReadOnly Manager As OrderManager = CreateManager()

    Private Shared Function CreateManager() As OrderManager
        ' The order manager works on the order in memory here; no database is opened.
        InfoManager.Configure("Data Source=127.0.0.1;Initial Catalog=CyriVik2;User ID=none;Password=none", 1)
        Return InfoManager.Current.OrderManager
    End Function

    ''' <summary>
    ''' Builds an order with one head row, one installation, one closure kind and count closures at
    ''' positions 1 to count, all of that kind; constraint checking is off, so rows without the
    ''' related data of a full order are accepted.
    ''' </summary>
    Private Shared Function OrderWithClosures(count As Integer) As DsAuftrag
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(AuftragsArt.Nachbestellung, "n")
        Dim anlage = ds.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        ' The closure kind of a main key, as the installer's static data holds it.
        Dim art = ds.SchliessungsArt.NewSchliessungsArtRow()
        art.ID = "HS"
        art.Bezeichnung = "Main key"
        art.Verwendung = CInt(SchliessungsArtVerwendung.KeyAndLock)
        ds.SchliessungsArt.AddSchliessungsArtRow(art)
        ' Positions run from 1, so OrderWithClosures(4) gives closures 1, 2, 3 and 4, which the
        ' tests look up by the position's text.
        For spos = 1 To count
            ds.Schliessungen.AddNewSchliessungenRow(anlage.ID, spos, Nothing, Nothing, "HS", "N")
        Next
        Return ds
    End Function

    ''' <summary>The functions matrix of the closures, each ordered by a position of its own.</summary>
    Private Shared Function BoundMatrix(ds As DsAuftrag) As FunctionsMatrix.MatrixView
        ' Each closure is linked to a position row of the order's head before the matrix is bound
        ' to both views.
        For Each closure In ds.Schliessungen
            ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N").SchliessungenID = closure.ID
        Next
        Dim matrix As New FunctionsMatrix.MatrixView(InfoManager.Current, Drawing.Brushes.Black, Drawing.Brushes.Gray, False)
        matrix.DataBind(New DataView(ds.Schliessungen), New DataView(ds.Positionen), False)
        Return matrix
    End Function

    ''' <summary>
    ''' Direction matters: Closes(ds, 1, 2) needs a valid function row with closure 1 as X (key) and
    ''' closure 2 as Y (lock), so it can be true while Closes(ds, 2, 1) is false.
    ''' </summary>
    Private Shared Function Closes(ds As DsAuftrag, key As Integer, lock As Integer) As Boolean
        Dim keyClosure = ds.Schliessungen.GetSchliessungBySPos(key.ToString)
        Dim lockClosure = ds.Schliessungen.GetSchliessungBySPos(lock.ToString)
        Return ds.Funktionen.Any(Function(f) f.IsValid AndAlso f.XSchlID = keyClosure.ID AndAlso f.YSchlID = lockClosure.ID)
    End Function

    <Fact>
    Public Sub MacroSetsARangeOfFunctionsAndRemovesOne()
        Dim ds = OrderWithClosures(4)
        Dim message As String = Nothing

        ' "1S2-4" sets key 1 on the locks 2 through 4, giving the three functions 1→2, 1→3 and 1→4
        ' and none in the other direction.
        Assert.True(Manager.SetFunktionenByMacro(ds, "1S2-4", message))
        Assert.True(Closes(ds, 1, 2) AndAlso Closes(ds, 1, 3) AndAlso Closes(ds, 1, 4))
        Assert.False(Closes(ds, 2, 1))

        ' "1N3" removes only 1→3, leaves 1→2 and 1→4 in place and reports nothing in the message.
        Assert.True(Manager.SetFunktionenByMacro(ds, "1N3", message))
        Assert.False(Closes(ds, 1, 3))
        Assert.True(Closes(ds, 1, 2) AndAlso Closes(ds, 1, 4))
        Assert.True(String.IsNullOrWhiteSpace(message))
    End Sub

    <Fact>
    Public Sub MacroNamesMissingPositionsAndRejectsAStringWithoutOperator()
        Dim ds = OrderWithClosures(2)
        Dim message As String = Nothing

        ' With only closures 1 and 2, "1S2,9" still returns True and sets 1→2, and the message
        ' names position 9 as not available.
        Assert.True(Manager.SetFunktionenByMacro(ds, "1S2,9", message))
        Assert.True(Closes(ds, 1, 2))
        Assert.Contains(String.Format(Res.Matrix_SPosNotAvailable, "9"), message)

        ' A string with no operator, and an empty one, return False.
        Assert.False(Manager.SetFunktionenByMacro(ds, "12", message))
        Assert.False(Manager.SetFunktionenByMacro(ds, "", message))
    End Sub

    <Fact>
    Public Sub ClickingACellTogglesTheFunctionOfItsKeyAndLockUnlessTheMatrixIsReadOnly()
        Dim ds = OrderWithClosures(2)
        Dim first = ds.Schliessungen.GetSchliessungBySPos("1")
        Dim matrix = BoundMatrix(ds)
        Dim notes As New List(Of String)
        AddHandler matrix.Notification, Sub(sender, e) notes.Add(e.Notification)
        Dim column = matrix.FindRootColumn(first)
        ' Rows follow the closures' order from 0, so row 1 belongs to closure 2.
        Dim rowOfSecond = 1

        ' A click that changes a function returns a non-empty result, and the check accepts either
        ' direction.
        Assert.False(column.ProcessCellClick(rowOfSecond).IsEmpty)
        Assert.True(Closes(ds, 1, 2) OrElse Closes(ds, 2, 1))

        ' While read-only, a click returns an empty result, raises the read-only notification and
        ' leaves the function in place; the next click after that toggles it off.
        matrix.IsReadOnly = True
        Assert.True(column.ProcessCellClick(rowOfSecond).IsEmpty)
        Assert.Contains(Res.Matrix_IsReadOnly, notes)
        Assert.True(Closes(ds, 1, 2) OrElse Closes(ds, 2, 1))

        matrix.IsReadOnly = False
        Assert.False(column.ProcessCellClick(rowOfSecond).IsEmpty)
        Assert.False(Closes(ds, 1, 2) OrElse Closes(ds, 2, 1))
    End Sub

    <Fact>
    Public Sub ALockColumnMarksTheRowOfItsKeyAndNotItsOwnRow()
        Dim ds = OrderWithClosures(2)
        Dim second = ds.Schliessungen.GetSchliessungBySPos("2")
        Dim matrix = BoundMatrix(ds)
        Dim lockColumn = matrix.FindRootColumn(second)
        Dim rowOfFirst = 0

        ' Closure 1 opens closure 2: the lock column of 2 shows the function's kind in the row of 1 only.
        Assert.False(lockColumn.ProcessCellClick(rowOfFirst).IsEmpty)
        Assert.True(Closes(ds, 1, 2))
        Dim kind = ds.Funktionen.Single(Function(f) f.IsValid).SchliessungsArtID
        ' One entry per row: the first character of the function's kind in closure 1's row, and
        ' Nothing in the lock's own row.
        Assert.Equal({kind.Chars(0), Nothing}, lockColumn.GetMechanicalFunctions())
    End Sub

    <Fact>
    Public Sub TheElectronicKeyCountOfAClosureStaysWhenItsKeyIsRefreshed()
        Dim ds = OrderWithClosures(1)
        Dim closure = ds.Schliessungen.GetSchliessungBySPos("1")
        ' The key is put in a group through EGruppenID before the matrix is bound.
        Dim group = ds.AddNewEGruppenRow(closure, "Staff")
        Dim key = ds.ESchliessungen.AddNewESchliessungenRow(closure, "", ESchliessungsArt.Key, ECylinderType.None, "Key 1")
        key.EGruppenID = group.ID
        ' The electronic key is ordered by a position of its own.
        Dim pos = ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N")
        pos.SchliessungenID = closure.ID
        pos.ESchliessungenID = key.ID

        Dim matrix As New FunctionsMatrix.MatrixView(InfoManager.Current, Drawing.Brushes.Black, Drawing.Brushes.Gray, False)
        matrix.DataBind(New DataView(ds.Schliessungen), New DataView(ds.Positionen), True)
        Dim column = matrix.FindRootColumn(closure)
        ' The closure's column has a single child, which holds the key's column as its single
        ' child.
        Dim keyColumn = column.ChildColumns.Single().ChildColumns.Single()
        Assert.Equal(1, column.KeyCountElektronik)

        ' A function set or a cell click on the key's column refreshes that column alone.
        keyColumn.RefreshData()
        keyColumn.RefreshData()
        Assert.Equal(1, column.KeyCountElektronik)
        ' Refreshing the closure's column counts its keys anew.
        column.RefreshData()
        Assert.Equal(1, column.KeyCountElektronik)
    End Sub

End Class
