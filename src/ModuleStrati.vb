' Keeps a set of polygons (strati), one falda polyline and a list of segment points in shared
' module-level arrays, and edits and queries them. Each strato's vertices are stored column-wise
' in gp_xistra/gp_yistra(vertex, strato), with gp_punstr holding the count and a matching name and
' terrain slot. The entry at index gp_punstr mirrors vertex 0, which is why the copy and shift
' loops run to gp_punstr inclusive. New polygons are cleaned and snapped to existing vertices
' before storage, so sides that strati share have bit-identical coordinates; AggiungiPuntoStrati
' depends on this, because it finds shared sides by exact equality. Limits are 50 strati and 200
' points per strato.
Imports OmniaIS

Partial Public Module ModuleStrati

    ''' <summary>
    ''' Validates a candidate polygon and appends it as the last strato. The polygon object itself
    ''' is modified: duplicates are removed, vertices are snapped and inserted, and it is
    ''' reoriented. Returns False with an optional message box when the limit is reached or fewer
    ''' than 3 distinct vertices remain. The other checks only run when there is room for another
    ''' strato.
    ''' </summary>
    Public Function AggiungiStrato(polst As G2dPoligono, msg As Boolean) As Boolean

        If (gp_numstra >= 50) Then
            If msg Then MessageBox.Show("Raggiunto il numero massimo di strati", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        'elimina vertici consecutivi uguali
        polst.EliminaVerticiConsecutiviUguali(0.002)

        'controlla se rimasti 3 vertici
        If polst.NumVertici < 3 Then
            If msg Then MessageBox.Show("Servono almeno 3 punti distinti per" & vbCrLf & "definire uno strato.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'aggiunge eventuali punti notevoli
        AggiungiPuntiNotevoli(polst)

        ' Strati added here are stored with the same orientation flag and start at the vertex
        ' chosen by VerticeSinSup. That gives them a consistent vertex order.
        polst.Antiorario = False

        Dim ipt As Integer = polst.VerticeSinSup()
        polst.CambiaIndiceIniziale(ipt)

        ' Passing the current count makes the overload append. For example, with 3 strati it
        ' raises the count to 4, copies slot 2 into slot 3 and clears slot 3's point count. The
        ' lines below then overwrite slot 3 (gp_numstra - 1).
        AggiungiStrato(gp_numstra)

        ' The count is set before the points are written, so ChiudiPolilineaStrato sees the final
        ' vertex count for this slot.
        gp_punstr(gp_numstra - 1) = polst.NumVertici
        For i As Integer = 0 To polst.NumVertici - 1
            gp_xistra(i, gp_numstra - 1) = polst.Vertice(i).x
            gp_yistra(i, gp_numstra - 1) = polst.Vertice(i).y
        Next

        'chiude la polilinea
        ChiudiPolilineaStrato(gp_numstra - 1)

        'inserisce il numero di terreno
        If gp_numter <= 1 Then
            gp_terstr(gp_numstra - 1) = 0
        Else
            ' Terrain indices cycle over the available terrains. For example, with gp_numter = 3
            ' the fifth strato gets (5 - 1) Mod 3 = 1. With zero or one terrain, every new strato
            ' gets 0.
            gp_terstr(gp_numstra - 1) = (gp_numstra - 1) Mod gp_numter
        End If

        ' The name uses the 1-based position, so the first strato is "Strato 1".
        gp_nomstr(gp_numstra - 1) = $"Strato {gp_numstra}"

        Return True

    End Function

    ''' <summary>
    ''' Opens a slot at index ind by raising the count and shifting strati ind onward up one place.
    ''' It leaves slot ind with zero points, and the caller must fill it. When ind equals the old
    ''' count, the loop runs once and only duplicates the previous strato into the new slot, which
    ''' the caller then overwrites.
    ''' </summary>
    Public Sub AggiungiStrato(ind As Integer)

        gp_numstra += 1
        If gp_numstra > 1 Then
            For istr = gp_numstra - 1 To ind Step -1
                gp_nomstr(istr) = gp_nomstr(istr - 1)
                gp_terstr(istr) = gp_terstr(istr - 1)
                gp_punstr(istr) = gp_punstr(istr - 1)
                ' The loop runs to gp_punstr inclusive, so the closing entry that mirrors vertex 0
                ' moves along with the vertices.
                For ipt = 0 To gp_punstr(istr)
                    gp_xistra(ipt, istr) = gp_xistra(ipt, istr - 1)
                    gp_yistra(ipt, istr) = gp_yistra(ipt, istr - 1)
                Next
            Next
        Else
            gp_numstra = 1
        End If
        ' This also clears the first strato when the count was zero; the Else branch only re-sets
        ' the count to 1.
        gp_punstr(ind) = 0

    End Sub

    ''' <summary>
    ''' Overwrites slot indes with name, terrain, count and all coordinates of slot inori, closing
    ''' entry included. The strato count does not change.
    ''' </summary>
    Public Sub CopiaStrato(inori As Integer, indes As Integer)

        gp_nomstr(indes) = gp_nomstr(inori)
        gp_terstr(indes) = gp_terstr(inori)
        gp_punstr(indes) = gp_punstr(inori)
        For ipt As Integer = 0 To gp_punstr(indes)
            gp_xistra(ipt, indes) = gp_xistra(ipt, inori)
            gp_yistra(ipt, indes) = gp_yistra(ipt, inori)
        Next

    End Sub

    ''' <summary>
    ''' Removes strato ind by shifting every later strato down one slot. For example, with 4 strati
    ''' and ind = 1, the count becomes 3 and slots 2 and 3 move to 1 and 2. The old last slot keeps
    ''' stale data beyond the count.
    ''' </summary>
    Public Sub EliminaStrato(ind As Integer)

        gp_numstra -= 1
        For i As Integer = ind To gp_numstra - 1
            gp_nomstr(i) = gp_nomstr(i + 1)
            gp_terstr(i) = gp_terstr(i + 1)
            gp_punstr(i) = gp_punstr(i + 1)
            For j As Integer = 0 To gp_punstr(i)
                gp_xistra(j, i) = gp_xistra(j, i + 1)
                gp_yistra(j, i) = gp_yistra(j, i + 1)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Translates every strato so that the point (xa, ya) reported by CalcolaLimiti lands on (xo,
    ''' yo). For example, xa = 10 and xo = 0 subtract 10 from every x. The closing entries shift
    ''' too, so closure is kept.
    ''' </summary>
    Public Sub ImpostaOrigineStrati(xo As Double, yo As Double)

        Dim xa, ya, xb, yb As Double

        CalcolaLimiti(xa, ya, xb, yb)
        ' When the point already matches the requested origin, nothing is moved.
        If xa <> xo OrElse ya <> yo Then
            For istr As Integer = 0 To gp_numstra - 1
                For ipt As Integer = 0 To gp_punstr(istr)
                    gp_xistra(ipt, istr) = gp_xistra(ipt, istr) - xa + xo
                    gp_yistra(ipt, istr) = gp_yistra(ipt, istr) - ya + yo
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Aligns a new polygon with the strati already stored. It first snaps close vertices, then
    ''' splits the polygon's sides where an existing vertex lies on them. It returns how many
    ''' vertices were inserted.
    ''' </summary>
    Public Function AggiungiPuntiNotevoli(polst As G2dPoligono) As Integer

        Dim d As Double
        Dim np As G2dPunto

        Dim dp As Double
        Dim ilato, ip1, ip2, num As Integer
        Dim d1, d2, dmin As Double

        ' Pass 1: any polygon vertex within 0.001 of a stored vertex takes that stored vertex's
        ' exact coordinates. Later exact-equality comparisons between strati rely on this.
        For ip = 0 To polst.NumVertici - 1
            For i = 0 To gp_numstra - 1
                For j = 0 To gp_punstr(i) - 1
                    np = New G2dPunto(gp_xistra(j, i), gp_yistra(j, i))
                    d = G2d.DistanzaPuntoPunto(polst.Vertice(ip), np)
                    If d <= 0.001 Then
                        polst.Vertice(ip) = np
                    End If
                Next
            Next
        Next

        num = 0
        Dim pt As G2dPunto
        ' Pass 2: each stored vertex is tested against the polygon as it grows. NumVertici is read
        ' again on every call, so points inserted earlier count for later tests.
        For i = 0 To gp_numstra - 1
            For j = 0 To gp_punstr(i) - 1
                pt = New G2dPunto(gp_xistra(j, i), gp_yistra(j, i))
                polst.LatoVicino(pt, ilato, dp)
                ' LatoVicino returns the squared distance in dp, so it is square-rooted before
                ' being compared with the 0.001 tolerance.
                dmin = Math.Sqrt(dp)
                If dmin <= 0.001 Then
                    ip1 = ilato
                    ' The Mod wraps the last side back to vertex 0. For example, with 5 vertices,
                    ' side 4 runs from vertex 4 to vertex 0.
                    ip2 = (ilato + 1) Mod polst.NumVertici
                    d1 = G2d.DistanzaPuntoPunto(polst.Vertice(ip1), pt)
                    ' A point is inserted only if it lies on a side and is more than 0.001 from
                    ' both of that side's ends. Points that pass 1 already made coincident with a
                    ' vertex are not duplicated.
                    If d1 > 0.001 Then
                        d2 = G2d.DistanzaPuntoPunto(polst.Vertice(ip2), pt)
                        If d2 > 0.001 Then
                            'inserisce il punto sul poligono dello strato
                            polst.Inserisci(pt, ip2)
                            num += 1
                        End If
                    End If
                End If
            Next
        Next

        ' AggiungiStrato ignores this count; only the changes to the polygon matter there.
        Return num

    End Function

    ''' <summary>
    ''' Inserts a vertex at position ipt of strato istr, then recloses the strato. Returns False
    ''' without changes when the strato already has 200 points.
    ''' </summary>
    Public Function AggiungiPuntoStrato(istr As Integer, ipt As Integer) As Boolean

        If gp_punstr(istr) >= 200 Then
            Return False
        End If

        gp_punstr(istr) += 1
        ' Shifts from the new last index down to ipt + 1, closing entry included. For example,
        ' with 4 points and ipt = 2, entries 4, 3 and 2 move to 5, 4 and 3, and the count becomes
        ' 5.
        For i = gp_punstr(istr) To ipt + 1 Step -1
            gp_xistra(i, istr) = gp_xistra(i - 1, istr)
            gp_yistra(i, istr) = gp_yistra(i - 1, istr)
        Next
        ' Only an index from 2 up to two below the new count takes the midpoint of its neighbours.
        ' Any other index, including 1, gets (0, 0). Callers in this module overwrite the
        ' coordinates straight after inserting.
        If ipt > 1 And ipt < gp_punstr(istr) - 1 Then
            gp_xistra(ipt, istr) = 0.5 * (gp_xistra(ipt - 1, istr) + gp_xistra(ipt + 1, istr))
            gp_yistra(ipt, istr) = 0.5 * (gp_yistra(ipt - 1, istr) + gp_yistra(ipt + 1, istr))
        Else
            gp_xistra(ipt, istr) = 0
            gp_yistra(ipt, istr) = 0
            ' When the new vertex is vertex 0, the closing entry is zeroed too, so it still
            ' matches vertex 0.
            If ipt = 0 Then
                gp_xistra(gp_punstr(istr), istr) = 0
                gp_yistra(gp_punstr(istr), istr) = 0
            End If
        End If

        ChiudiPolilineaStrato(istr)

        Return True

    End Function

    ''' <summary>
    ''' Stores a polygon as the single falda, replacing any previous one. It uses the same duplicate
    ''' removal, 3-vertex check and orientation normalisation as AggiungiStrato. It skips snapping,
    ''' has no count limit, and always returns True once 3 vertices remain.
    ''' </summary>
    Public Function AggiungiFalda(polfa As G2dPoligono, msg As Boolean) As Boolean

        'elimina vertici consecutivi uguali
        polfa.EliminaVerticiConsecutiviUguali(0.002)

        'controlla se rimasti 3 vertici
        If polfa.NumVertici < 3 Then
            If msg Then MessageBox.Show("Servono almeno 3 punti distinti per" & vbCrLf & "definire una falda.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        polfa.Antiorario = False

        Dim ipt As Integer = polfa.VerticeSinSup()
        polfa.CambiaIndiceIniziale(ipt)

        ' Because gp_npfalda is overwritten, a falda with fewer vertices than the old one leaves
        ' stale entries beyond the new count.
        gp_npfalda = polfa.NumVertici
        For i As Integer = 0 To gp_npfalda - 1
            gp_xfalda(i) = polfa.Vertice(i).x
            gp_yfalda(i) = polfa.Vertice(i).y
        Next

        'chiude la polilinea
        ChiudiPolilineaFalda()

        Return True

    End Function

    ''' <summary>
    ''' Falda version of AggiungiPuntoStrato, with the same shift and midpoint-or-zero rule. It has
    ''' no capacity check and does not call ChiudiPolilineaFalda afterwards.
    ''' </summary>
    Public Sub AggiungiPuntoFalda(ipt As Integer)

        gp_npfalda += 1
        For i = gp_npfalda To ipt + 1 Step -1
            gp_xfalda(i) = gp_xfalda(i - 1)
            gp_yfalda(i) = gp_yfalda(i - 1)
        Next
        If ipt > 1 And ipt < gp_npfalda - 1 Then
            gp_xfalda(ipt) = 0.5 * (gp_xfalda(ipt - 1) + gp_xfalda(ipt + 1))
            gp_yfalda(ipt) = 0.5 * (gp_yfalda(ipt - 1) + gp_yfalda(ipt + 1))
        Else
            gp_xfalda(ipt) = 0
            gp_yfalda(ipt) = 0
            If ipt = 0 Then
                gp_xfalda(gp_npfalda) = 0
                gp_yfalda(gp_npfalda) = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes vertex ipt by shifting entries ipt + 1 through gp_npfalda + 1 down one place, then
    ''' lowers the count. Unlike EliminaPuntoStrato, it does not reset the closing entry when vertex
    ''' 0 is removed.
    ''' </summary>
    Public Sub EliminaPuntoFalda(ipt As Integer)

        For i = ipt To gp_npfalda
            gp_xfalda(i) = gp_xfalda(i + 1)
            gp_yfalda(i) = gp_yfalda(i + 1)
        Next

        gp_npfalda -= 1

    End Sub

    ''' <summary>
    ''' Segment-list counterpart of AggiungiPuntoFalda, working on gp_segmex/gp_segmey and gp_segnum
    ''' with the same shift and midpoint-or-zero rule.
    ''' </summary>
    Public Sub AggiungiPuntoSegmento(ipt As Integer)

        gp_segnum += 1
        For i = gp_segnum To ipt + 1 Step -1
            gp_segmex(i) = gp_segmex(i - 1)
            gp_segmey(i) = gp_segmey(i - 1)
        Next
        If ipt > 1 And ipt < gp_segnum - 1 Then
            gp_segmex(ipt) = 0.5 * (gp_segmex(ipt - 1) + gp_segmex(ipt + 1))
            gp_segmey(ipt) = 0.5 * (gp_segmey(ipt - 1) + gp_segmey(ipt + 1))
        Else
            gp_segmex(ipt) = 0
            gp_segmey(ipt) = 0
            If ipt = 0 Then
                gp_segmex(gp_segnum) = 0
                gp_segmey(gp_segnum) = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Segment-list counterpart of EliminaPuntoFalda: shifts entries down from ipt, then lowers
    ''' gp_segnum.
    ''' </summary>
    Public Sub EliminaPuntoSegmento(ipt As Integer)

        For i = ipt To gp_segnum
            gp_segmex(i) = gp_segmex(i + 1)
            gp_segmey(i) = gp_segmey(i + 1)
        Next
        gp_segnum -= 1

    End Sub

    ''' <summary>
    ''' Removes vertex ipt of strato istr. The shift reads up to index gp_punstr + 1, so the old
    ''' closing entry lands at the new count.
    ''' </summary>
    Public Sub EliminaPuntoStrato(istr As Integer, ipt As Integer)

        For i As Integer = ipt To gp_punstr(istr)
            gp_xistra(i, istr) = gp_xistra(i + 1, istr)
            gp_yistra(i, istr) = gp_yistra(i + 1, istr)
        Next
        gp_punstr(istr) -= 1

        ' After removing vertex 0, the old closing entry still holds the removed point. It is
        ' reset to the new vertex 0 so the strato stays closed. For example, with 5 points, entry
        ' 4 gets the old vertex 1.
        If ipt = 0 Then
            gp_xistra(gp_punstr(istr), istr) = gp_xistra(0, istr)
            gp_yistra(gp_punstr(istr), istr) = gp_yistra(0, istr)
        End If

    End Sub

    'trova lo strato più vicino
    Public Function TrovaStratoPiuVicino(xp As Double, ByRef yp As Double) As Integer

        Dim dis As Double
        ' Scans every side of every strato, closing side included via index gp_punstr, and keeps
        ' the strato with the smallest distance. The first strato wins ties. With no strati the
        ' result is 0. yp is never changed.
        Dim distmin As Double = Double.PositiveInfinity
        Dim istr, istrvic, ipt As Integer
        Dim pa, pb As G2dPunto

        Dim pc As New G2dPunto(xp, yp)

        'loop sugli strati
        For istr = 0 To gp_numstra - 1

            'loop sui segmenti
            For ipt = 0 To gp_punstr(istr) - 1
                pa = New G2dPunto(gp_xistra(ipt, istr), gp_yistra(ipt, istr))
                pb = New G2dPunto(gp_xistra(ipt + 1, istr), gp_yistra(ipt + 1, istr))
                ' Only the ordering of distances matters here, so the comparison works whether the
                ' value is a plain or squared distance.
                dis = G2d.DistanzaPuntoSegmento2(pc, pa, pb)
                If dis < distmin Then
                    distmin = dis
                    istrvic = istr
                End If
            Next

        Next

        Return istrvic

    End Function

    ''' <summary>
    ''' Returns the index of the side of strato istr nearest to (xp, yp), or -1 when the strato has
    ''' no points. Side i1 runs from vertex i1 to vertex i1 + 1 of the polygon built from the
    ''' strato.
    ''' </summary>
    Public Function TrovaSegmentoDelloStrato(xp As Double, yp As Double, istr As Integer) As Integer

        Dim d, dmin As Double
        Dim i1, i2 As Integer
        Dim p As New G2dPunto(xp, yp)
        Dim pol As G2dPoligono = CreaPoligonoDelloStrato(istr)

        i2 = -1
        dmin = Double.PositiveInfinity
        For i1 = 0 To gp_punstr(istr) - 1
            d = G2d.DistanzaPuntoSegmento2(p, pol.Vertice(i1), pol.Vertice(i1 + 1))
            If d < dmin Then
                dmin = d
                i2 = i1
            End If
        Next

        Return i2

    End Function

    ''' <summary>
    ''' Inserts a point on the nearest strato side, moved onto that side, and into every other
    ''' strato that has the same side. On success yp is returned adjusted. xp is passed by value, so
    ''' its adjustment is used only inside this function.
    ''' </summary>
    Public Function AggiungiPuntoStrati(xp As Double, ByRef yp As Double) As Boolean

        Dim istr, iseg As Integer

        'trova lo strato più vicino
        istr = TrovaStratoPiuVicino(xp, yp)

        iseg = TrovaSegmentoDelloStrato(xp, yp, istr)

        If iseg = -1 Then Return False

        'controlla se segmento verticale
        If gp_xistra(iseg + 1, istr) - gp_xistra(iseg, istr) <> 0 Then
            ' The point is moved vertically onto the side's line at xp. Both formulas are the same
            ' linear interpolation written from either end. For example, for side (0,10)-(10,0)
            ' and xp = 4, yp = 10 - 4 * 10 / 10 = 6.
            If gp_yistra(iseg, istr) > gp_yistra(iseg + 1, istr) Then
                yp = gp_yistra(iseg, istr) - (xp - gp_xistra(iseg, istr)) * (gp_yistra(iseg, istr) - gp_yistra(iseg + 1, istr)) / (gp_xistra(iseg + 1, istr) - gp_xistra(iseg, istr))
            ElseIf gp_yistra(iseg, istr) < gp_yistra(iseg + 1, istr) Then
                yp = gp_yistra(iseg + 1, istr) - (gp_xistra(iseg + 1, istr) - xp) * (gp_yistra(iseg + 1, istr) - gp_yistra(iseg, istr)) / (gp_xistra(iseg + 1, istr) - gp_xistra(iseg, istr))
            Else
                If gp_yistra(iseg, istr) = gp_yistra(iseg + 1, istr) Then yp = gp_yistra(iseg, istr)
            End If
        Else
            ' On a vertical side, x is snapped instead and y is left unchanged.
            xp = gp_xistra(iseg, istr)
        End If

        'controlla se il segmento è condiviso con altri strati
        If gp_numstra > 1 Then
            ' Here ipt indexes strati, not points. A side counts as shared when both ends match
            ' exactly, in either direction, which relies on the snapping done by
            ' AggiungiPuntiNotevoli.
            For ipt As Integer = 0 To gp_numstra - 1
                If ipt <> istr Then
                    For iseg2 As Integer = 0 To gp_punstr(ipt) - 1
                        If ((gp_xistra(iseg2, ipt) = gp_xistra(iseg, istr) And gp_xistra(iseg2 + 1, ipt) = gp_xistra(iseg + 1, istr)) Or (gp_xistra(iseg2, ipt) = gp_xistra(iseg + 1, istr) And gp_xistra(iseg2 + 1, ipt) = gp_xistra(iseg, istr))) AndAlso ((gp_yistra(iseg2, ipt) = gp_yistra(iseg, istr) And gp_yistra(iseg2 + 1, ipt) = gp_yistra(iseg + 1, istr)) Or (gp_yistra(iseg2, ipt) = gp_yistra(iseg + 1, istr) And gp_yistra(iseg2 + 1, ipt) = gp_yistra(iseg, istr))) Then
                            ' The point goes between the matching ends at iseg2 + 1. If a strato
                            ' is full, the function returns False, and strati already updated keep
                            ' their new vertex.
                            If AggiungiPuntoStrato(ipt, iseg2 + 1) = False Then Return False
                            gp_xistra(iseg2 + 1, ipt) = xp
                            gp_yistra(iseg2 + 1, ipt) = yp
                            ChiudiPolilineaStrato(ipt)
                        End If
                    Next
                End If
            Next
        End If
        ' The nearest strato is updated last, at the same position after iseg, with the same
        ' projected coordinates.
        If AggiungiPuntoStrato(istr, iseg + 1) = False Then Return False
        gp_xistra(iseg + 1, istr) = xp
        gp_yistra(iseg + 1, istr) = yp
        ChiudiPolilineaStrato(istr)

        Return True

    End Function

    ''' <summary>
    ''' Returns True as soon as any side of strato inds1 meets any side of strato inds2 with a
    ''' positive IntersecaSegmenti result. The ape flags shorten the scanned range of sides by one.
    ''' </summary>
    Public Function TrovaIntersezione(inds1 As Integer, ape1 As Boolean, inds2 As Integer, ape2 As Boolean) As Boolean

        Dim i11, i21, stato As Integer
        Dim pa1, pb1, pa2, pb2 As G2dPunto
        Dim ipi, ipf As Integer
        Dim pia, pfa As G2dPunto

        If ape1 Then
            ipf = gp_punstr(inds1) - 2
        Else
            ipf = gp_punstr(inds1) - 1
        End If

        If ape2 Then
            ipi = gp_punstr(inds2) - 2
        Else
            ipi = gp_punstr(inds2) - 1
        End If

        For i11 = 0 To ipf
            pa1 = New G2dPunto(gp_xistra(i11, inds1), gp_yistra(i11, inds1))
            ' For strato inds1, the last side scanned always ends back at vertex 0 rather than at
            ' the next stored entry.
            If i11 = ipf Then
                pb1 = New G2dPunto(gp_xistra(0, inds1), gp_yistra(0, inds1))
            Else
                pb1 = New G2dPunto(gp_xistra(i11 + 1, inds1), gp_yistra(i11 + 1, inds1))
            End If
            For i21 = 0 To ipi
                pa2 = New G2dPunto(gp_xistra(i21, inds2), gp_yistra(i21, inds2))
                pb2 = New G2dPunto(gp_xistra(i21 + 1, inds2), gp_yistra(i21 + 1, inds2))
                ' pia and pfa receive output points, which are ignored here; only the returned
                ' state decides the result.
                stato = G2d.IntersecaSegmenti(pa1, pb1, pa2, pb2, pia, pfa)
                If stato > 0 Then Return True
            Next
        Next

        Return False

    End Function

    ''' <summary>
    ''' Same scan as TrovaIntersezione, but it returns the first point pia for which
    ''' IntersecaSegmenti returns exactly 1, or Nothing.
    ''' </summary>
    Public Function TrovaPuntoIntersezione(inds1 As Integer, ape1 As Boolean, inds2 As Integer, ape2 As Boolean) As G2dPunto

        Dim i11, i21, stato As Integer
        Dim pa1, pb1, pa2, pb2 As G2dPunto
        Dim ipi, ipf As Integer
        Dim pia, pfa As G2dPunto

        If ape1 Then
            ipf = gp_punstr(inds1) - 2
        Else
            ipf = gp_punstr(inds1) - 1
        End If

        If ape2 Then
            ipi = gp_punstr(inds2) - 2
        Else
            ipi = gp_punstr(inds2) - 1
        End If

        For i11 = 0 To ipf
            pa1 = New G2dPunto(gp_xistra(i11, inds1), gp_yistra(i11, inds1))
            If i11 = ipf Then
                pb1 = New G2dPunto(gp_xistra(0, inds1), gp_yistra(0, inds1))
            Else
                pb1 = New G2dPunto(gp_xistra(i11 + 1, inds1), gp_yistra(i11 + 1, inds1))
            End If
            For i21 = 0 To ipi
                pa2 = New G2dPunto(gp_xistra(i21, inds2), gp_yistra(i21, inds2))
                pb2 = New G2dPunto(gp_xistra(i21 + 1, inds2), gp_yistra(i21 + 1, inds2))
                stato = G2d.IntersecaSegmenti(pa1, pb1, pa2, pb2, pia, pfa)
                ' Other positive states, which TrovaIntersezione counts as intersections, are
                ' passed over here.
                If stato = 1 Then Return pia
            Next
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Collects all intersection points between two strati by building their polygons and handing
    ''' the work to G2dPoligono.Interseca.
    ''' </summary>
    Public Function CalcolaIntersezioni(inds1 As Integer, inds2 As Integer) As G2dInsPunti

        Dim pol1 As G2dPoligono = CreaPoligonoDelloStrato(inds1)
        Dim pol2 As G2dPoligono = CreaPoligonoDelloStrato(inds2)
        Dim ptot As New G2dInsPunti

        pol1.Interseca(pol2, ptot)

        Return ptot

    End Function

    'Trova lo strato di competenza
    Public Sub TrovaStratoDiCompetenza(x As Double, ByRef y As Double, ind As Integer, ByRef str0 As Integer, ByRef str1 As Integer)

        'loops on the strati
        Dim i, j As Integer
        ' sotto is set when some side lies above the point (yint > y), and sopra when some side
        ' lies below it. A strato with both set, or with the point within 0.1 of a side, contains
        ' the point vertically and is recorded.
        Dim sotto, sopra As Boolean
        Dim primostrato, secondostrato As Boolean
        Dim yint As Double

        ' The flags for first and second strato are locals, so they start False on each call.
        ' sotto and sopra are reset for each strato. Strato ind is skipped.
        For i = 0 To gp_numstra - 1

            'azzera i flag sopra/sotto
            sotto = False
            sopra = False

            If i <> ind Then

                For j = 0 To gp_punstr(i) - 1
                    ' Each side from vertex j to j + 1 is tested against x, with both ends
                    ' inclusive. The last index pairs with vertex 0 to form the closing side.
                    If j < gp_punstr(i) - 1 Then
                        If x >= gp_xistra(j, i) And x <= gp_xistra(j + 1, i) Or x <= gp_xistra(j, i) And x >= gp_xistra(j + 1, i) Then

                            'segmento verticale: evita la divisione per zero
                            If gp_xistra(j, i) = gp_xistra(j + 1, i) Then
                                ' A vertical side cannot be interpolated, so the point is on it
                                ' only if y lies within the side's y range.
                                If y >= Math.Min(gp_yistra(j, i), gp_yistra(j + 1, i)) And y <= Math.Max(gp_yistra(j, i), gp_yistra(j + 1, i)) Then
                                    sotto = True
                                    sopra = True
                                    If primostrato = False Then
                                        str0 = i
                                        primostrato = True
                                    ElseIf primostrato = True And i <> str0 Then
                                        str1 = i
                                        secondostrato = True
                                    End If
                                End If
                            Else
                                'calcola yint, quota corrispondente nel segmento
                                If gp_yistra(j, i) > gp_yistra(j + 1, i) Then
                                    ' Finds y on the side at x. For example, for side
                                    ' (0,10)-(10,0) at x = 4, yint = 10 - 4 * 10 / 10 = 6.
                                    yint = gp_yistra(j, i) - (x - gp_xistra(j, i)) * (gp_yistra(j, i) - gp_yistra(j + 1, i)) / (gp_xistra(j + 1, i) - gp_xistra(j, i))
                                ElseIf gp_yistra(j, i) < gp_yistra(j + 1, i) Then
                                    yint = gp_yistra(j + 1, i) - (gp_xistra(j + 1, i) - x) * (gp_yistra(j + 1, i) - gp_yistra(j, i)) / (gp_xistra(j + 1, i) - gp_xistra(j, i))
                                ElseIf gp_yistra(j, i) = gp_yistra(j + 1, i) Then
                                    yint = gp_yistra(j, i)
                                End If

                                'controlla se il punto appartiene al segmento
                                If Math.Abs(y - yint) < 0.1 Then
                                    sotto = True
                                    sopra = True
                                    If primostrato = False Then
                                        str0 = i
                                        primostrato = True
                                    ElseIf primostrato = True And i <> str0 Then
                                        str1 = i
                                        secondostrato = True
                                    End If
                                Else
                                    ' A point more than 0.1 from the side marks only the direction
                                    ' of that side relative to it.
                                    If yint > y Then
                                        sotto = True
                                    ElseIf yint < y Then
                                        sopra = True
                                    End If
                                End If
                            End If

                        End If
                    Else
                        ' Closing side from the last vertex back to vertex 0, checked with the
                        ' same vertical, interpolation and tolerance rules as the other sides.
                        If x >= gp_xistra(j, i) And x <= gp_xistra(0, i) Or x <= gp_xistra(j, i) And x >= gp_xistra(0, i) Then

                            'segmento verticale: evita la divisione per zero
                            If gp_xistra(j, i) = gp_xistra(0, i) Then
                                If y >= Math.Min(gp_yistra(j, i), gp_yistra(0, i)) And y <= Math.Max(gp_yistra(j, i), gp_yistra(0, i)) Then
                                    sotto = True
                                    sopra = True
                                    If primostrato = False Then
                                        str0 = i
                                        primostrato = True
                                    ElseIf primostrato = True And i <> str0 Then
                                        str1 = i
                                        secondostrato = True
                                    End If
                                End If
                            Else
                                'calcola yint, quota corrispondente nel segmento
                                If gp_yistra(j, i) > gp_yistra(0, i) Then
                                    yint = gp_yistra(j, i) - (x - gp_xistra(j, i)) * (gp_yistra(j, i) - gp_yistra(0, i)) / (gp_xistra(0, i) - gp_xistra(j, i))
                                ElseIf gp_yistra(j, i) < gp_yistra(j + 1, i) Then
                                    yint = gp_yistra(0, i) - (gp_xistra(0, i) - x) * (gp_yistra(0, i) - gp_yistra(j, i)) / (gp_xistra(0, i) - gp_xistra(j, i))
                                ElseIf gp_yistra(j, i) = gp_yistra(0, i) Then
                                    yint = gp_yistra(j, i)
                                End If

                                'controlla se il punto appartiene al segmento
                                If Math.Abs(y - yint) < 0.1 Then
                                    sotto = True
                                    sopra = True
                                    If primostrato = False Then
                                        str0 = i
                                        primostrato = True
                                    ElseIf primostrato = True And i <> str0 Then
                                        str1 = i
                                        secondostrato = True
                                    End If
                                Else
                                    If yint > y Then
                                        sotto = True
                                    ElseIf yint < y Then
                                        sopra = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' The flags build up over the sides of strato i, so the strato is recorded
                    ' once a side above and a side below have both been seen. For example, for the
                    ' square (0,0)-(10,10) and the point (5,5), the bottom side sets sopra and the
                    ' top side sets sotto.
                    If sotto = True And sopra = True Then
                        ' str0 keeps the first strato found. str1 is overwritten by each later
                        ' strato other than str0, so it ends as the last one.
                        If primostrato = False Then
                            str0 = i
                            primostrato = True
                        ElseIf primostrato = True And i <> str0 Then
                            str1 = i
                            secondostrato = True
                        End If
                    End If
                Next

                'controlla il segmento che chiude il poligono
                If x >= gp_xistra(0, i) And x <= gp_xistra(gp_punstr(i) - 1, i) Then
                    'segmento verticale: evita la divisione per zero
                    If gp_xistra(0, i) = gp_xistra(gp_punstr(i) - 1, i) Then
                        ' The closing side is checked again here, but only when x lies between
                        ' vertex 0 and the last vertex in that order. The flags are boolean, so
                        ' checking the same side twice only confirms what the loop already found.
                        If y >= Math.Min(gp_yistra(0, i), gp_yistra(gp_punstr(i) - 1, i)) And y <= Math.Max(gp_yistra(0, i), gp_yistra(gp_punstr(i) - 1, i)) Then
                            sotto = True
                            sopra = True
                            If primostrato = False Then
                                str0 = i
                                primostrato = True
                            ElseIf primostrato = True And i <> str0 Then
                                str1 = i
                                secondostrato = True
                            End If
                        End If
                    Else
                        'calcola yint, quota corrispondente nel segmento
                        If gp_yistra(0, i) > gp_yistra(gp_punstr(i) - 1, i) Then
                            yint = gp_yistra(0, i) - (x - gp_xistra(0, i)) * (gp_yistra(0, i) - gp_yistra(gp_punstr(i) - 1, i)) / (gp_xistra(gp_punstr(i) - 1, i) - gp_xistra(0, i))
                        ElseIf gp_yistra(0, i) < gp_yistra(gp_punstr(i) - 1, i) Then
                            yint = gp_yistra(gp_punstr(i) - 1, i) - (gp_xistra(gp_punstr(i) - 1, i) - x) * (gp_yistra(gp_punstr(i) - 1, i) - gp_yistra(0, i)) / (gp_xistra(gp_punstr(i) - 1, i) - gp_xistra(0, i))
                        ElseIf gp_yistra(0, i) = gp_yistra(gp_punstr(i) - 1, i) Then
                            yint = gp_yistra(0, i)
                        End If

                        'controlla se il punto appartiene al segmento
                        If Math.Abs(y - yint) < 0.1 Then
                            sotto = True
                            sopra = True
                            If primostrato = False Then
                                str0 = i
                                primostrato = True
                            ElseIf primostrato = True And i <> str0 Then
                                str1 = i
                                secondostrato = True
                            End If
                        Else
                            If yint > y Then
                                sotto = True
                            ElseIf yint < y Then
                                sopra = True
                            End If
                        End If
                    End If
                End If
                If sotto And sopra Then
                    If primostrato = False Then
                        str0 = i
                        primostrato = True
                    ElseIf primostrato = True And i <> str0 Then
                        str1 = i
                        secondostrato = True
                    End If
                End If
            End If 'i <> ind
        Next

        ' The outputs follow a fixed convention: -1 in both when no strato contains the point, and
        ' -1 in str1 when exactly one strato was found.
        If primostrato = False And secondostrato = False Then
            str0 = -1
            str1 = -1
        ElseIf primostrato = True And secondostrato = False Then
            str1 = -1
        End If

    End Sub

End Module
