' Works out which documents can be printed for an order and prepares expansion orders for
' printing. GetPrintTasksForMatrixOrders starts with the order-head flag and ORs in one flag per
' private check that passes. Each check reads the order's first head row, its position rows and
' the technology passed in. PrepareOrderForPrint changes the order itself, but only for matrix
' expansion orders.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Partial Public Module PrintSetUp

    ''' <summary>
    '''Daten für Pseudopositionen und PseudoSchließung einfügen
    ''' </summary>
    ''' <param name="order"></param>
    ''' <remarks></remarks>
    Public Sub PrepareOrderForPrint(ByVal order As DsAuftrag)
        ' Only the first head row decides whether the order is an expansion; other order types are
        ' left unchanged.
        If order.AuftragsKopf(0).AuftragsArt = Enums.AuftragsArt.MatrixErweiterung Then
            'Erzeuge vor Erweiterungen die Schluesselliste 
            order.DeleteUnusedDataInErw()
            order.CreatePositionenForNotVisibleISchliessungenInErw()
        End If
    End Sub

    ''' <summary>
    ''' Tasks fuer PrintManager, gibt zurück, welche druckk dokumente gedruckt werden können
    ''' </summary>
    ''' <param name="order"></param>
    ''' <param name="tech"></param>
    ''' <returns> </returns>
    ''' <remarks></remarks>
    Public Function GetPrintTasksForMatrixOrders(ByVal order As DsAuftrag, ByVal tech As Enums.Technologie) As PrintManager.PrintTasks
        ' The order head is always included, so the result is never an empty flag set.
        Dim task As PrintManager.PrintTasks = PrintManager.PrintTasks.orderhead
        If IsMasterkeylistToPrint(order, tech) Then
            task = task Or PrintManager.PrintTasks.masterkeylist
        End If

        ' The four matrix documents are only considered for order types with a function matrix,
        ' plus matrix reorders and matrix copies.
        If (order.AuftragsKopf(0).AuftragsArt.HasFunctionMatrix OrElse {Enums.AuftragsArt.MatrixNachbestellung, Enums.AuftragsArt.MatrixKopie}.Contains(order.AuftragsKopf(0).AuftragsArt)) Then
            If IsMChartToPrint(order, tech) Then
                task = task Or PrintManager.PrintTasks.mchart
            End If
            If IsPositionListToPrint(order, tech) Then
                task = task Or PrintManager.PrintTasks.positionlist
            End If
            If IsEKeylistToPrint(order, tech) Then
                task = task Or PrintManager.PrintTasks.ekeys
            End If
            If IsProductsummaryToPrint(order, tech) Then
                task = task Or PrintManager.PrintTasks.productsummary
            End If
        End If

        ' The function chart does not depend on the matrix branch; it needs a function-article
        ' order that contains technical values.
        If order.AuftragsKopf(0).AuftragsArt = Enums.AuftragsArt.FunktionsArtikel AndAlso order.ContainsTechValues Then
            task = task Or PrintManager.PrintTasks.functionchart
        End If
        Return task
    End Function

    ''' <summary>
    '''checks if Masterkeylist should be printed
    ''' </summary>
    ''' <param name="order"></param>
    ''' <param name="tech"></param>
    ''' <returns></returns>
    ''' <remarks>Draws are excluded.
    ''' </remarks>
    Private Function IsMasterkeylistToPrint(ByVal order As DsAuftrag, ByVal tech As Enums.Technologie) As Boolean
        Dim res As Boolean = False

        ' With no position rows the result is false, which the query below would also give.
        If order.Positionen.Rows.Count = 0 Then
            res = False
        ElseIf tech = Enums.Technologie.Drawn And order.AuftragsKopf(0).AuftragsArt = Enums.AuftragsArt.Ersatzschliessungen Then
            res = False
        Else
            ' True if any valid position has no ESchliessungenID and PositionenArt 1.
            res = order.Positionen.Where(Function(r As DsAuftrag.PositionenRow) r.IsValid AndAlso r.IsESchliessungenIDNull()).Any(Function(drPos As DsAuftrag.PositionenRow) drPos.PositionenArt = 1)
        End If

        Return res
    End Function

    ''' <summary>
    '''checks if EKeylist should be printed
    ''' </summary>
    ''' <param name="order"></param>
    ''' <param name="tech"></param>
    ''' <returns></returns>
    ''' <remarks>Draws are excluded.
    ''' </remarks>
    Private Function IsEKeylistToPrint(ByVal order As DsAuftrag, ByVal tech As Enums.Technologie) As Boolean
        If tech = Enums.Technologie.Drawn And order.AuftragsKopf(0).AuftragsArt = Enums.AuftragsArt.Ersatzschliessungen Then
            Return False
        Else
            ' Mirrors the master key check: a valid position must have an ESchliessungenID and
            ' PositionenArt 2.
            Return order.Positionen.Where(Function(r As DsAuftrag.PositionenRow) r.IsValid AndAlso Not r.IsESchliessungenIDNull()).Any(Function(drPos As DsAuftrag.PositionenRow) drPos.PositionenArt = 2)
        End If

    End Function


    ''' <summary>
    '''checks if MChart should be printed
    ''' </summary>
    ''' <param name="order"></param>
    ''' <param name="tech"></param>
    ''' <returns></returns>
    ''' <remarks>Draws are excluded.
    ''' </remarks>
    Private Function IsMChartToPrint(ByVal order As DsAuftrag, ByVal tech As Enums.Technologie) As Boolean
        Dim res As Boolean = False

        ' The chart needs function rows, position rows, an order type with a function matrix and a
        ' technology other than Drawn.
        If order.Funktionen.Rows.Count = 0 Then
            res = False
        ElseIf order.Positionen.Rows.Count = 0 Then
            res = False
            'Cylinder Cut Order without Mchart
        ElseIf Not order.Kopf.AuftragsArt.HasFunctionMatrix Then
            res = False
        ElseIf tech = Enums.Technologie.Drawn Then
            res = False
        Else
            Dim countPos As Integer = 0
            ' Only valid positions with PositionenArt 0 are counted. A second such position makes
            ' the result true at once; a lone one must carry content of its own.
            For Each drPos As DsAuftrag.PositionenRow In order.Positionen.Where(Function(r As DsAuftrag.PositionenRow) r.IsValid AndAlso r.PositionenArt = 0)
                countPos = countPos + 1
                If countPos > 1 Then
                    res = True
                    Exit For
                Else
                    ' A lone position qualifies through a quantity, a description or article
                    ' number, or a closure ID. With both quantities 0 and empty texts but a
                    ' SchliessungenID set, SDeltaP gives false and any other technology gives
                    ' true.
                    If drPos.AnzahlZ + drPos.AnzahlS > 0 Then
                        res = True
                        Exit For
                    ElseIf drPos.Bezeichnung1.Length > 0 Or drPos.Bezeichnung2.Length > 0 Or drPos.ArtikelNr.Length > 0 Then
                        res = True
                        Exit For
                    ElseIf tech <> Enums.Technologie.SDeltaP Then
                        If Not drPos.IsSchliessungenIDNull Then
                            res = True
                            Exit For

                        ElseIf Not drPos.IsESchliessungenIDNull Then
                            res = True
                            Exit For
                        End If
                    End If
                End If
            Next

        End If
        ' If no valid PositionenArt 0 position exists, res stays False.
        Return res
    End Function

End Module
