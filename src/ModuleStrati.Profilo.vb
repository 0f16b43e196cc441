' Builds and queries the upper profile of a set of closed strato outlines held in the shared
' arrays gp_xistra and gp_yistra, indexed (vertex, strato), where gp_punstr gives each strato's
' vertex count and gp_numstra the number of strati. TrovaLimiteSuperiore keeps each vertex that
' PuntoSuperiore finds with nothing above it. It orders those vertices left to right, uses
' EsisteSegmentoNegliStrati to settle vertical steps, and splices in gradone and rinterro
' polylines. TrovaySuperiore, TrovaxSuperiore and TrovaPuntiSuperiori then read heights, crossings
' and ranges from that profile. Several routines read vertex i+1 up to the last vertex, so they
' rely on ChiudiPolilineaStrato having copied vertex 0 into the slot after the last one. Other
' routines import strati from DXF geometry, insert shared vertices where outlines touch, drop
' near-duplicate vertices and compute extents.
Imports System.Windows.Forms
Imports OmniaIS

Partial Public Module ModuleStrati

    ''' <summary>
    ''' Returns the index of the strato whose polygon contains (x, y), or whose edge lies within
    ''' tolls of it, choosing the one with the smallest poli.Distanza among candidates; returns -1
    ''' if none qualifies.
    ''' </summary>
    Public Function TrovaStrato(ByVal x As Double, ByVal y As Double, Optional ByVal tolls As Double = 0.0#) As Integer
        Dim in_strato As Boolean, j As Integer, distanza As Double, distanza_min As Double, i_min As Integer
        Dim i_str As Integer
        Dim p As New G2dPunto(x, y)
        Dim poli As G2dPoligono

        ' Starting at +Infinity lets the first candidate always win; the strict < below keeps the
        ' lower strato index on a tie.
        distanza_min = Double.PositiveInfinity
        i_min = -1

        For i_str = 0 To gp_numstra - 1
            poli = CreaPoligonoDelloStrato(i_str)
            in_strato = False

            If poli.Contiene(p) Then
                in_strato = True
            Else
                ' The edge tolerance is only tried for points outside the polygon, and only when
                ' tolls is positive, so the default 0 means strict containment.
                If tolls > 0.0# Then
                    For j = 0 To poli.NumVertici - 1
                        If Math.Sqrt(G2d.DistanzaPuntoSegmento2(p, poli.Vertice(j), poli.Vertice(j + 1))) < tolls Then
                            in_strato = True
                            Exit For
                        End If
                    Next
                End If
            End If

            If in_strato Then
                distanza = poli.Distanza(p)
                If distanza < distanza_min Then
                    distanza_min = distanza
                    i_min = i_str
                End If
            End If
        Next

        TrovaStrato = i_min
    End Function

    ''' <summary>
    ''' Gives the highest profile height at abscissa xp by linear interpolation over each profile
    ''' segment whose x-range contains xp; it stays -Infinity when no segment spans xp.
    ''' </summary>
    Public Function TrovaySuperiore(ByVal xp As Double) As Double
        Dim i As Integer
        Dim arp As Double, p As G2dPunto
        Dim pun As G2dInsPunti

        TrovaySuperiore = Double.NegativeInfinity

        pun = TrovaLimiteSuperiore(True, True)

        For i = 0 To pun.Numero - 2
            p = pun.Punto(i)
            ' Example: segment (0,10)-(10,0) with xp=4 takes the first branch, 10 - 4*10/10 = 6.
            ' On a vertical segment at xp the formula gives 0/0 = NaN, which never passes the >
            ' test, so heights at a step come from the neighbouring segments' endpoints.
            If p.x <= xp And pun.Punto(i + 1).x >= xp Then
                If pun.Punto(i).y > pun.Punto(i + 1).y Then
                    arp = pun.Punto(i).y - (xp - pun.Punto(i).x) * (pun.Punto(i).y - pun.Punto(i + 1).y) / (pun.Punto(i + 1).x - pun.Punto(i).x)
                ElseIf pun.Punto(i).y < pun.Punto(i + 1).y Then
                    arp = pun.Punto(i + 1).y - (pun.Punto(i + 1).x - xp) * (pun.Punto(i + 1).y - pun.Punto(i).y) / (pun.Punto(i + 1).x - pun.Punto(i).x)
                ElseIf pun.Punto(i).y = pun.Punto(i + 1).y Then
                    arp = pun.Punto(i).y
                End If
                If arp > TrovaySuperiore Then
                    TrovaySuperiore = arp
                End If
            End If
        Next i
    End Function

    ''' <summary>
    ''' Returns the x where the profile crosses the horizontal line yp; when several segments cross,
    ''' the last one in profile order wins, not the highest or leftmost. It stays -Infinity when
    ''' none crosses.
    ''' </summary>
    Public Function TrovaxSuperiore(ByVal yp As Double) As Double
        Dim i As Integer
        Dim p As G2dPunto

        TrovaxSuperiore = Double.NegativeInfinity

        Dim pun As G2dInsPunti = TrovaLimiteSuperiore(True, True)

        For i = 0 To pun.Numero - 2
            p = pun.Punto(i)
            ' VB's And binds tighter than Or, so this reads (down-crossing) Or (up-crossing).
            ' Example: segment (2,10)-(6,2) with yp=6 gives 2 + 4*4/8 = 4.
            If p.y > yp And pun.Punto(i + 1).y <= yp Or pun.Punto(i).y < yp And pun.Punto(i + 1).y >= yp Then
                TrovaxSuperiore = pun.Punto(i).x + Math.Abs(yp - pun.Punto(i).y) * (pun.Punto(i + 1).x - pun.Punto(i).x) / Math.Abs(pun.Punto(i + 1).y - pun.Punto(i).y)

            ElseIf pun.Punto(i).y = pun.Punto(i + 1).y And System.Math.Abs(pun.Punto(i).y - yp) < 0.2 Then

                ' A horizontal segment within 0.2 of yp has no single crossing, so its starting x
                ' is used.
                TrovaxSuperiore = pun.Punto(i).x
            End If
        Next i
    End Function

    ''' <summary>
    ''' Snaps xp onto the x of any vertical strato edge lying within 0.2 horizontally whose y-span
    ''' covers yp; later matching edges overwrite earlier ones, and xp comes back unchanged when
    ''' none match.
    ''' </summary>
    Public Function Correggix(ByVal xp As Double, ByVal yp As Double) As Double
        Dim i As Integer, i_str As Integer

        For i_str = 0 To gp_numstra - 1
            For i = 0 To gp_punstr(i_str) - 1
                ' Example: a vertical edge at x=5 from y=0 to 10, with xp=5.15 and yp=3, returns
                ' 5. Reading vertex i+1 at the last i uses the closing copy of vertex 0.
                If gp_xistra(i, i_str) = gp_xistra(i + 1, i_str) And Math.Abs(xp - gp_xistra(i, i_str)) < 0.2 _
                   Then
                    If gp_yistra(i, i_str) > yp And gp_yistra(i + 1, i_str) <= yp Or gp_yistra(i, i_str) < yp And gp_yistra(i + 1, i_str) >= yp Then
                        xp = gp_xistra(i, i_str)
                    End If
                End If
            Next i
        Next i_str

        Correggix = xp
    End Function

    ''' <summary>
    ''' Returns False as soon as some edge spanning pun.x lies strictly above vertex punpun of
    ''' strato punstr; a point exactly level with an edge still counts as on top. Example: pun=(5,3)
    ''' under edge (0,0)-(10,10) has height 5 &gt; 3, so False.
    ''' </summary>
    Public Function PuntoSuperiore(ByVal punstr As Integer, ByVal punpun As Integer, ByVal grad As Boolean) As Boolean
        ' grad indica se considerare anche i gradoni
        Dim dist1 As Double, dist2 As Double, i_str As Integer
        Dim j As Integer, arp As Double, igra As Integer, pun As G2dPunto, p As G2dPunto
        Dim polgra As G2dPolilinea
        Dim x2 As Double, y2 As Double

        pun = CreaPuntoDelloStrato(punstr, punpun)

        For i_str = 0 To gp_numstra - 1
            For j = 0 To gp_punstr(i_str) - 1
                ' CreaPuntoDelloStrato wraps indices, so j+1 at the last vertex reads vertex 0 and
                ' the closing edge is included.
                If i_str <> punstr Then
                    p = CreaPuntoDelloStrato(i_str, j)
                    x2 = CreaPuntoDelloStrato(i_str, j + 1).x
                    y2 = CreaPuntoDelloStrato(i_str, j + 1).y
                    If (p.x <= pun.x And pun.x <= x2) Or (p.x >= pun.x And pun.x >= x2) Then
                        If x2 - p.x = 0.0# Then
                            arp = Math.Max(p.y, y2)
                            If arp > pun.y Then Return False
                        Else
                            arp = p.y + (pun.x - p.x) * (y2 - p.y) / (x2 - p.x)
                            If arp > pun.y Then Return False
                        End If
                    End If
                Else
                    ' Edges of the point's own strato that do not touch it are tested only when
                    ' neither neighbouring vertex shares pun.x; with a vertical neighbour edge,
                    ' the point's own outline is not treated as covering it.
                    If punpun <> j And punpun <> j + 1 Then
                        p = CreaPuntoDelloStrato(i_str, punpun - 1)
                        x2 = CreaPuntoDelloStrato(i_str, punpun + 1).x

                        If p.x <> pun.x And x2 <> pun.x Then
                            p = CreaPuntoDelloStrato(i_str, j)
                            x2 = CreaPuntoDelloStrato(i_str, j + 1).x
                            y2 = CreaPuntoDelloStrato(i_str, j + 1).y
                            If (p.x <= pun.x And pun.x <= x2) Or (p.x >= pun.x And pun.x >= x2) Then
                                If x2 - p.x = 0.0# Then
                                    arp = Math.Max(p.y, y2)
                                    If arp > pun.y Then Return False
                                Else
                                    arp = p.y + (pun.x - p.x) * (y2 - p.y) / (x2 - p.x)
                                    If arp > pun.y Then Return False
                                End If
                            End If
                        End If
                    Else
                        ' For an edge touching the point, only a vertical edge with pun at its
                        ' lower end matters. If the edges before and after run in opposite
                        ' horizontal directions (dist1 and dist2 of opposite sign), the point is
                        ' rejected.
                        p = CreaPuntoDelloStrato(i_str, j)
                        x2 = CreaPuntoDelloStrato(i_str, j + 1).x
                        y2 = CreaPuntoDelloStrato(i_str, j + 1).y
                        If x2 - p.x = 0.0# Then
                            If pun.y = System.Math.Min(p.y, y2) Then
                                dist1 = p.x - CreaPuntoDelloStrato(i_str, j - 1).x
                                dist2 = CreaPuntoDelloStrato(i_str, j + 2).x - x2
                                If dist1 * dist2 < 0.0# Then Return False
                            End If
                        End If
                    End If
                End If
            Next j
        Next i_str

        ' gradone
        If grad Then
            For igra = 0 To gp_ngra - 1
                ' Here a gradone counts only with gp_attgra set, whereas TrovaLimiteSuperiore also
                ' splices gradoni when gp_calcatt is off. The non-short-circuit And evaluates
                ' ControllaGradonatura either way.
                If ControllaGradonatura(igra) And gp_attgra Then
                    polgra = CreaPolilineaDelGradone(igra)
                    For j = 0 To polgra.NumVertici - 2
                        x2 = polgra.Vertice(j + 1).x
                        y2 = polgra.Vertice(j + 1).y
                        If polgra.Vertice(j).x <= pun.x And pun.x <= x2 Or polgra.Vertice(j).x >= pun.x And pun.x >= x2 Then
                            If x2 - polgra.Vertice(j).x = 0.0# Then
                                arp = Math.Max(polgra.Vertice(j).y, y2)
                                If arp > pun.y Then Return False
                            Else
                                arp = polgra.Vertice(j).y + (pun.x - polgra.Vertice(j).x) * (y2 - polgra.Vertice(j).y) / (x2 - polgra.Vertice(j).x)
                                If arp > pun.y Then Return False
                            End If
                        End If
                    Next j
                End If
            Next igra
        End If

        PuntoSuperiore = True
    End Function

    ''' <summary>
    ''' Returns the top profile as points sorted by x. It is empty when there are no strati, and in
    ''' that case gradoni and rinterri are not added either.
    ''' </summary>
    Public Function TrovaLimiteSuperiore(ByVal grad As Boolean, ByVal rin As Boolean) As G2dInsPunti

        ' grad indica se considerare anche i gradoni
        ' rin indica se considerare anche i rinterri
        Dim i_str As Integer, j As Integer, punto As G2dPunto
        Dim igra As Integer, pun As G2dPunto, pungra As G2dPolilinea, punrin As G2dPolilinea, i As Integer, p As G2dPunto
        Dim pun2 As G2dPunto
        Dim pl As G2dPolilinea

        TrovaLimiteSuperiore = New G2dInsPunti

        If gp_numstra = 0 Then
            Exit Function
        End If

        For i_str = 0 To gp_numstra - 1
            For j = 0 To gp_punstr(i_str) - 1
                ' PuntoSuperiore is called for every vertex of every strato, and it scans all
                ' edges, so cost grows with the square of the total vertex count.
                If PuntoSuperiore(i_str, j, grad) Then
                    punto = CreaPuntoDelloStrato(i_str, j)
                    TrovaLimiteSuperiore.Aggiungi(punto)
                End If
            Next j
        Next i_str

        ' After sorting, points sharing an x run from highest to lowest y; the two swap passes
        ' below may reverse such a pair so the profile follows a real edge.
        TrovaLimiteSuperiore.OrdinaXCresYDecr()

        ' controllo se capita caso due punti con stessa x e senza intermezzo punto di altro strato
        ' in questo caso quello con y inferiore non e' stato calcolato (a meno che non sia uguale a quello successivo)
        TrovaLimiteSuperiore.EliminaDoppi(0.000001)

        TrovaLimiteSuperiore.EliminaConsecutiviStessaX(True)

        ' Example: the order (3,2),(5,10),(5,2), where (3,2)-(5,10) is not a strato edge, becomes
        ' (3,2),(5,2),(5,10), so the profile reaches x=5 at the low point and then climbs
        ' vertically.
        For i = 1 To TrovaLimiteSuperiore.Numero - 2
            If TrovaLimiteSuperiore.Punto(i).x = TrovaLimiteSuperiore.Punto(i + 1).x Then
                If Not EsisteSegmentoNegliStrati(TrovaLimiteSuperiore.Punto(i - 1), TrovaLimiteSuperiore.Punto(i)) Then
                    pun2 = TrovaLimiteSuperiore.Punto(i)
                    TrovaLimiteSuperiore.Punto(i) = TrovaLimiteSuperiore.Punto(i + 1)
                    TrovaLimiteSuperiore.Punto(i + 1) = pun2
                End If
            End If
        Next i

        ' This mirror pass fixes the right side of a vertical step: the pair is swapped when the
        ' lower point does not join the next point by a strato edge.
        For i = 0 To TrovaLimiteSuperiore.Numero - 3
            If TrovaLimiteSuperiore.Punto(i).x = TrovaLimiteSuperiore.Punto(i + 1).x Then
                If Not (EsisteSegmentoNegliStrati(TrovaLimiteSuperiore.Punto(i + 1), TrovaLimiteSuperiore.Punto(i + 2))) Then
                    p = TrovaLimiteSuperiore.Punto(i)
                    TrovaLimiteSuperiore.Punto(i) = TrovaLimiteSuperiore.Punto(i + 1)
                    TrovaLimiteSuperiore.Punto(i + 1) = p
                End If
            End If
        Next i

        ' considera anche i gradoni
        If grad Then
            For igra = 0 To gp_ngra - 1
                ' The splice starts at the first profile point right of the gradone's first
                ' vertex, or at that same x but lower. It deletes points up to the last vertex's
                ' x, inserts all the gradone vertices in their stored order, then stops the search
                ' for that gradone. Nothing is inserted if no point qualifies.
                If ControllaGradonatura(igra) And (gp_attgra Or Not gp_calcatt) Then
                    pungra = CreaPolilineaDelGradone(igra)
                    For j = 0 To TrovaLimiteSuperiore.Numero - 1
                        If TrovaLimiteSuperiore.Punto(j).x > pungra.Vertice(0).x Or _
                           TrovaLimiteSuperiore.Punto(j).x = pungra.Vertice(0).x And TrovaLimiteSuperiore.Punto(j).y < pungra.Vertice(0).y Then
                            ' j is not advanced while deleting because Elimina shifts the next
                            ' point into position j; the AndAlso guard stops at the end of the
                            ' list.
                            While j < TrovaLimiteSuperiore.Numero AndAlso TrovaLimiteSuperiore.Punto(j).x <= pungra.Vertice(pungra.NumVertici - 1).x
                                TrovaLimiteSuperiore.Elimina(j)
                            End While
                            For i = 0 To pungra.NumVertici - 1
                                TrovaLimiteSuperiore.Inserisci(pungra.Vertice(i), j + i)
                            Next i
                            Exit For
                        End If
                    Next j
                End If
            Next igra
        End If

        ' Rinterri are spliced with the same rule as gradoni, after them, so a rinterro
        ' overlapping a gradone replaces the gradone points in its x-range.
        If rin Then
            For igra = 0 To gp_nrin - 1
                If ControllaRinterro(igra) And (gp_attrin Or Not gp_calcatt) Then
                    punrin = CreaPolilineaDelRinterro(igra)
                    For j = 0 To TrovaLimiteSuperiore.Numero - 1
                        If TrovaLimiteSuperiore.Punto(j).x > punrin.Vertice(0).x Or _
                           TrovaLimiteSuperiore.Punto(j).x = punrin.Vertice(0).x And TrovaLimiteSuperiore.Punto(j).y < punrin.Vertice(0).y Then
                            While j < TrovaLimiteSuperiore.Numero AndAlso TrovaLimiteSuperiore.Punto(j).x <= punrin.Vertice(punrin.NumVertici - 1).x
                                TrovaLimiteSuperiore.Elimina(j)
                            End While
                            For i = 0 To punrin.NumVertici - 1
                                TrovaLimiteSuperiore.Inserisci(punrin.Vertice(i), j + i)
                            Next i
                            Exit For
                        End If
                    Next j
                End If
            Next igra
        End If

    End Function

    ''' <summary>
    ''' Cuts the profile down to the x-range between the two given points. It returns the points in
    ''' descending x when x1 was greater than x2.
    ''' </summary>
    Public Function TrovaPuntiSuperiori(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As G2dInsPunti
        Dim diseg As Boolean
        Dim pun As G2dInsPunti, temp As Double

        diseg = False
        ' Only the x values are swapped, so after a swap y1 is still tested against the new left
        ' end and y2 against the new right end.
        If x1 > x2 Then
            temp = x1
            x1 = x2
            x2 = temp
            diseg = True
        End If

        pun = TrovaLimiteSuperiore(True, True)

        ' From the left, this drops points before x1 and points within 0.2 of x1 that lie above
        ' y1. It stops at the first point that is kept.
        While pun.Numero > 0
            If pun.Punto(0).x < x1 Then
                pun.Elimina(0)
            ElseIf Math.Abs(pun.Punto(0).x - x1) < 0.2 And pun.Punto(0).y > y1 Then
                pun.Elimina(0)
            Else
                Exit While
            End If
        End While

        ' From the right, this drops points beyond x2 and points within 0.2 of x2 that lie below
        ' y2.
        While pun.Numero > 0
            If pun.Punto(pun.Numero - 1).x > x2 Then
                pun.Elimina(pun.Numero - 1)
            ElseIf Math.Abs(pun.Punto(pun.Numero - 1).x - x2) < 0.2 And pun.Punto(pun.Numero - 1).y < y2 Then
                pun.Elimina(pun.Numero - 1)
            Else
                Exit While
            End If
        End While

        If diseg Then pun.OrdinaXDecrYCres()

        TrovaPuntiSuperiori = pun
    End Function

    ''' <summary>
    ''' Wherever a vertex p of one strato lies within 0.001 of an edge of another strato without
    ''' being one of that edge's endpoints, a vertex with p's exact coordinates is added to the
    ''' other strato's outline at that edge.
    ''' </summary>
    Public Sub AggiungiPuntiIntersezione()
        Dim dist As Double
        Dim i_str As Integer, i As Integer, j As Integer, k As Integer
        Dim p As G2dPunto, pa As G2dPunto
        Dim q As G2dPunto, qa As G2dPunto

        For i_str = 0 To gp_numstra - 1
            For i = 0 To gp_punstr(i_str) - 1
                p = New G2dPunto(gp_xistra(i, i_str), gp_yistra(i, i_str))
                ' The last vertex pairs with vertex 0, so the closing edge is checked too.
                If i < gp_punstr(i_str) - 1 Then
                    pa = New G2dPunto(gp_xistra(i + 1, i_str), gp_yistra(i + 1, i_str))
                Else
                    pa = New G2dPunto(gp_xistra(0, i_str), gp_yistra(0, i_str))
                End If
                For j = 0 To gp_numstra - 1
                    If j <> i_str Then
                        For k = 0 To gp_punstr(j) - 1
                            q = New G2dPunto(gp_xistra(k, j), gp_yistra(k, j))
                            If k < gp_punstr(j) - 1 Then
                                qa = New G2dPunto(gp_xistra(k + 1, j), gp_yistra(k + 1, j))
                            Else
                                qa = New G2dPunto(gp_xistra(0, j), gp_yistra(0, j))
                            End If
                            ' VB For bounds are read once, so vertices added during this k loop
                            ' are not scanned until a later i or i_str pass. The split edge's
                            ' halves end at p, so this test skips them.
                            If Not (p = q Or p = qa) Then
                                dist = G2d.DistanzaPuntoSegmento2(p, q, qa)
                                dist = Math.Sqrt(dist)
                                If dist < 0.001 Then
                                    ' For edge k the new vertex goes at index k+1; for the closing
                                    ' edge it goes at index 0. ChiudiPolilineaStrato then
                                    ' refreshes the closing copy after the count changes.
                                    If k <= gp_punstr(j) - 2 Then
                                        AggiungiPuntoStrato(j, k + 1)
                                        gp_xistra(k + 1, j) = p.x
                                        gp_yistra(k + 1, j) = p.y
                                        ChiudiPolilineaStrato(j)
                                    Else
                                        AggiungiPuntoStrato(j, 0)
                                        gp_xistra(0, j) = p.x
                                        gp_yistra(0, j) = p.y
                                        ChiudiPolilineaStrato(j)
                                    End If
                                End If
                            End If
                        Next k
                    End If
                Next j
            Next i
        Next i_str
    End Sub

    ''' <summary>
    ''' Rotates the polyline's vertices so the one with least x comes first, ties broken by least y.
    ''' Example: (3,0),(0,5),(0,2),(4,4) becomes (0,2),(4,4),(3,0),(0,5).
    ''' </summary>
    Public Function RiordinaPunti(ByVal pol As G2dPolilinea) As G2dInsPunti
        ' dalla polilinea, il punto piu' in alto a sinistra diventa il primo
        Dim i As Integer, inimin As Integer
        Dim minx As Double, miny As Double, p As G2dPunto
        Dim pu As G2dInsPunti

        pu = New G2dInsPunti

        minx = Double.PositiveInfinity
        miny = Double.PositiveInfinity

        For i = 0 To pol.NumVertici - 1
            If pol.Vertice(i).x < minx Then minx = pol.Vertice(i).x
        Next

        For i = 0 To pol.NumVertici - 1
            If pol.Vertice(i).x = minx Then
                If pol.Vertice(i).y < miny Then
                    miny = pol.Vertice(i).y
                    inimin = i
                End If
            End If
        Next

        ' With no vertices, inimin stays 0 and the result holds the single point (+Infinity,
        ' +Infinity).
        pu.Aggiungi(minx, miny)

        For i = inimin + 1 To pol.NumVertici - 1
            pu.Aggiungi(pol.Vertice(i))
        Next


        For i = 0 To inimin - 1
            pu.Aggiungi(pol.Vertice(i))
        Next

        RiordinaPunti = pu
    End Function

    ''' <summary>
    ''' Stores a copy of vertex 0 in the slot just after the last vertex. Loops that read vertex i+1
    ''' at i = count-1 depend on this copy, so call it after any change to a strato's vertices.
    ''' </summary>
    Public Sub ChiudiPolilineaStrato(ByVal istr As Integer)
        gp_xistra(gp_punstr(istr), istr) = gp_xistra(0, istr)
        gp_yistra(gp_punstr(istr), istr) = gp_yistra(0, istr)
    End Sub

    Public Sub ChiudiPolilineaFalda()
        gp_xfalda(gp_npfalda) = gp_xfalda(0)
        gp_yfalda(gp_npfalda) = gp_yfalda(0)
    End Sub

    ''' <summary>
    ''' Removes every later vertex lying within 0.01 of an earlier one, not just consecutive ones;
    ''' the closing copy is not refreshed here.
    ''' </summary>
    Public Sub CancellaPuntiUguali(ByVal istr As Integer)
        Dim i As Integer, j As Integer, dh As Double, dv As Double, dist As Double

        i = 0
        ' The While conditions reread gp_punstr on each pass because removals shrink the strato.
        ' After a removal j is not advanced, so the vertex that slides into j is tested next.
        While i <= gp_punstr(istr) - 2
            j = i + 1
            While j <= gp_punstr(istr) - 1
                dh = gp_xistra(i, istr) - gp_xistra(j, istr)
                dv = gp_yistra(i, istr) - gp_yistra(j, istr)
                dist = dh * dh + dv * dv
                dist = Math.Sqrt(dist)
                If dist < 0.01 Then
                    EliminaPuntoStrato(istr, j)
                Else
                    j = j + 1
                End If
            End While
            i = i + 1
        End While
    End Sub

    ''' <summary>
    ''' Computes the bounding box of all strato vertices, excluding the closing copies, and returns
    ''' False when it stays infinite, as with no strati or only empty ones.
    ''' </summary>
    Public Function CalcolaLimiti(ByRef minx As Double, ByRef miny As Double, ByRef maxx As Double, ByRef maxy As Double) As Boolean
        Dim i_str As Integer, i_p As Integer

        minx = Double.PositiveInfinity
        miny = Double.PositiveInfinity
        maxx = Double.NegativeInfinity
        maxy = Double.NegativeInfinity

        For i_str = 0 To gp_numstra - 1
            For i_p = 0 To gp_punstr(i_str) - 1
                If gp_xistra(i_p, i_str) < minx Then minx = gp_xistra(i_p, i_str)
                If gp_yistra(i_p, i_str) < miny Then miny = gp_yistra(i_p, i_str)
                If gp_xistra(i_p, i_str) > maxx Then maxx = gp_xistra(i_p, i_str)
                If gp_yistra(i_p, i_str) > maxy Then maxy = gp_yistra(i_p, i_str)
            Next i_p
        Next i_str

        If Double.IsInfinity(minx) OrElse Double.IsInfinity(maxx) OrElse Double.IsInfinity(miny) OrElse Double.IsInfinity(maxy) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' These four extent functions include index gp_punstr, the closing copy, which adds nothing
    ''' new once the strato is closed. Each returns an infinity when there are no strati.
    ''' </summary>
    Public Function CalcolaMinX() As Double
        Dim i As Integer, j As Integer, ris As Double

        ris = Double.PositiveInfinity

        For i = 0 To gp_numstra - 1
            For j = 0 To gp_punstr(i)
                If gp_xistra(j, i) < ris Then
                    ris = gp_xistra(j, i)
                End If
            Next
        Next

        CalcolaMinX = ris
    End Function

    Public Function CalcolaMaxX() As Double
        Dim i As Integer, j As Integer, ris As Double

        ris = Double.NegativeInfinity

        For i = 0 To gp_numstra - 1
            For j = 0 To gp_punstr(i)
                If gp_xistra(j, i) > ris Then
                    ris = gp_xistra(j, i)
                End If
            Next
        Next

        CalcolaMaxX = ris
    End Function

    Public Function CalcolaMinY() As Double
        Dim i As Integer, j As Integer, ris As Double

        ris = Double.PositiveInfinity

        For i = 0 To gp_numstra - 1
            For j = 0 To gp_punstr(i)
                If gp_yistra(j, i) < ris Then
                    ris = gp_yistra(j, i)
                End If
            Next
        Next

        CalcolaMinY = ris
    End Function

    Public Function CalcolaMaxY() As Double
        Dim i As Integer, j As Integer, ris As Double

        ris = Double.NegativeInfinity

        For i = 0 To gp_numstra - 1
            For j = 0 To gp_punstr(i)
                If gp_yistra(j, i) > ris Then
                    ris = gp_yistra(j, i)
                End If
            Next
        Next

        CalcolaMaxY = ris
    End Function

    ''' <summary>
    ''' Replaces all strati with the DXF's 2D polygons or, only when there are none, with its 2D
    ''' polylines; returns False if it has neither or if AggiungiStrato rejects one, leaving strati
    ''' added so far in place.
    ''' </summary>
    Public Function ImportaStratiDaDxf(ByVal dxfl As DXFLettoreGeometria, ByVal impori As Boolean, ByVal msg As Boolean) As Boolean
        Dim i As Integer, j As Integer, xmin As Double, ymin As Double, indminx As Integer
        Dim pol As G2dPoligono
        Dim polin As G2dPolilinea

        If dxfl.Poligoni2D.Count > 0 Then
            gp_numstra = 0

            For i = 0 To dxfl.Poligoni2D.Count - 1

                pol = dxfl.Poligoni2D(i).Clone
                ' Consecutive duplicates are removed before the coordinates are rounded to 4
                ' decimals, so vertices that differ by more than 1e-6 survive even if they round
                ' to the same value.
                pol.EliminaVerticiConsecutiviUguali(0.000001)

                For j = 0 To pol.NumVertici - 1
                    pol.Vertice(j) = New G2dPunto(Math.Round(pol.Vertice(j).x, 4), Math.Round(pol.Vertice(j).y, 4))
                Next

                If AggiungiStrato(pol, msg) = False Then
                    Return False
                End If
            Next
        ElseIf dxfl.Polilinee2D.Count > 0 Then
            gp_numstra = 0

            For i = 0 To dxfl.Polilinee2D.Count - 1

                polin = dxfl.Polilinee2D(i).Clone

                If polin.NumVertici > 1 Then
                    ' When a polyline's first and last vertices coincide within 1e-6, Rimuovi is
                    ' called before the vertices are copied into a polygon.
                    If G2d.DistanzaPuntoPunto(polin.Vertice(0), polin.Vertice(polin.NumVertici - 1)) <= 10 ^ -6 Then
                        polin.Rimuovi()
                    End If
                End If

                pol = New G2dPoligono(polin.NumVertici)

                For j = 0 To polin.NumVertici - 1
                    pol.Vertice(j) = polin.Vertice(j)
                Next
                pol.EliminaVerticiConsecutiviUguali(0.000001)

                For j = 0 To pol.NumVertici - 1
                    pol.Vertice(j) = New G2dPunto(Math.Round(pol.Vertice(j).x, 4), Math.Round(pol.Vertice(j).y, 4))
                Next

                If AggiungiStrato(pol, msg) = False Then
                    Return False
                End If
            Next

        Else
            Return False
        End If

        ' With impori set, ImpostaOrigineStrati(0, 0) is applied after every strato has been
        ' added.
        If impori Then
            ImpostaOrigineStrati(0.0#, 0.0#)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Builds a polygon from vertices 0 to gp_punstr-1 only, leaving out the closing copy.
    ''' </summary>
    Public Function CreaPoligonoDelloStrato(ByVal ind As Integer) As G2dPoligono
        Dim i As Integer
        Dim pol As G2dPoligono

        pol = New G2dPoligono(gp_punstr(ind))


        For i = 0 To gp_punstr(ind) - 1
            pol.Vertice(i) = New G2dPunto(gp_xistra(i, ind), gp_yistra(i, ind))
        Next i

        CreaPoligonoDelloStrato = pol

    End Function

    ''' <summary>
    ''' Builds the falda polygon, and also drops consecutive vertices closer than 0.001.
    ''' </summary>
    Public Function CreaPoligonoDellaFalda() As G2dPoligono
        Dim i As Integer
        Dim pol As G2dPoligono

        pol = New G2dPoligono(gp_npfalda)

        For i = 0 To gp_npfalda - 1
            pol.Vertice(i) = New G2dPunto(gp_xfalda(i), gp_yfalda(i))
        Next i

        pol.EliminaVerticiConsecutiviUguali(0.001)

        CreaPoligonoDellaFalda = pol

    End Function

    ''' <summary>
    ''' Returns a strato vertex with its index wrapped into 0..nv-1. Example: nv=5 maps -1 to 4 and
    ''' 6 to 1.
    ''' </summary>
    Public Function CreaPuntoDelloStrato(ByVal istra As Integer, ByVal iver As Integer) As G2dPunto
        Dim pun As G2dPunto
        Dim isec As Integer
        Dim nv As Integer

        nv = gp_punstr(istra)

        ' VB Mod keeps the sign of iver, hence the correction for negatives. A strato with no
        ' vertices makes Mod throw DivideByZeroException.
        isec = iver Mod nv
        If isec < 0 Then isec += nv

        pun = New G2dPunto(gp_xistra(isec, istra), gp_yistra(isec, istra))

        CreaPuntoDelloStrato = pun
    End Function

    ''' <summary>
    ''' True when any strato has p0-p1 as an edge in either direction, matching coordinates within
    ''' 1e-6.
    ''' </summary>
    Public Function EsisteSegmentoNegliStrati(ByVal p0 As G2dPunto, ByVal p1 As G2dPunto) As Boolean
        Dim i As Integer

        For i = 0 To gp_numstra - 1
            If EsisteSegmentoDelloStrato(i, p0, p1) Then
                Return True
            End If
        Next

        Return False

    End Function

    Public Function EsisteSegmentoDelloStrato(ByVal pstr As Integer, ByVal p0 As G2dPunto, ByVal p1 As G2dPunto) As Boolean
        Dim i As Integer

        ' At the last i, vertex i+1 is the closing copy, so the closing edge is matched too; both
        ' orientations are tested so the order of p0 and p1 does not matter.
        For i = 0 To gp_punstr(pstr) - 1

            If Math.Abs(gp_xistra(i, pstr) - p0.x) <= 10 ^ -6 AndAlso Math.Abs(gp_yistra(i, pstr) - p0.y) <= 10 ^ -6 _
                AndAlso Math.Abs(gp_xistra(i + 1, pstr) - p1.x) <= 10 ^ -6 AndAlso Math.Abs(gp_yistra(i + 1, pstr) - p1.y) <= 10 ^ -6 Then
                Return True
            End If

            If Math.Abs(gp_xistra(i, pstr) - p1.x) <= 10 ^ -6 AndAlso Math.Abs(gp_yistra(i, pstr) - p1.y) <= 10 ^ -6 _
               AndAlso Math.Abs(gp_xistra(i + 1, pstr) - p0.x) <= 10 ^ -6 AndAlso Math.Abs(gp_yistra(i + 1, pstr) - p0.y) <= 10 ^ -6 Then
                Return True
            End If
        Next

        Return False


    End Function
End Module
