' Splits the ground above the generic surface isup into vertical slices and fills the shared
' module arrays with each slice's polygons, weights, centroids and base strength. Posts
' (AggiungiPaletto) are placed first: at every surface vertex, where layer boundaries, the water
' table, walls, steps, reinforced earths and backfills meet or overhang the surface, and at the
' regular abscissae of the chosen slicing mode. Then, for each pair of adjacent posts, the
' polygons of each material between them are built, closed and stored, their areas, centroids and
' weighted sums are computed, and the whole-mass totals are formed. Finally each slice's polygons
' are sorted by centroid height, and the one with the lowest centroid gives the slice its cohesion
' and friction.
Imports OmniaIS
Imports OmniaIS.G2d

Partial Public Module ModuleStrati

#Region " Verifica equilibrio globale "

    ''' <summary>
    ''' Suddivide il pendio ed i rinterri in strisce e poligoni
    ''' </summary>
    ''' <param name="isup">indice della superficie che delimita da sotto gli strati</param>
    Public Sub VerticiStrisceSupGen(ByVal isup As Integer)

        'larghezza di ogni striscia
        Dim larstr As Double

        'numero di palettti
        Dim numpal As Integer

        'ascissa del punto di intersezione
        Dim xint As Double

        ' Abscissa of a wall's base point: gp_xmur minus the base width gp_murbas chosen through
        ' gp_punmur.
        Dim xtemp1 As Double

        Dim temp As Double
        ' Ordinate of surface isup at a given abscissa, as returned by TrovaYSuperficieGen; when
        ' it is NaN the candidate post is skipped.
        Dim ylim As Double

        'estremi della striscia analizzata
        Dim pt1, pt2 As G2dPunto
        ' Ends of a surface, water-table or block segment, fed to IntersecaSegmenti.
        Dim pf1, pf2 As G2dPunto

        'punti di intersezione fra due segmenti
        Dim pint1, pint2 As G2dPunto

        'variabili per creazione poligono per gradonature e rinterri soprasuperficiali
        Dim pp1, pp2 As G2dPoligono

        'vertici della terra rinforzata
        Dim vert1 As G2dPunto
        ' vert1 is the block's given point and vert2 lies altter higher, shifted left by the face
        ' inclination.
        Dim vert2 As G2dPunto
        ' Back corners of a block: pter1 level with vert2 and pter2 level with vert1, both moved
        ' left by the length gp_terlun.
        Dim pter1, pter2 As G2dPunto

        'altezza e tipo della terra rinforzata
        Dim altter As Double
        ' Index into the per-type reinforced-earth tables, read from gp_punter for each block.
        Dim tipter As Integer

        ' Slot of the next polygon in the current slice, read from gp_npolig before gp_npolig is
        ' incremented.
        Dim nvert As Integer

        'vettore degli inserimenti dei punti di intersezione con la superficie generica isup
        Dim pins1, pins2, pins3, pins4, pins5, pins6, pins7, pins8 As G2dInsPunti

        Dim i, j, k, l, ll, j1, ins As Integer
        Dim c As Integer
        Dim n As Integer
        ' Unit weights of a polygon divided by GammaGamma(): gsec from the dry tables, g from the
        ' saturated ones.
        Dim g, gsec As Double
        ' peso sums a slice's area times unit weight, pesos sums the slice weights of the whole
        ' mass, and yvert sums slice centroid ordinate times slice weight.
        Dim peso, pesos, yvert As Double
        Dim baricx, baricy As Double
        ' Running sum of slice centroid abscissa times slice weight; dividing it by pesos gives
        ' gp_barxsup.
        Dim pmuint As Double
        Dim baric As G2dPunto
        Dim poligon As G2dPoligono
        Dim p1, p2 As G2dPunto

        'componenti di griglia poligoni 
        Dim p(3) As Double
        ' pt/ptt hold the abscissae and ordinates of a reinforced-earth polygon in one slice,
        ' p/pter those of a stratum polygon and xp/xter those of the water-table polygon; four
        ' entries allow a quadrilateral with two points on each post.
        Dim pt(3) As Double
        Dim pter(3) As Double
        Dim ptt(3) As Double
        Dim xp(3) As Double
        Dim xter(3) As Double
        ' Vertex counts handed to ComponiPoligonoStrato for the stratum, reinforced-earth and
        ' water-table polygons; zero means no polygon.
        Dim npoligst As Integer
        Dim npoligter As Integer
        ' Reset to 0 at the start of every slice, so a slice where no water-table polygon forms
        ' passes a zero count.
        Dim npolfal As Integer
        ' Type of the reinforced-earth block taken from gp_punter, or -1 for an inactive block.
        Dim npunter As Integer

        'numero dei punti dei poligoni sui paletti
        Dim npolter, npolterr As Integer
        ' Point counts on post i and post i+1 returned by PuntiPalettoTerra.
        Dim npolig, npoligag As Integer
        ' Point counts on post i and post i+1 for a stratum; the step and backfill loops reuse
        ' them.
        Dim npoligstr, npoligstr1 As Integer

        ' Ordinates filled by the PuntiPaletto* functions: ter1/ter2 on post i, ter3/ter4 on post
        ' i+1; the returned count says whether one or both of each pair are used.
        Dim ter1, ter2, ter3, ter4 As Double

        ' Runs before any AggiungiPaletto call of this routine.
        SvuotaPaletti()

        'Aggiungo i punti di intersezione del paletto con la superficie isup
        'che a differenza dei punti della superficie all'interno della
        'prospezione ha alcuni punti al di sotto del piano campagna
        For j = 0 To gp_numpunt(isup) - 1
            ' Each vertex of surface isup is passed at its own ordinate, so the post bases follow
            ' the surface polyline.
            AggiungiPaletto(gp_xspunto(j, isup), gp_yspunto(j, isup), False)
        Next

        'calcolo delle ascisse estreme per la suddivisione in strisce
        'Aggiungo i punti di intesezione di cui le ascisse delle strisce
        'se questi non coincidono con i punti della superficie
        'e se giacciono al di sotto della superficie
        For i = 0 To gp_numstra - 1
            ' For each segment of layer boundary i (points j and j+1) and each surface segment ll,
            ' the layer point is projected onto the surface if it overhangs it, and the two
            ' segments are also intersected.
            For j = 0 To gp_punstr(i) - 1
                For ll = 0 To gp_numpunt(isup) - 2
                    ' Strict bounds leave out abscissae equal to a surface vertex, which were
                    ' already passed by the first loop.
                    If gp_xistra(j, i) > gp_xspunto(ll, isup) And gp_xistra(j, i) < gp_xspunto(ll + 1, isup) Then
                        ylim = TrovaYSuperficieGen(gp_xistra(j, i), isup)
                        If Not Double.IsNaN(ylim) Then
                            ' The post goes on the surface at ylim, not at the layer point.
                            ' Example: layer point (5, 12) over a surface ordinate of 8 at x = 5
                            ' gives a post at (5, 8); a layer point below the surface adds
                            ' nothing.
                            If gp_yistra(j, i) > ylim Then
                                AggiungiPaletto(gp_xistra(j, i), ylim, False)
                            End If
                        End If
                    End If
                    ' The segment from layer point j to j+1, crossed next with surface segment ll.
                    pt1 = New G2dPunto(gp_xistra(j, i), gp_yistra(j, i))
                    pt2 = New G2dPunto(gp_xistra(j + 1, i), gp_yistra(j + 1, i))
                    pf1 = New G2dPunto(gp_xspunto(ll, isup), gp_yspunto(ll, isup))
                    pf2 = New G2dPunto(gp_xspunto(ll + 1, isup), gp_yspunto(ll + 1, isup))
                    'il segmento che unisce due punti della superficie può contenere un punto
                    'della spezzata delle strisce, lo inserisco
                    If G2d.IntersecaSegmenti(pt1, pt2, pf1, pf2, pint1, pint2) = 1 Then
                        AggiungiPaletto(pint1.x, pint1.y, False)
                    ElseIf G2d.IntersecaSegmenti(pt1, pt2, pf1, pf2, pint1, pint2) = 2 Then
                        AggiungiPaletto(pint1.x, pint1.y, False)
                        AggiungiPaletto(pint2.x, pint2.y, False)
                    End If
                Next
            Next
        Next

        'Aggiungo i punti di intersezione delle strisce con la falda
        If gp_attfal And gp_npfalda > 0 Then
            ' For each water-table vertex i and each surface segment j, the vertex is projected
            ' onto the surface when it overhangs it, and the water-table segment from vertex i is
            ' crossed with the layers and the surface.
            For i = 0 To gp_npfalda - 1
                For j = 0 To gp_numpunt(isup) - 2
                    'inserisco i punti di intersezione delle strisce con la falda che hanno ascissa
                    'compresa fra le ascisse delle estremità della superficie
                    If gp_xfalda(i) > gp_xspunto(j, isup) And gp_xfalda(i) <= gp_xspunto(j + 1, isup) Then
                        ylim = TrovaYSuperficieGen(gp_xfalda(i), isup)
                        If Not Double.IsNaN(ylim) Then
                            If gp_yfalda(i) > ylim Then
                                AggiungiPaletto(gp_xfalda(i), ylim, False)
                            End If
                        End If
                    End If
                    'inserisco le ascisse fra gli estremi delle strisce in intersezione
                    'con la falda e la spezzata del paletto
                    pf1 = New G2dPunto(gp_xfalda(i), gp_yfalda(i))
                    ' The segment from the last water-table vertex runs back to vertex 0, so here
                    ' the water table is closed into a loop.
                    If i < gp_npfalda - 1 Then
                        pf2 = New G2dPunto(gp_xfalda(i + 1), gp_yfalda(i + 1))
                    Else
                        pf2 = New G2dPunto(gp_xfalda(0), gp_yfalda(0))
                    End If

                    ' Crossings of the water-table segment with each layer boundary segment count
                    ' only when their abscissa falls in surface segment j; with a left-open,
                    ' right-closed interval each abscissa belongs to at most one surface segment.
                    For j1 = 0 To gp_numstra - 1
                        For k = 0 To gp_punstr(j1) - 1
                            pt1 = New G2dPunto(gp_xistra(k, j1), gp_yistra(k, j1))
                            pt2 = New G2dPunto(gp_xistra(k + 1, j1), gp_yistra(k + 1, j1))

                            ' Only a single crossing point is used; a return of 2 adds nothing
                            ' here.
                            If G2d.IntersecaSegmenti(pt1, pt2, pf1, pf2, pint1, pint2) = 1 Then
                                xint = pint1.x
                                If xint > gp_xspunto(j, isup) And xint <= gp_xspunto(j + 1, isup) Then
                                    ylim = TrovaYSuperficieGen(xint, isup)
                                    If Not Double.IsNaN(ylim) Then
                                        If pint1.y > ylim Then
                                            AggiungiPaletto(xint, ylim, False)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
                    ' The water-table segment is crossed with surface segment j itself; those
                    ' points lie on the surface and are passed directly.
                    pt1 = New G2dPunto(gp_xspunto(j, isup), gp_yspunto(j, isup))
                    pt2 = New G2dPunto(gp_xspunto(j + 1, isup), gp_yspunto(j + 1, isup))
                    'il segmento che unisce due punti della superficie può contenere un punto
                    'della spezzata della falda
                    If G2d.IntersecaSegmenti(pf1, pf2, pt1, pt2, pint1, pint2) = 1 Then
                        AggiungiPaletto(pint1.x, pint1.y, False)
                    ElseIf G2d.IntersecaSegmenti(pf1, pf2, pt1, pt2, pint1, pint2) = 2 Then
                        AggiungiPaletto(pint1.x, pint1.y, False)
                        AggiungiPaletto(pint2.x, pint2.y, False)
                    End If
                Next
            Next
        End If

        'Aggiungo i punti di intersezione dei muri con la superficie generica
        If gp_nmur > 0 Then
            ' For each wall, both the abscissa gp_xmur and the base abscissa xtemp1 are projected
            ' onto the surface, each only when gp_ymur lies above the surface there.
            For i = 0 To gp_nmur - 1
                For j = 0 To gp_numpunt(isup) - 2
                    'inserisco i punti di intersezione dei muri che hanno ascissa
                    'compresa fra le ascisse delle estremità della superficie
                    If gp_xmur(i) > gp_xspunto(j, isup) And gp_xmur(i) <= gp_xspunto(j + 1, isup) Then
                        ylim = TrovaYSuperficieGen(gp_xmur(i), isup)
                        If Not Double.IsNaN(ylim) Then
                            If gp_ymur(i) > ylim Then
                                AggiungiPaletto(gp_xmur(i), ylim, False)
                            End If
                        End If
                    End If

                    'Ascissa in base del muro
                    xtemp1 = gp_xmur(i) - gp_murbas(gp_punmur(i))
                    ' Example: gp_xmur = 10 with a base width of 3 gives xtemp1 = 7, and a post at
                    ' (7, surface ordinate at 7) if gp_ymur is above it.
                    If xtemp1 > gp_xspunto(j, isup) And xtemp1 <= gp_xspunto(j + 1, isup) Then
                        ylim = TrovaYSuperficieGen(xtemp1, isup)
                        If Not Double.IsNaN(ylim) Then
                            If gp_ymur(i) > ylim Then
                                AggiungiPaletto(xtemp1, ylim, False)
                            End If
                        End If
                    End If
                Next
            Next
        End If

        'Aggiungo i punti di intersezione delle gradonature con la superficie generica
        If gp_ngra > 0 Then
            ' A step counts only when ControllaGradonatura accepts it and gp_attgra is set; each
            ' vertex of its polygon from CreaPoligonoDelGradone that overhangs the surface is
            ' projected onto it.
            For i = 0 To gp_ngra - 1
                If ControllaGradonatura(i) And gp_attgra Then
                    pp1 = CreaPoligonoDelGradone(i)
                    For j = 0 To pp1.NumVertici - 1
                        For l = 0 To gp_numpunt(isup) - 2

                            If pp1.Vertice(j).x > gp_xspunto(l, isup) And pp1.Vertice(j).x <= gp_xspunto(l + 1, isup) Then
                                ylim = TrovaYSuperficieGen(pp1.Vertice(j).x, isup)
                                If Not Double.IsNaN(ylim) Then
                                    'Se il punto più a monte è internamente al prisma di spinta
                                    If pp1.Vertice(j).y > ylim Then
                                        ' These projections pass True as the third argument,
                                        ' unlike the layer, water-table and wall points.
                                        AggiungiPaletto((pp1.Vertice(j).x), ylim, True)
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            Next
        End If

        'Aggiungo i punti di intersezione delle terre rinforzate 
        'con la superficie generica satente isup
        If gp_nter > 0 Then
            ' For each reinforced-earth block the four corners are built from its type data, then
            ' projected and intersected like the other features.
            For c = 0 To gp_nter - 1
                tipter = gp_punter(c)
                ' Block height from its type: gp_ternel times gp_terint. Example: 5 and 0.6 give
                ' altter = 3.
                altter = gp_ternel(tipter) * gp_terint(tipter)
                vert1 = New G2dPunto(gp_xter(c), gp_yter(c))
                ' gp_terinc is in degrees and is converted to radians. Example: vert1 = (20, 0),
                ' altter = 3 and 45° give vert2 = (17, 3); with gp_terlun = 4, pter1 = (13, 3) and
                ' pter2 = (16, 0).
                vert2 = New G2dPunto(vert1.x - (altter * Math.Tan(gp_terinc(tipter) * Math.PI / 180)), vert1.y + altter)
                pter1 = New G2dPunto(vert2.x - gp_terlun(tipter), vert2.y)
                pter2 = New G2dPunto(vert1.x - gp_terlun(tipter), vert1.y)

                ' The corners are computed for every block but used only when
                ' ControllaTerraRinforzata passes and gp_attint is set.
                If ControllaTerraRinforzata(c) And gp_attint Then
                    'Ascisse dei punti limite tali da essere interni al prisma di spinta
                    For i = 0 To gp_numpunt(isup) - 2
                        ' Each corner overhanging surface segment i is projected onto it with True
                        ' as third argument; the interval is left-open and right-closed, as for
                        ' the water table.
                        If vert1.x > gp_xspunto(i, isup) And vert1.x <= gp_xspunto(i + 1, isup) Then
                            ylim = TrovaYSuperficieGen(vert1.x, isup)
                            If Not Double.IsNaN(ylim) Then
                                If vert1.y > ylim Then
                                    AggiungiPaletto(vert1.x, ylim, True)
                                End If
                            End If
                        End If
                        If vert2.x > gp_xspunto(i, isup) And vert2.x <= gp_xspunto(i + 1, isup) Then
                            ylim = TrovaYSuperficieGen(vert2.x, isup)
                            If Not Double.IsNaN(ylim) Then
                                If vert2.y > ylim Then
                                    AggiungiPaletto(vert2.x, ylim, True)
                                End If
                            End If
                        End If
                        If pter1.x > gp_xspunto(i, isup) And pter1.x <= gp_xspunto(i + 1, isup) Then
                            ylim = TrovaYSuperficieGen(pter1.x, isup)
                            If Not Double.IsNaN(ylim) Then
                                If pter1.y > ylim Then
                                    AggiungiPaletto(pter1.x, ylim, True)
                                End If
                            End If
                        End If
                        If pter2.x > gp_xspunto(i, isup) And pter2.x <= gp_xspunto(i + 1, isup) Then
                            ylim = TrovaYSuperficieGen(pter2.x, isup)
                            If Not Double.IsNaN(ylim) Then
                                If pter2.y > ylim Then
                                    AggiungiPaletto(pter2.x, ylim, True)
                                End If
                            End If
                        End If

                        pf1 = New G2dPunto(gp_xspunto(i, isup), gp_yspunto(i, isup))
                        pf2 = New G2dPunto(gp_xspunto(i + 1, isup), gp_yspunto(i + 1, isup))
                        ' The back edge pter1–pter2 and the base edge pter2–vert1 are crossed with
                        ' surface segment i; those points lie on the surface and go in with False.
                        If G2d.IntersecaSegmenti(pter1, pter2, pf1, pf2, pint1, pint2) = 1 Then
                            AggiungiPaletto(pint1.x, pint1.y, False)
                        ElseIf G2d.IntersecaSegmenti(pter1, pter2, pf1, pf2, pint1, pint2) = 2 Then
                            AggiungiPaletto(pint1.x, pint1.y, False)
                            AggiungiPaletto(pint2.x, pint2.y, False)
                        End If
                        If G2d.IntersecaSegmenti(pter2, vert1, pf1, pf2, pint1, pint2) = 1 Then
                            AggiungiPaletto(pint1.x, pint1.y, False)
                        ElseIf G2d.IntersecaSegmenti(pter2, vert1, pf1, pf2, pint1, pint2) = 2 Then
                            AggiungiPaletto(pint1.x, pint1.y, False)
                            AggiungiPaletto(pint2.x, pint2.y, False)
                        End If
                    Next

                    ' Each layer boundary segment is crossed with the four block edges in turn:
                    ' face vert1–vert2, top vert2–pter1, back pter1–pter2 and base pter2–vert1.
                    For ll = 0 To gp_numstra - 1
                        For ins = 0 To gp_punstr(ll) - 1
                            'Se il punto è interno alla superficie
                            pt1 = New G2dPunto(gp_xistra(ins, ll), gp_yistra(ins, ll))
                            pt2 = New G2dPunto(gp_xistra(ins + 1, ll), gp_yistra(ins + 1, ll))
                            If G2d.IntersecaSegmenti(pt1, pt2, vert1, vert2, pint1, pint2) = 1 Then
                                xint = pint1.x
                                ' A single crossing point counts if its abscissa is within the
                                ' whole surface, ends included, and it lies above the surface; the
                                ' post is then placed on the surface below it.
                                If xint >= gp_xspunto(0, isup) And xint <= gp_xspunto(gp_numpunt(isup) - 1, isup) Then
                                    ylim = TrovaYSuperficieGen(xint, isup)
                                    If Not Double.IsNaN(ylim) Then
                                        If pint1.y > ylim Then
                                            AggiungiPaletto(xint, ylim, False)
                                        End If
                                    End If
                                End If
                            End If

                            If G2d.IntersecaSegmenti(pt1, pt2, vert2, pter1, pint1, pint2) = 1 Then
                                xint = pint1.x
                                If xint >= gp_xspunto(0, isup) And xint <= gp_xspunto(gp_numpunt(isup) - 1, isup) Then
                                    ylim = TrovaYSuperficieGen(xint, isup)
                                    If Not Double.IsNaN(ylim) Then
                                        If pint1.y > ylim Then
                                            AggiungiPaletto(xint, ylim, False)
                                        End If
                                    End If
                                End If
                            End If

                            If G2d.IntersecaSegmenti(pt1, pt2, pter1, pter2, pint1, pint2) = 1 Then
                                xint = pint1.x
                                If xint >= gp_xspunto(0, isup) And xint <= gp_xspunto(gp_numpunt(isup) - 1, isup) Then
                                    ylim = TrovaYSuperficieGen(xint, isup)
                                    If Not Double.IsNaN(ylim) Then
                                        If pint1.y > ylim Then
                                            AggiungiPaletto(xint, ylim, False)
                                        End If
                                    End If
                                End If
                            End If

                            If G2d.IntersecaSegmenti(pt1, pt2, pter2, vert1, pint1, pint2) = 1 Then
                                xint = pint1.x
                                If xint >= gp_xspunto(0, isup) And xint <= gp_xspunto(gp_numpunt(isup) - 1, isup) Then
                                    ylim = TrovaYSuperficieGen(xint, isup)
                                    If Not Double.IsNaN(ylim) Then
                                        If pint1.y > ylim Then
                                            AggiungiPaletto(xint, ylim, False)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next

                    'Se è presente la falda
                    If gp_attfal And gp_npfalda > 0 Then
                        'Intersezione della terra con la falda
                        For l = 0 To gp_npfalda - 2
                            ' The same four-edge test against each water-table segment from l to
                            ' l+1; this loop does not join the last water-table vertex back to the
                            ' first.
                            pf1 = New G2dPunto(gp_xfalda(l), gp_yfalda(l))
                            pf2 = New G2dPunto(gp_xfalda(l + 1), gp_yfalda(l + 1))

                            If G2d.IntersecaSegmenti(pf1, pf2, vert1, vert2, pint1, pint2) = 1 Then
                                xint = pint1.x
                                If xint >= gp_xspunto(0, isup) And xint <= gp_xspunto(gp_numpunt(isup) - 1, isup) Then
                                    ylim = TrovaYSuperficieGen(xint, isup)
                                    If Not Double.IsNaN(ylim) Then
                                        If pint1.y > ylim Then
                                            AggiungiPaletto(xint, ylim, False)
                                        End If
                                    End If
                                End If
                            End If

                            If G2d.IntersecaSegmenti(pf1, pf2, vert2, pter1, pint1, pint2) = 1 Then
                                xint = pint1.x
                                If xint >= gp_xspunto(0, isup) And xint <= gp_xspunto(gp_numpunt(isup) - 1, isup) Then
                                    ylim = TrovaYSuperficieGen(xint, isup)
                                    If Not Double.IsNaN(ylim) Then
                                        If pint1.y > ylim Then
                                            AggiungiPaletto(xint, ylim, False)
                                        End If
                                    End If
                                End If
                            End If

                            If G2d.IntersecaSegmenti(pf1, pf2, pter1, pter2, pint1, pint2) = 1 Then
                                xint = pint1.x
                                If xint >= gp_xspunto(0, isup) And xint <= gp_xspunto(gp_numpunt(isup) - 1, isup) Then
                                    ylim = TrovaYSuperficieGen(xint, isup)
                                    If Not Double.IsNaN(ylim) Then
                                        If pint1.y > ylim Then
                                            AggiungiPaletto(xint, ylim, False)
                                        End If
                                    End If
                                End If
                            End If

                            If G2d.IntersecaSegmenti(pf1, pf2, pter2, vert1, pint1, pint2) = 1 Then
                                xint = pint1.x
                                If xint >= gp_xspunto(0, isup) And xint <= gp_xspunto(gp_numpunt(isup) - 1, isup) Then
                                    ylim = TrovaYSuperficieGen(xint, isup)
                                    If Not Double.IsNaN(ylim) Then
                                        If pint1.y > ylim Then
                                            AggiungiPaletto(xint, ylim, False)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End If

        'Punti di intersezione dei rinterri con la superficie isup
        If gp_nrin > 0 Then
            ' Backfill polygons from CreaPoligonoDelRinterro follow the same vertex-projection
            ' rule as steps, with True as third argument.
            For n = 0 To gp_nrin - 1
                If ControllaRinterro(n) And gp_attrin Then
                    pp2 = CreaPoligonoDelRinterro(n)
                    For i = 0 To pp2.NumVertici - 1
                        For j = 0 To gp_numpunt(isup) - 2

                            If pp2.Vertice(i).x > gp_xspunto(j, isup) And pp2.Vertice(i).x <= gp_xspunto(j + 1, isup) Then
                                ylim = TrovaYSuperficieGen(pp2.Vertice(i).x, isup)
                                If Not Double.IsNaN(ylim) Then
                                    'Se il punto è interno al poligono considerato inserisco le ascisse
                                    If pp2.Vertice(i).y > ylim Then
                                        AggiungiPaletto(pp2.Vertice(i).x, ylim, True)
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            Next
        End If

        ' gp_strisce picks the regular subdivision: 0 splits the surface width into gp_numstri
        ' equal slices, 1 uses the fixed width gp_larstri; any other value adds no regular posts.
        If gp_strisce = 0 Then
            'Caso di discretizzazione in un numero di strisce
            larstr = (gp_xspunto(gp_numpunt(isup) - 1, isup) - gp_xspunto(0, isup)) / gp_numstri

            ' Example: a surface from x = 0 to x = 30 with gp_numstri = 10 gives larstr = 3 and
            ' candidate abscissae 0, 3, ..., 30.
            numpal = gp_numstri + 1
            For i = 0 To numpal - 1
                temp = gp_xspunto(0, isup) + i * larstr

                'Trovo le ordinate dei punti relativi alle ascisse delle strisce
                'comprese fra le ascisse delle estremità della superficie
                For j = 0 To gp_numpunt(isup) - 2
                    ' Strict bounds skip abscissae on a surface vertex, both ends included, since
                    ' those were passed in the first loop.
                    If temp > gp_xspunto(j, isup) And temp < gp_xspunto(j + 1, isup) Then
                        ylim = TrovaYSuperficieGen(temp, isup)
                        If Not Double.IsNaN(ylim) Then
                            AggiungiPaletto(temp, ylim, False)
                        End If
                    End If
                Next
            Next
        ElseIf gp_strisce = 1 Then
            'Caso di discretizzazione in base ad una larghezza fissata
            numpal = 1 + Int((gp_xspunto(gp_numpunt(isup) - 1, isup) - gp_xspunto(0, isup)) / gp_larstri)

            ' Example: width 30 and gp_larstri = 4 give numpal = 1 + Int(7.5) = 8; the two ends
            ' are passed directly and interior posts go at 4, 8, ..., 24, so the last slice is 6
            ' wide.
            temp = gp_xspunto(0, isup)
            ylim = gp_yspunto(0, isup)
            AggiungiPaletto(temp, ylim, False)

            temp = gp_xspunto(gp_numpunt(isup) - 1, isup)
            ylim = gp_yspunto(gp_numpunt(isup) - 1, isup)
            AggiungiPaletto(temp, ylim, False)

            For i = 1 To numpal - 2
                temp = gp_xspunto(0, isup) + i * gp_larstri

                'Trovo le ordinate dei punti relativi alle ascisse delle strisce
                'comprese fra le ascisse delle estremità della superficie
                For j = 0 To gp_numpunt(isup) - 2
                    If temp > gp_xspunto(j, isup) And temp < gp_xspunto(j + 1, isup) Then
                        ylim = TrovaYSuperficieGen(temp, isup)
                        If Not Double.IsNaN(ylim) Then
                            AggiungiPaletto(temp, ylim, False)
                        End If
                    End If
                Next
            Next
        End If

        'Per semplicità codice: numero dei palettti 
        numpal = gp_numpal - 1

        'verifico se ci sono punti di ascissa uguale fra tutti i paletti
        'attualmente presenti
        For i = 0 To numpal - 1
            'legenda ter (terra), str(strato),fal(falda), gra(gradonatura) 
            'e rin(rinterro)
            npolfal = 0
            ' Slice i lies between posts i and i+1, and numpal here counts slices, one fewer than
            ' gp_numpal posts; the water-table polygon of the slice is built first.
            If gp_attfal And gp_npfalda > 0 Then
                ' Count and ordinates of the water table on post i (ter1, ter2) and on post i+1
                ' (ter3, ter4).
                npolter = PuntiPalettoFalda(i, ter1, ter2)
                npolterr = PuntiPalettoFalda(i + 1, ter3, ter4)

                ' Fewer than three points give no polygon, so 1 + 1 is dropped, 2 + 1 or 1 + 2
                ' give a triangle and 2 + 2 a quadrilateral; vertices run up post i, across to
                ' post i+1, then back along post i+1 and post i.
                If npolter > 0 And npolterr > 0 And npolter + npolterr >= 3 Then
                    npolfal = npolter + npolterr
                    xp(0) = gp_xpalet(i)
                    xter(0) = ter1

                    xp(1) = gp_xpalet(i + 1)
                    xter(1) = ter3

                    ' Example: counts 1 and 2 give xp = (xi, xi+1, xi+1) with ordinates (ter1,
                    ' ter3, ter4); counts 2 and 1 give (xi, xi+1, xi) with (ter1, ter3, ter2).
                    If npolterr = 2 Then
                        xp(2) = gp_xpalet(i + 1)
                        xter(2) = ter4
                        'aumento il numero dei punti: inserisco 2 punti
                        If npolter = 2 Then
                            xp(3) = gp_xpalet(i)
                            xter(3) = ter2
                        End If
                    Else
                        xp(2) = gp_xpalet(i)
                        xter(2) = ter2
                    End If
                End If
            End If

            'punti e ordinate caratteristici delle superfici dei poligoni delle terre
            For k = 0 To gp_nter - 1
                ' Each block is tried in turn, and the loop stops at the first one that forms a
                ' polygon in this slice, so only one block's polygon reaches
                ' ComponiPoligonoStrato.
                npoligter = 0
                If ControllaTerraRinforzata(k) And gp_attint Then
                    npolig = PuntiPalettoTerra(k, i, ter1, ter2)
                    npoligag = PuntiPalettoTerra(k, i + 1, ter3, ter4)

                    If npolig > 0 And npoligag > 0 And npolig + npoligag >= 3 Then
                        npoligter = npolig + npoligag

                        pt(0) = gp_xpalet(i)
                        ptt(0) = ter1

                        pt(1) = gp_xpalet(i + 1)
                        ptt(1) = ter3

                        ' The block's type goes with its polygon so that ComponiPoligonoStrato can
                        ' tell which block it is.
                        npunter = gp_punter(k)

                        If npoligag = 2 Then
                            pt(2) = gp_xpalet(i + 1)
                            ptt(2) = ter4

                            'aumento il numero dei punti: inserisco 2 punti
                            If npolig = 2 Then
                                'baricentro del poligono
                                baric = New G2dPunto(gp_xpalet(i) + Math.Abs(gp_xpalet(i + 1) - gp_xpalet(i)) / 2, Math.Min(ter2, ter4) + Math.Abs(ter2 - ter4) / 2)

                                'ricerco l'ordinata dell'intradosso
                                If PuntoEntroStrati(baric.x, baric.y) = True Then
                                Else
                                    ' When the point midway between the posts, at mid-height
                                    ' between ter2 and ter4, is outside the strata, ter2 is
                                    ' replaced by the lower ordinate of a vertical pair of points
                                    ' at post i in TrovaLimiteSuperiore(True, True); if several
                                    ' pairs match, the last one found wins. Example: pair (xi, 7),
                                    ' (xi, 5) gives ter2 = 5.
                                    pins1 = TrovaLimiteSuperiore(True, True)
                                    For l = 0 To pins1.Numero - 2
                                        If pins1.Punto(l).x = gp_xpalet(i) And pins1.Punto(l).x = pins1.Punto(l + 1).x Then
                                            ter2 = Math.Min(pins1.Punto(l).y, pins1.Punto(l + 1).y)
                                        End If
                                    Next
                                End If
                                pt(3) = gp_xpalet(i)
                                ptt(3) = ter2
                            End If
                        Else
                            ' With one point on post i+1 the third vertex lies on post i at ter2;
                            ' when post i has two points the same ter2 adjustment may apply and
                            ' pt(2) is rewritten with the result.
                            pt(2) = gp_xpalet(i)
                            ptt(2) = ter2

                            'aumento il numero dei punti: inserisco 2 punti
                            If npolig = 2 Then
                                'baricentro del poligono
                                baric = New G2dPunto(gp_xpalet(i) + Math.Abs(gp_xpalet(i + 1) - gp_xpalet(i)) / 2, Math.Min(ter2, ter4) + Math.Abs(ter2 - ter4) / 2)

                                'ricerco l'ordinata dell'intradosso
                                If PuntoEntroStrati(baric.x, baric.y) = True Then
                                Else
                                    pins2 = TrovaLimiteSuperiore(True, True)
                                    For l = 0 To pins2.Numero - 2
                                        If pins2.Punto(l).x = gp_xpalet(i) And pins2.Punto(l + 1).x = pins2.Punto(l).x Then
                                            ter2 = Math.Min(pins2.Punto(l).y, pins2.Punto(l + 1).y)
                                        End If
                                    Next
                                End If
                                pt(2) = gp_xpalet(i)
                                ptt(2) = ter2
                            End If
                        End If
                    End If
                Else
                    'per avere formati il vettore npunter che è sommato di un indice
                    'per far distinguere gli elementi reali dai fittizi
                    'reale   p1 p2 p3
                    'reale   p1 p2 p3  adattamento o p1 p2 p3 
                    '                  fittizio                fittizio
                    'vettore 0  1  2   3(fittizio)        4(fittizio)
                    '        0  1  2                      0
                    'npunter Ho 1  2   0               Ho 0  1
                    npunter = -1
                End If
                ' npoligter stays 0 for a block without a polygon, so the search continues to the
                ' next block.
                If npoligter > 0 Then Exit For
            Next

            ' The slice's polygon count starts at zero here; the step and backfill loops below
            ' take their slot from it and then increment it.
            gp_npolig(i) = 0
            ' For each layer j the stratum polygon follows the same one-or-two-points-per-post
            ' rule, and ComponiPoligonoStrato is called only with at least three vertices, also
            ' receiving the slice's water-table and reinforced-earth polygons.
            For j = 0 To gp_numstra - 1
                npoligst = 0
                npoligstr = PuntiPalettoStrato(i, j, ter1, ter2)
                npoligstr1 = PuntiPalettoStrato(i + 1, j, ter3, ter4)

                If npoligstr > 0 And npoligstr1 > 0 And npoligstr + npoligstr1 >= 3 Then
                    npoligst = npoligstr + npoligstr1

                    p(0) = gp_xpalet(i)
                    pter(0) = ter1

                    p(1) = gp_xpalet(i + 1)
                    pter(1) = ter3

                    If npoligstr1 = 2 Then
                        p(2) = gp_xpalet(i + 1)
                        pter(2) = ter4

                        'aumento il numero dei punti: inserisco 2 punti
                        If npoligstr = 2 Then
                            'baricentro del poligono
                            baric = New G2dPunto(gp_xpalet(i) + Math.Abs(gp_xpalet(i + 1) - gp_xpalet(i)) / 2, Math.Min(ter2, ter4) + Math.Abs(ter2 - ter4) / 2)

                            'ricerco l'ordinata
                            If PuntoEntroStrati(baric.x, baric.y) = True Then
                            Else
                                ' Same intrados adjustment of ter2 as for the reinforced earths,
                                ' used for the fourth vertex on post i.
                                pins3 = TrovaLimiteSuperiore(True, True)
                                For l = 0 To pins3.Numero - 2
                                    If pins3.Punto(l).x = gp_xpalet(i) And pins3.Punto(l + 1).x = pins3.Punto(l).x Then

                                        ter2 = Math.Min(pins3.Punto(l).y, pins3.Punto(l + 1).y)
                                    End If
                                Next
                            End If
                            p(3) = gp_xpalet(i)
                            pter(3) = ter2
                        End If
                    Else
                        p(2) = gp_xpalet(i)
                        pter(2) = ter2

                        'aumento il numero dei punti: inserisco 2 punti
                        If npoligstr = 2 Then
                            'baricentro del poligono
                            baric = New G2dPunto(gp_xpalet(i) + Math.Abs(gp_xpalet(i + 1) - gp_xpalet(i)) / 2, Math.Min(ter2, ter4) + Math.Abs(ter2 - ter4) / 2)

                            'ricerco l'ordinata
                            If PuntoEntroStrati(baric.x, baric.y) = True Then
                            Else
                                ' Same adjustment; the result overwrites the third vertex on post
                                ' i.
                                pins4 = TrovaLimiteSuperiore(True, True)

                                For l = 0 To pins4.Numero - 2
                                    If pins4.Punto(l).x = gp_xpalet(i) And pins4.Punto(l + 1).x = pins4.Punto(l).x Then
                                        ter2 = Math.Min(pins4.Punto(l).y, pins4.Punto(l + 1).y)
                                    End If
                                Next
                            End If
                            p(2) = gp_xpalet(i)
                            pter(2) = ter2
                        End If
                    End If

                    'compongo il poligono
                    ComponiPoligonoStrato(i, j, npoligst, p, pter, npolfal, xp, xter, npoligter, pt, ptt, npunter)
                End If
            Next


            ' Step polygons are written straight into the slice's polygon tables
            ' gp_xverpol/gp_yverpol at slot nvert.
            For j = 0 To gp_ngra - 1
                If ControllaGradonatura(j) And gp_attgra Then
                    npoligstr = PuntiPalettoGradonatura(j, i, ter1, ter2)
                    npoligstr1 = PuntiPalettoGradonatura(j, i + 1, ter3, ter4)
                    If npoligstr > 0 And npoligstr1 > 0 And npoligstr + npoligstr1 >= 3 Then
                        nvert = gp_npolig(i)
                        ' Vertex count is the sum of the two post counts, 3 or 4.
                        gp_nverpol(i, nvert) = npoligstr + npoligstr1

                        gp_xverpol(i, nvert, 0) = gp_xpalet(i)
                        gp_yverpol(i, nvert, 0) = ter1

                        gp_xverpol(i, nvert, 1) = gp_xpalet(i + 1)
                        gp_yverpol(i, nvert, 1) = ter3

                        If npoligstr1 = 2 Then
                            gp_xverpol(i, nvert, 2) = gp_xpalet(i + 1)
                            gp_yverpol(i, nvert, 2) = ter4

                            'aumento il numero dei punti: inserisco 2 punti
                            If npoligstr = 2 Then
                                'baricentro del poligono
                                baric = New G2dPunto(gp_xpalet(i) + Math.Abs(gp_xpalet(i + 1) - gp_xpalet(i)) / 2, Math.Min(ter2, ter4) + Math.Abs(ter2 - ter4) / 2)

                                'ricerco l'ordinata
                                If PuntoEntroStrati(baric.x, baric.y) = True Then
                                Else
                                    ' Same ter2 adjustment as for the strata before storing the
                                    ' fourth vertex.
                                    pins5 = TrovaLimiteSuperiore(True, True)
                                    For l = 0 To pins5.Numero - 2
                                        If pins5.Punto(l).x = gp_xpalet(i) And pins5.Punto(l + 1).x = pins5.Punto(l).x Then
                                            ter2 = Math.Min(pins5.Punto(l).y, pins5.Punto(l + 1).y)
                                        End If
                                    Next
                                End If
                                gp_xverpol(i, nvert, 3) = gp_xpalet(i)
                                gp_yverpol(i, nvert, 3) = ter2
                            End If
                        Else
                            gp_xverpol(i, nvert, 2) = gp_xpalet(i)
                            gp_yverpol(i, nvert, 2) = ter2

                            'aumento il numero dei punti: inserisco 2 punti
                            If npoligstr = 2 Then
                                'baricentro del poligono
                                baric = New G2dPunto(gp_xpalet(i) + Math.Abs(gp_xpalet(i + 1) - gp_xpalet(i)) / 2, Math.Min(ter2, ter4) + Math.Abs(ter2 - ter4) / 2)

                                'ricerco l'ordinata
                                If PuntoEntroStrati(baric.x, baric.y) = True Then
                                Else
                                    ' Same ter2 adjustment, overwriting the third vertex.
                                    pins6 = TrovaLimiteSuperiore(True, True)
                                    For l = 0 To pins6.Numero - 2
                                        If pins6.Punto(l).x = gp_xpalet(i) And pins6.Punto(l + 1).x = pins6.Punto(l).x Then
                                            ter2 = Math.Min(pins6.Punto(l).y, pins6.Punto(l + 1).y)
                                        End If
                                    Next
                                End If

                                gp_xverpol(i, nvert, 2) = gp_xpalet(i)
                                gp_yverpol(i, nvert, 2) = ter2
                            End If
                        End If

                        ' The entry after the last vertex repeats vertex 0, so the polygon is
                        ' stored closed. Example: a triangle fills entries 0 to 2 and entry 3
                        ' copies entry 0.
                        gp_xverpol(i, nvert, gp_nverpol(i, nvert)) = gp_xverpol(i, nvert, 0)
                        gp_yverpol(i, nvert, gp_nverpol(i, nvert)) = gp_yverpol(i, nvert, 0)

                        ' Material code: 21 plus the step index; the weight and strength lookups
                        ' below map codes 21 to 50 back to steps by subtracting 21.
                        gp_punterpol(i, nvert) = j + 21

                        ' Step polygons are stored as not saturated, so the dry-weight table is
                        ' used for them.
                        gp_bagnatpol(i, nvert) = False
                        gp_npolig(i) = gp_npolig(i) + 1
                    End If
                End If
            Next

            ' Backfill polygons are built like the step polygons, in the next free slots of the
            ' same slice.
            For j = 0 To gp_nrin - 1
                If ControllaRinterro(j) And gp_attrin Then
                    npoligstr = PuntiPalettoRinterro(j, i, ter1, ter2)
                    npoligstr1 = PuntiPalettoRinterro(j, i + 1, ter3, ter4)

                    If npoligstr > 0 And npoligstr1 > 0 And npoligstr + npoligstr1 >= 3 Then

                        nvert = gp_npolig(i)
                        gp_nverpol(i, nvert) = npoligstr + npoligstr1
                        gp_xverpol(i, nvert, 0) = gp_xpalet(i)
                        gp_yverpol(i, nvert, 0) = ter1
                        gp_xverpol(i, nvert, 1) = gp_xpalet(i + 1)
                        gp_yverpol(i, nvert, 1) = ter3
                        If npoligstr1 = 2 Then
                            gp_xverpol(i, nvert, 2) = gp_xpalet(i + 1)
                            gp_yverpol(i, nvert, 2) = ter4
                            'aumento il numero dei punti: inserisco 2 punti
                            If npoligstr = 2 Then
                                'baricentro del poligono
                                baric = New G2dPunto(gp_xpalet(i) + Math.Abs(gp_xpalet(i + 1) - gp_xpalet(i)) / 2, Math.Min(ter2, ter4) + Math.Abs(ter2 - ter4) / 2)

                                'ricerco l'ordinata
                                If PuntoEntroStrati(baric.x, baric.y) = True Then
                                Else
                                    ' Same ter2 adjustment as the other materials.
                                    pins7 = TrovaLimiteSuperiore(True, True)
                                    For l = 0 To pins7.Numero - 2
                                        If pins7.Punto(l).x = gp_xpalet(i) And pins7.Punto(l + 1).x = pins7.Punto(l).x Then
                                            ter2 = Math.Min(pins7.Punto(l).y, pins7.Punto(l + 1).y)
                                        End If
                                    Next
                                End If
                                gp_xverpol(i, nvert, 3) = gp_xpalet(i)
                                gp_yverpol(i, nvert, 3) = ter2
                            End If
                        Else
                            gp_xverpol(i, nvert, 2) = gp_xpalet(i)
                            gp_yverpol(i, nvert, 2) = ter2
                            'aumento il numero dei punti: inserisco 2 punti
                            If npoligstr = 2 Then
                                'baricentro del poligono
                                baric = New G2dPunto(gp_xpalet(i) + Math.Abs(gp_xpalet(i + 1) - gp_xpalet(i)) / 2, Math.Min(ter2, ter4) + Math.Abs(ter2 - ter4) / 2)

                                'ricerco l'ordinata
                                If PuntoEntroStrati(baric.x, baric.y) = True Then
                                Else
                                    pins8 = TrovaLimiteSuperiore(True, True)
                                    For l = 0 To pins8.Numero - 2
                                        If pins8.Punto(l).x = gp_xpalet(i) And pins8.Punto(l + 1).x = pins8.Punto(l).x Then
                                            ter2 = Math.Min(pins8.Punto(l).y, pins8.Punto(l + 1).y)
                                        End If
                                    Next
                                End If

                                gp_xverpol(i, nvert, 2) = gp_xpalet(i)
                                gp_yverpol(i, nvert, 2) = ter2
                            End If
                        End If
                        ' Closes the polygon by repeating vertex 0 after the last vertex.
                        gp_xverpol(i, nvert, gp_nverpol(i, nvert)) = gp_xverpol(i, nvert, 0)
                        gp_yverpol(i, nvert, gp_nverpol(i, nvert)) = gp_yverpol(i, nvert, 0)
                        ' Backfill codes start at 51 and are mapped back by subtracting 51.
                        gp_punterpol(i, nvert) = j + 51
                        gp_bagnatpol(i, nvert) = False
                        gp_npolig(i) = gp_npolig(i) + 1
                    End If
                End If
            Next
        Next

        'Inizializzo il vettore delle ordinate superiori
        gp_ysupal(0) = gp_ypalet(0)
        ' The end posts take their own base ordinate as top ordinate.
        gp_ysupal(gp_numpal - 1) = gp_ypalet(gp_numpal - 1)

        ' Each interior post gets the highest ordinate among the vertices of slice i's polygons
        ' lying exactly on its abscissa; only the slice to its right is checked, and with no such
        ' vertex the value stays NegativeInfinity.
        For i = 1 To gp_numpal - 2
            temp = Double.NegativeInfinity

            For j = 0 To gp_npolig(i) - 1
                For k = 0 To gp_nverpol(i, j) - 1
                    If gp_xverpol(i, j, k) = gp_xpalet(i) Then
                        If gp_yverpol(i, j, k) > temp Then
                            temp = gp_yverpol(i, j, k)
                        End If
                    End If
                Next
            Next
            gp_ysupal(i) = temp
        Next

        ' Whole-mass accumulators, summed over all slices.
        pmuint = 0
        pesos = 0
        yvert = 0
        For i = 0 To numpal - 1
            peso = 0
            baricx = 0
            baricy = 0

            For j = 0 To gp_npolig(i) - 1
                ' Each stored polygon is rebuilt from the tables to compute its area and centroid;
                ' the repeated closing vertex is left out.
                poligon = New G2dPoligono(gp_nverpol(i, j))
                For k = 0 To gp_nverpol(i, j) - 1
                    poligon.Vertice(k) = New G2dPunto(gp_xverpol(i, j, k), gp_yverpol(i, j, k))
                Next

                gp_areapol(i, j) = 0
                'linea di calcolo provvisoria
                gp_areapol(i, j) = Math.Abs(poligon.Area())

                ' The centroid is kept per polygon for the weighted sums and for the sort below.
                baric = poligon.Baricentro()
                gp_barxpol(i, j) = baric.x
                gp_barypol(i, j) = baric.y

                ' Dry unit weight for polygons not flagged saturated, saturated weight otherwise;
                ' codes up to 20 index the soil tables directly, 21 to 50 steps, 51 to 70
                ' backfills and, in the dry branch, 71 to 90 reinforced earths through gp_punter.
                If gp_bagnatpol(i, j) = False Then
                    If gp_punterpol(i, j) <= 20 Then
                        ' Example: a dry weight of 18 with GammaGamma() = 1 gives gsec = 18, and a
                        ' polygon of area 2 adds 36 to peso and 36 times its centroid abscissa to
                        ' baricx.
                        gsec = gp_pessec(gp_punterpol(i, j)) / GammaGamma()
                    ElseIf gp_punterpol(i, j) > 20 And gp_punterpol(i, j) <= 50 Then
                        gsec = gp_grapes(gp_pungra(gp_punterpol(i, j) - 21)) / GammaGamma()
                    ElseIf gp_punterpol(i, j) > 50 And gp_punterpol(i, j) <= 70 Then
                        gsec = gp_rinpes(gp_punrin(gp_punterpol(i, j) - 51)) / GammaGamma()
                    ElseIf gp_punterpol(i, j) > 70 And gp_punterpol(i, j) <= 90 Then
                        gsec = gp_terpes(gp_punter(gp_punterpol(i, j) - 71)) / GammaGamma()
                    End If

                    peso = peso + gp_areapol(i, j) * gsec
                    baricx = baricx + gp_barxpol(i, j) * gp_areapol(i, j) * gsec
                    baricy = baricy + gp_barypol(i, j) * gp_areapol(i, j) * gsec
                Else

                    If gp_punterpol(i, j) <= 20 Then
                        g = gp_pessat(gp_punterpol(i, j)) / GammaGamma()
                    ElseIf gp_punterpol(i, j) > 20 And gp_punterpol(i, j) <= 50 Then
                        g = gp_grasat(gp_pungra(gp_punterpol(i, j) - 21)) / GammaGamma()
                    ElseIf gp_punterpol(i, j) > 50 And gp_punterpol(i, j) <= 70 Then
                        g = gp_rinsat(gp_punrin(gp_punterpol(i, j) - 51)) / GammaGamma()
                    End If

                    ' Saturated polygons add to the same sums, using g in place of gsec.
                    peso = peso + gp_areapol(i, j) * g
                    baricx = baricx + gp_barxpol(i, j) * gp_areapol(i, j) * g
                    baricy = baricy + gp_barypol(i, j) * gp_areapol(i, j) * g
                End If
            Next

            ' Slice weight, with its centroid as the weight-averaged centroid of its polygons.
            ' Example: polygons of weight 36 at x = 5 and 24 at x = 6 give (180 + 144) / 60 = 5.4.
            gp_pesstr(i) = peso
            gp_barxstr(i) = baricx / peso
            gp_barystr(i) = baricy / peso

            pmuint = pmuint + gp_barxstr(i) * gp_pesstr(i)
            pesos = pesos + gp_pesstr(i)
            yvert = yvert + gp_barystr(i) * gp_pesstr(i)

            ' Base width, inclination and length of slice i come from the post base points.
            ' Example: posts (3, 10) and (6, 8) give width 3, inclination atan(2/3) ≈ 0.588 rad,
            ' positive when the base drops to the right, and length √13 ≈ 3.61.
            gp_largst(i) = gp_xpalet(i + 1) - gp_xpalet(i)
            gp_alfast(i) = Math.Atan((gp_ypalet(i) - gp_ypalet(i + 1)) / (gp_xpalet(i + 1) - gp_xpalet(i)))
            p1 = New G2dPunto(gp_xpalet(i), gp_ypalet(i))
            p2 = New G2dPunto(gp_xpalet(i + 1), gp_ypalet(i + 1))

            ' The base length is the square root of the value from DistanzaPuntoPunto2.
            gp_lungst(i) = Math.Sqrt(G2d.DistanzaPuntoPunto2(p1, p2))
        Next

        'calcolo delle grandezze della superficie di rottura
        gp_barxsup = pmuint / pesos
        ' Whole-mass centroid ordinate over total weight, next to the abscissa from pmuint.
        gp_barysup = yvert / pesos
        gp_pesosup = pesos
        ' Radius and centre of surface isup are copied into the shared surface values read by
        ' later steps.
        gp_ragcsup = gp_ragsgen(isup)
        gp_cenxsup = gp_xcensgen(isup)
        gp_cenysup = gp_ycensgen(isup)

        'suddivido ogni poligono in strisce
        For i = 0 To numpal - 1
            ' Exchange sort on centroid ordinate, highest first, so the last polygon of a slice
            ' has the lowest centroid.
            For j = 0 To gp_npolig(i) - 2
                For k = j + 1 To gp_npolig(i) - 1
                    If gp_barypol(i, j) < gp_barypol(i, k) Then
                        ScambiaPoligonoStriscia(i, j, k)
                    End If
                Next
            Next

            ' A slice without polygons keeps whatever gp_coespol and gp_attrpol already hold.
            If gp_npolig(i) > 0 Then
                'inserisco le caratteristiche dell'ultimo poligono evidenziato
                If gp_punterpol(i, gp_npolig(i) - 1) <= 20 Then
                    ' A soil with the nondren law gets gp_rtnond over GammaSu() as cohesion and
                    ' zero friction; otherwise cohesion is divided by GammaCoe() and the friction
                    ' angle is reduced through its tangent.
                    If gp_legter(gp_punterpol(i, gp_npolig(i) - 1)) = LeggeCostitutivaTerre.nondren Then
                        gp_coespol(i) = gp_rtnond(gp_punterpol(i, gp_npolig(i) - 1)) / GammaSu()
                        gp_attrpol(i) = 0
                    Else
                        gp_coespol(i) = gp_coesio(gp_punterpol(i, gp_npolig(i) - 1)) / GammaCoe()
                        gp_attrpol(i) = (gp_angatt(gp_punterpol(i, gp_npolig(i) - 1)) * Math.PI) / 180
                        ' Example: 30° with GammaFi() = 1.25 gives atan(tan 30° / 1.25) =
                        ' atan(0.462) ≈ 24.8°, stored in radians.
                        gp_attrpol(i) = Math.Atan(Math.Tan(gp_attrpol(i)) / (GammaFi()))
                    End If
                ElseIf gp_punterpol(i, gp_npolig(i) - 1) > 20 And gp_punterpol(i, gp_npolig(i) - 1) <= 50 Then
                    ' Steps, backfills and reinforced earths map their code back to an index, look
                    ' up the type through gp_pungra, gp_punrin or gp_punter, and apply the same
                    ' GammaCoe and GammaFi reductions.
                    gp_coespol(i) = gp_gracoe(gp_pungra(gp_punterpol(i, gp_npolig(i) - 1) - 21)) / GammaCoe()
                    gp_attrpol(i) = (gp_graatt(gp_pungra(gp_punterpol(i, gp_npolig(i) - 1) - 21)) * Math.PI) / 180
                    gp_attrpol(i) = Math.Atan(Math.Tan(gp_attrpol(i)) / (GammaFi()))
                ElseIf gp_punterpol(i, gp_npolig(i) - 1) > 50 And gp_punterpol(i, gp_npolig(i) - 1) <= 70 Then
                    gp_coespol(i) = gp_rincoe(gp_punrin(gp_punterpol(i, gp_npolig(i) - 1) - 51)) / GammaCoe()
                    gp_attrpol(i) = (gp_rinatt(gp_punrin(gp_punterpol(i, gp_npolig(i) - 1) - 51)) * Math.PI) / 180
                    gp_attrpol(i) = Math.Atan(Math.Tan(gp_attrpol(i)) / (GammaFi()))
                ElseIf gp_punterpol(i, gp_npolig(i) - 1) > 70 And gp_punterpol(i, gp_npolig(i) - 1) <= 90 Then
                    gp_coespol(i) = gp_tercoe(gp_punter(gp_punterpol(i, gp_npolig(i) - 1) - 71)) / GammaCoe()
                    gp_attrpol(i) = (gp_terang(gp_punter(gp_punterpol(i, gp_npolig(i) - 1) - 71)) * Math.PI) / 180
                    gp_attrpol(i) = Math.Atan(Math.Tan(gp_attrpol(i)) / (GammaFi()))
                End If
            End If
        Next
    End Sub
#End Region

End Module
