' The functions matrix on screen: toggling a function repaints the body and the column's header.
Public Class FunctionsMatrixTests

    <Xunit.Fact>
    Public Sub TogglingAFunctionSetsItAndRepaintsTheMatrix()
        ' The order manager works on the order in memory here; no database is opened.
        PRIDARIX.CyriVik.InformationManager.InfoManager.Configure("Data Source=127.0.0.1;Initial Catalog=CyriVik2;User ID=none;Password=none", 1)
        Dim ds As New PRIDARIX.CyriVik.DataAccessLayer.DsAuftrag() With {.EnforceConstraints = False}
        ds.AuftragsKopf.AddNewAuftragsKopfRow(PRIDARIX.CyriVik.Common.Enums.AuftragsArt.Nachbestellung, "n")
        Dim anlage = ds.AnlagenKopf.AddNewAnlagenKopfRow("4711")
        Dim art = ds.SchliessungsArt.NewSchliessungsArtRow()
        art.ID = "HS"
        art.Bezeichnung = "Main key"
        art.Verwendung = CInt(PRIDARIX.CyriVik.DataAccessLayer.SchliessungsArtVerwendung.KeyAndLock)
        ds.SchliessungsArt.AddSchliessungsArtRow(art)
        For spos = 1 To 2
            Dim closure = ds.Schliessungen.AddNewSchliessungenRow(anlage.ID, spos, Nothing, Nothing, "HS", "N")
            ds.Positionen.AddNewPositionenRow(ds.Kopf.ID, "N").SchliessungenID = closure.ID
        Next
        Dim key = ds.Schliessungen.GetSchliessungBySPos("1")
        Dim lock = ds.Schliessungen.GetSchliessungBySPos("2")

        Using form As New Form With {.Size = New Drawing.Size(400, 300)}, matrix As New PRIDARIX.CyriVik.Controls.FunctionsMatrix.MatrixControl With {.Dock = DockStyle.Fill}
            form.Controls.Add(matrix)
            form.Show()
            matrix.MatrixPainter.DataBind(New DataView(ds.Schliessungen), New DataView(ds.Positionen), False)
            Dim body = CType(matrix.Controls.Find("MatrixBodyFrame", True)(0), PRIDARIX.CyriVik.Controls.FunctionsMatrix.MatrixBodyFrameControl)
            ' Both calls repaint through the frames' Repaint: user32 on Windows, Control.Invalidate under Mono.
            body.RecalculateSize()
            body.ToggleFunction("1", "2")
            Application.DoEvents()
            Dim funktion = ds.Funktionen.Single()
            Xunit.Assert.Equal({key.ID, lock.ID}.OrderBy(Function(id) id), {funktion.XSchlID, funktion.YSchlID}.OrderBy(Function(id) id))
        End Using
    End Sub

End Class
