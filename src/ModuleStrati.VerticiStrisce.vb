' Divides the soil mass above one circular slip arc into vertical slices and computes, for each
' slice, its weight, its centroid, the geometry of its base and the strength of the material at
' its base, storing everything in the module-level gp_ arrays. Stakes are first placed where
' layers, the water table, walls, benches, reinforced blocks and backfills meet or stand above the
' arc, and then at regular spacing. Each pair of adjacent stakes then bounds a slice, whose
' material polygons are built from the points that the PuntiPaletto* helpers report on both
' stakes. Areas and unit weights of those polygons give the slice and whole-mass results, and the
' polygons are then ordered by height so that the lowest one sets the base cohesion and friction.
' The stake list must be complete before the slice loop starts, because every later step reads
' gp_xpalet, gp_ypalet and gp_numpal.
Imports OmniaIS

Partial Public Module ModuleStrati

#Region "Conci"
    ''' <summary>
    ''' icen selects the circle centre (gp_xcentro/gp_ycentro) and isup the surface drawn from it.
    ''' Together they index the arc end points gp_xpmin/gp_ypmin and gp_xpmax/gp_ypmax, the radius
    ''' gp_ragsup and every TrovaYSuperficie lookup below.
    ''' </summary>
    Public Sub VerticiStrisce(ByVal icen As Integer, ByVal isup As Integer)
        Dim a1 As Double
        Dim peso As Double = 0.0
        Dim gamg As Double = 0.0
        Dim gam As Double = 0.0
        Dim k As Integer = 0
        Dim kf As Integer
        Dim kg As Integer
        Dim pter As Integer = 0
        Dim i1 As G2dPunto = Nothing
        Dim i2 As G2dPunto = Nothing
        Dim ipal As Integer
        Dim inip As Integer
        Dim i As Integer
        Dim kr As Integer
        Dim iniz As Integer
        Dim j As Integer
        Dim incpal As Double
        Dim d As Integer
        Dim use As Integer
        Dim x As Integer
        Dim kd As Integer
        Dim k1 As Integer
        Dim fal1 As G2dPunto = Nothing
        Dim fal2 As G2dPunto = Nothing
        Dim pa As G2dPunto
        Dim pb As G2dPunto
        Dim ian As Double
        Dim pmed As G2dPunto
        Dim pdg As G2dPoligono
        Dim p1 As G2dPunto
        Dim p2 As G2dPunto
        Dim p3 As G2dPunto
        Dim p4 As G2dPunto
        Dim scoll As Integer
        Dim barx As Double
        Dim xtop As Double
        Dim barxs As Double = 0.0
        Dim xint As Double
        Dim xpf(0 To 3) As Double
        Dim xps(0 To 3) As Double
        Dim xpt(0 To 3) As Double
        Dim bary As Double
        Dim ys As Double
        Dim pc As Double = 0.0
        Dim fo As Double = 0.0
        Dim pi As Double = 0.0
        Dim fp As Double = 0.0
        Dim baryc As Double = 0.0
        Dim yfal As Double
        Dim ypf(0 To 3) As Double
        Dim yps(0 To 3) As Double
        Dim ypt(0 To 3) As Double
        Dim kt As Integer
        ' Vertex count of the reinforced-block polygon for the current slice. It stays 0 when no
        ' block yields a polygon.
        Dim nverter As Integer = 0
        Dim isup2 As Integer
        Dim pcen As G2dPunto
        Dim pini As G2dPunto
        Dim pfin As G2dPunto
        Dim lim As G2dInsPunti
        Dim pp1 As G2dPunto
        Dim pp2 As G2dPunto
        Dim x0 As G2dPunto

        '***** Pulizia degli eventuali paletti dei precedenti calcoli
        SvuotaPaletti()

#Region "Limiti delle strisce"

        'Paletti strisce. Considerare solo i lati degli strati di terreno posti all'interno del cerchio
        For j = 0 To gp_numstra - 1 'Inserimento vertici strati
            ' Segment i runs from point i to point i+1, so each layer row must hold gp_punstr(j)+1
            ' points. A vertex inside the arc's x range that lies above the slip surface gets a
            ' stake on the surface directly below it, at yfal, not at the vertex height.
            For i = 0 To gp_punstr(j) - 1
                If gp_xistra(i, j) >= gp_xpmin(isup, icen) And gp_xistra(i, j) <= gp_xpmax(isup, icen) Then
                    ' TrovaYSuperficie can return NaN, and those abscissae get no stake.
                    yfal = TrovaYSuperficie(gp_xistra(i, j), isup, icen)
                    If (Not Double.IsNaN(yfal)) Then
                        If (gp_yistra(i, j) > yfal) Then
                            AggiungiPaletto(gp_xistra(i, j), yfal, False)
                        End If
                    End If
                End If
                ' Separately from the vertex test, each crossing of the layer segment with the
                ' slip arc becomes a stake at the crossing point itself.
                pa = New G2dPunto(gp_xistra(i, j), gp_yistra(i, j))
                pb = New G2dPunto(gp_xistra(i + 1, j), gp_yistra(i + 1, j))
                pcen = New G2dPunto(gp_xcentro(icen), gp_ycentro(icen))
                pini = New G2dPunto(gp_xpmin(isup, icen), gp_ypmin(isup, icen))
                pfin = New G2dPunto(gp_xpmax(isup, icen), gp_ypmax(isup, icen))
                ' A result of 1 uses i1 only and a result of 2 uses both i1 and i2. Any other
                ' result adds nothing.
                If G2d.IntersecaSegmentoArco(pa, pb, pcen, pini, pfin, i1, i2) = 1 Then
                    AggiungiPaletto(i1.x, i1.y, False)
                ElseIf G2d.IntersecaSegmentoArco(pa, pb, pcen, pini, pfin, i1, i2) = 2 Then
                    AggiungiPaletto(i1.x, i1.y, False)
                    AggiungiPaletto(i2.x, i2.y, False)
                End If
            Next i
        Next j

        'Paletti della falda
        If gp_attfal And gp_npfalda > 0 Then
            ' Water-table points inside the range that lie above the slip surface get a stake on
            ' the surface below them.
            For kf = 0 To gp_npfalda - 1
                If gp_xfalda(kf) > gp_xpmin(isup, icen) And gp_xfalda(kf) <= gp_xpmax(isup, icen) Then
                    yfal = TrovaYSuperficie(gp_xfalda(kf), isup, icen)
                    If (Not Double.IsNaN(yfal)) Then
                        If gp_yfalda(kf) > yfal Then
                            AggiungiPaletto(gp_xfalda(kf), yfal, False)
                        End If
                    End If
                End If
                fal1 = New G2dPunto(gp_xfalda(kf), gp_yfalda(kf))
                ' The last point is paired with point 0, so this pass walks the water table as a
                ' closed loop. The reinforced-block section further down walks it as an open line.
                If kf < gp_npfalda - 1 Then fal2 = New G2dPunto(gp_xfalda(kf + 1), gp_yfalda(kf + 1)) Else fal2 = New G2dPunto(gp_xfalda(0), gp_yfalda(0))
                For j = 0 To gp_numstra - 1
                    For i = 0 To gp_punstr(j) - 1
                        pa = New G2dPunto(gp_xistra(i, j), gp_yistra(i, j))
                        pb = New G2dPunto(gp_xistra(i + 1, j), gp_yistra(i + 1, j))
                        ' Crossings between a water-table segment and a layer segment that lie
                        ' above the slip surface are also staked, so that a change of
                        ' material/water boundary falls on a slice edge.
                        If G2d.IntersecaSegmenti(pa, pb, fal1, fal2, i1, i2) = 1 Then
                            xint = i1.x
                            If xint > gp_xpmin(isup, icen) And xint <= gp_xpmax(isup, icen) Then
                                yfal = TrovaYSuperficie(xint, isup, icen)
                                If (Not Double.IsNaN(yfal)) Then
                                    If i1.y > yfal Then
                                        AggiungiPaletto(xint, yfal, False)
                                    End If
                                End If
                            End If
                        End If
                    Next i
                Next j
                pcen = New G2dPunto(gp_xcentro(icen), gp_ycentro(icen))
                pini = New G2dPunto(gp_xpmin(isup, icen), gp_ypmin(isup, icen))
                pfin = New G2dPunto(gp_xpmax(isup, icen), gp_ypmax(isup, icen))
                ' Crossings of the water-table segment with the arc are staked at the crossing
                ' point, as for layers.
                If G2d.IntersecaSegmentoArco(fal1, fal2, pcen, pini, pfin, i1, i2) = 1 Then
                    AggiungiPaletto(i1.x, i1.y, False)
                ElseIf G2d.IntersecaSegmentoArco(fal1, fal2, pcen, pini, pfin, i1, i2) = 2 Then
                    AggiungiPaletto(i1.x, i1.y, False)
                    AggiungiPaletto(i2.x, i2.y, False)
                End If
            Next kf
        End If

        'Paletti delle murature
        If gp_nmur > 0 Then
            For k = 0 To gp_nmur - 1
                ' Each wall gives two candidate stakes: one at gp_xmur(k) and one at xtop, which
                ' is shifted left by gp_murbas of the wall's type. Both use gp_ymur(k) for the
                ' above-surface test.
                If gp_xmur(k) > gp_xpmin(isup, icen) And gp_xmur(k) <= gp_xpmax(isup, icen) Then 'Paletto sulla base della muratura
                    yfal = TrovaYSuperficie(gp_xmur(k), isup, icen)
                    If (Not Double.IsNaN(yfal)) Then
                        If gp_ymur(k) > yfal Then
                            AggiungiPaletto(gp_xmur(k), yfal, False)
                        End If
                    End If
                End If
                xtop = gp_xmur(k) - gp_murbas(gp_punmur(k))
                If xtop > gp_xpmin(isup, icen) And xtop <= gp_xpmax(isup, icen) Then 'Paletto sulla sommità della muratura
                    yfal = TrovaYSuperficie(xtop, isup, icen)
                    If (Not Double.IsNaN(yfal)) Then
                        If gp_ymur(k) > yfal Then
                            AggiungiPaletto(xtop, yfal, False)
                        End If
                    End If
                End If
            Next k
        End If

        'Paletti delle gradonature
        If gp_ngra > 0 Then
            For k = 0 To gp_ngra - 1
                ' Only benches that pass ControllaGradonatura while gp_attgra is set contribute.
                ' Their polygon vertices are staked with True as the third argument, unlike the
                ' layer and water stakes.
                If ControllaGradonatura(k) And gp_attgra Then
                    pdg = CreaPoligonoDelGradone(k)
                    For i = 0 To pdg.NumVertici - 1
                        If pdg.Vertice(i).x > gp_xpmin(isup, icen) And pdg.Vertice(i).x <= gp_xpmax(isup, icen) Then
                            yfal = TrovaYSuperficie(pdg.Vertice(i).x, isup, icen)
                            If (Not Double.IsNaN(yfal)) Then
                                If pdg.Vertice(i).y > yfal Then
                                    AggiungiPaletto(pdg.Vertice(i).x, yfal, True)
                                End If
                            End If
                        End If
                    Next i
                End If
            Next k
        End If

        'Paletti delle terre rinforzate
        If gp_nter > 0 Then
            For k = 0 To gp_nter - 1
                scoll = gp_punter(k)
                ' a1 is the vertical offset of p2 over p1 (gp_ternel times gp_terint of type
                ' scoll). p2 also moves left by a1·tan(gp_terinc°), and p3 and p4 sit gp_terlun to
                ' the left of p2 and p1. Example: p1=(20,0), a1=6, gp_terinc=0, gp_terlun=5 gives
                ' p2=(20,6), p3=(15,6), p4=(15,0).
                a1 = gp_ternel(scoll) * gp_terint(scoll)
                p1 = New G2dPunto(gp_xter(k), gp_yter(k))
                p2 = New G2dPunto(p1.x - a1 * Math.Tan(gp_terinc(scoll) * Math.PI / 180), p1.y + a1)
                p3 = New G2dPunto(p2.x - gp_terlun(scoll), p2.y)
                p4 = New G2dPunto(p1.x - gp_terlun(scoll), p1.y)
                ' The four corners become stakes only for active blocks. The arc and boundary
                ' crossings that follow are added for every block.
                If ControllaTerraRinforzata(k) And gp_attint Then
                    If p1.x > gp_xpmin(isup, icen) And p1.x <= gp_xpmax(isup, icen) Then
                        yfal = TrovaYSuperficie(p1.x, isup, icen)
                        If (Not Double.IsNaN(yfal)) Then
                            If (p1.y > yfal) Then
                                AggiungiPaletto(p1.x, yfal, True)
                            End If
                        End If
                    End If
                    If p2.x > gp_xpmin(isup, icen) And p2.x <= gp_xpmax(isup, icen) Then
                        yfal = TrovaYSuperficie(p2.x, isup, icen)
                        If (Not Double.IsNaN(yfal)) Then
                            If (p2.y > yfal) Then
                                AggiungiPaletto(p2.x, yfal, True)
                            End If
                        End If
                    End If
                    If p3.x > gp_xpmin(isup, icen) And p3.x <= gp_xpmax(isup, icen) Then
                        yfal = TrovaYSuperficie(p3.x, isup, icen)
                        If (Not Double.IsNaN(yfal)) Then
                            If (p3.y > yfal) Then
                                AggiungiPaletto(p3.x, yfal, True)
                            End If
                        End If
                    End If
                    If p4.x > gp_xpmin(isup, icen) And p4.x <= gp_xpmax(isup, icen) Then
                        yfal = TrovaYSuperficie(p4.x, isup, icen)
                        If (Not Double.IsNaN(yfal)) Then
                            If (p4.y > yfal) Then
                                AggiungiPaletto(p4.x, yfal, True)
                            End If
                        End If
                    End If
                End If
                pcen = New G2dPunto(gp_xcentro(icen), gp_ycentro(icen))
                pini = New G2dPunto(gp_xpmin(isup, icen), gp_ypmin(isup, icen))
                pfin = New G2dPunto(gp_xpmax(isup, icen), gp_ypmax(isup, icen))
                ' Only the edges p3-p4 and p4-p1 are tested against the arc.
                If G2d.IntersecaSegmentoArco(p3, p4, pcen, pini, pfin, i1, i2) = 1 Then
                    AggiungiPaletto(i1.x, i1.y, False)
                ElseIf G2d.IntersecaSegmentoArco(p3, p4, pcen, pini, pfin, i1, i2) = 2 Then
                    AggiungiPaletto(i1.x, i1.y, False)
                    AggiungiPaletto(i2.x, i2.y, False)
                End If
                If G2d.IntersecaSegmentoArco(p4, p1, pcen, pini, pfin, i1, i2) = 1 Then
                    AggiungiPaletto(i1.x, i1.y, False)
                ElseIf G2d.IntersecaSegmentoArco(p4, p1, pcen, pini, pfin, i1, i2) = 2 Then
                    AggiungiPaletto(i1.x, i1.y, False)
                    AggiungiPaletto(i2.x, i2.y, False)
                End If
#Region "Spezzata degli strati"
                'Anti-orario
                For j = 0 To gp_numstra - 1
                    ' Each layer segment is tested against the four block edges in turn (p1-p2,
                    ' p2-p3, p3-p4, p4-p1). A crossing above the slip surface puts a stake on the
                    ' surface below it.
                    For i = 0 To gp_punstr(j) - 1
                        pa = New G2dPunto(gp_xistra(i, j), gp_yistra(i, j))
                        pb = New G2dPunto(gp_xistra(i + 1, j), gp_yistra(i + 1, j))
                        If G2d.IntersecaSegmenti(pa, pb, p1, p2, i1, i2) = 1 Then
                            xint = i1.x
                            If xint > gp_xpmin(isup, icen) And xint <= gp_xpmax(isup, icen) Then
                                yfal = TrovaYSuperficie(xint, isup, icen)
                                If (Not Double.IsNaN(yfal)) Then
                                    If i1.y > yfal Then
                                        AggiungiPaletto(xint, yfal, False)
                                    End If
                                End If
                            End If
                        End If
                        If G2d.IntersecaSegmenti(pa, pb, p2, p3, i1, i2) = 1 Then
                            xint = i1.x
                            If xint > gp_xpmin(isup, icen) And xint <= gp_xpmax(isup, icen) Then
                                yfal = TrovaYSuperficie(xint, isup, icen)
                                If (Not Double.IsNaN(yfal)) Then
                                    If i1.y > yfal Then
                                        AggiungiPaletto(xint, yfal, False)
                                    End If
                                End If
                            End If
                        End If
                        If G2d.IntersecaSegmenti(pa, pb, p3, p4, i1, i2) = 1 Then
                            xint = i1.x
                            If xint > gp_xpmin(isup, icen) And xint <= gp_xpmax(isup, icen) Then
                                yfal = TrovaYSuperficie(xint, isup, icen)
                                If (Not Double.IsNaN(yfal)) Then
                                    If i1.y > yfal Then
                                        AggiungiPaletto(xint, yfal, False)
                                    End If
                                End If
                            End If
                        End If
                        If G2d.IntersecaSegmenti(pa, pb, p4, p1, i1, i2) = 1 Then
                            xint = i1.x
                            If xint > gp_xpmin(isup, icen) And xint <= gp_xpmax(isup, icen) Then
                                yfal = TrovaYSuperficie(xint, isup, icen)
                                If (Not Double.IsNaN(yfal)) Then
                                    If i1.y > yfal Then
                                        AggiungiPaletto(xint, yfal, False)
                                    End If
                                End If
                            End If
                        End If
                    Next i
                Next j
#End Region
#Region "Spezzata della falda"
                'Anti-orario
                If gp_attfal And gp_npfalda > 0 Then
                    ' Here the water table is an open line whose last segment ends at point
                    ' gp_npfalda-1. Its crossings with the block edges are staked without the
                    ' above-surface test.
                    For kf = 0 To gp_npfalda - 2
                        fal1 = New G2dPunto(gp_xfalda(kf), gp_yfalda(kf))
                        fal2 = New G2dPunto(gp_xfalda(kf + 1), gp_yfalda(kf + 1))
                        If G2d.IntersecaSegmenti(fal1, fal2, p1, p2, i1, i2) = 1 Then
                            xint = i1.x
                            If xint > gp_xpmin(isup, icen) And xint <= gp_xpmax(isup, icen) Then
                                yfal = TrovaYSuperficie(xint, isup, icen)
                                If Not Double.IsNaN(yfal) Then
                                    AggiungiPaletto(xint, yfal, False)
                                End If
                            End If
                        End If
                        If G2d.IntersecaSegmenti(fal1, fal2, p2, p3, i1, i2) = 1 Then
                            xint = i1.x
                            If xint > gp_xpmin(isup, icen) And xint <= gp_xpmax(isup, icen) Then
                                yfal = TrovaYSuperficie(xint, isup, icen)
                                If Not Double.IsNaN(yfal) Then
                                    AggiungiPaletto(xint, yfal, False)
                                End If
                            End If
                        End If
                        If G2d.IntersecaSegmenti(fal1, fal2, p3, p4, i1, i2) = 1 Then
                            xint = i1.x
                            If xint > gp_xpmin(isup, icen) And xint <= gp_xpmax(isup, icen) Then
                                yfal = TrovaYSuperficie(xint, isup, icen)
                                If Not Double.IsNaN(yfal) Then
                                    AggiungiPaletto(xint, yfal, False)
                                End If
                            End If
                        End If
                        If G2d.IntersecaSegmenti(fal1, fal2, p4, p1, i1, i2) = 1 Then
                            xint = i1.x
                            If xint > gp_xpmin(isup, icen) And xint <= gp_xpmax(isup, icen) Then
                                yfal = TrovaYSuperficie(xint, isup, icen)
                                If Not Double.IsNaN(yfal) Then
                                    AggiungiPaletto(xint, yfal, False)
                                End If
                            End If
                        End If
                    Next kf
                End If
#End Region
            Next k
        End If
        'Paletti dei rinterri
        If gp_nrin > 0 Then
            For k = 0 To gp_nrin - 1
                If ControllaRinterro(k) And gp_attrin Then
                    pdg = CreaPoligonoDelRinterro(k)
                    For i = 0 To pdg.NumVertici - 1
                        If pdg.Vertice(i).x > gp_xpmin(isup, icen) And pdg.Vertice(i).x <= gp_xpmax(isup, icen) Then
                            yfal = TrovaYSuperficie(pdg.Vertice(i).x, isup, icen)
                            ' There is no NaN filter here, but a comparison with NaN is False, so
                            ' such a vertex still gets no stake.
                            If pdg.Vertice(i).y > yfal Then
                                AggiungiPaletto(pdg.Vertice(i).x, yfal, True)
                            End If
                        End If
                    Next i
                End If
            Next k
        End If

        ' When gp_strisce is 0, the range is split into gp_numstri equal slices with gp_numstri+1
        ' regular stakes. Example: xpmin 0, xpmax 10 and gp_numstri 4 give incpal 2.5 and stakes
        ' at 0, 2.5, 5, 7.5 and 10.
        If gp_strisce = 0 Then
            incpal = (gp_xpmax(isup, icen) - gp_xpmin(isup, icen)) / gp_numstri
            d = gp_numstri + 1
            For ipal = 0 To d - 1
                xint = gp_xpmin(isup, icen) + ipal * incpal
                ' If rounding pushes the last step beyond xpmax, that end stake is skipped.
                If xint <= gp_xpmax(isup, icen) Then
                    yfal = TrovaYSuperficie(xint, isup, icen)
                    If (Not Double.IsNaN(yfal)) Then
                        AggiungiPaletto(xint, yfal, False)
                    End If
                End If
            Next ipal
        ElseIf gp_strisce = 1 Then
            ' When gp_strisce is 1, slices have a fixed width gp_larstri. Both arc ends are staked
            ' with their own y, then interior stakes are placed at 1 to d-2 widths. Example: range
            ' 0..10 with gp_larstri 3 gives d=4, interior stakes at 3 and 6, and a last slice
            ' spanning 6..10.
            d = 1 + CInt(Math.Floor((gp_xpmax(isup, icen) - gp_xpmin(isup, icen)) / gp_larstri))
            xint = gp_xpmin(isup, icen)
            yfal = gp_ypmin(isup, icen)
            AggiungiPaletto(xint, yfal, False)
            xint = gp_xpmax(isup, icen)
            yfal = gp_ypmax(isup, icen)
            AggiungiPaletto(xint, yfal, False)
            For ipal = 1 To d - 2
                xint = gp_xpmin(isup, icen) + ipal * gp_larstri
                yfal = TrovaYSuperficie(xint, isup, icen)
                If (Not Double.IsNaN(yfal)) Then
                    AggiungiPaletto(xint, yfal, False)
                End If
            Next ipal
        End If
        ' From here on, d is the number of intervals between consecutive stakes, and slice iniz
        ' lies between gp_xpalet(iniz) and gp_xpalet(iniz+1).
        d = gp_numpal - 1
        xint = gp_xpalet(k)

#End Region
#Region "Strisce"

        ' For each material, the PuntiPaletto* helpers return the number of its points on a stake
        ' (kd on the left stake, k1 on the right) and pass them back through pi/pc and fp/fo. A
        ' polygon is formed only when both sides have points and there are at least three in
        ' total. Its vertices are ordered left first, right first, right second, left second,
        ' which gives a triangle or a quadrilateral.
        For iniz = 0 To d - 1       'Analizza tutti gli intervalli delimitati da due paletti
            use = 0
            If gp_attfal And gp_npfalda > 0 Then
                ' The slice's water-table polygon is kept in xpf/ypf with use vertices (0 when
                ' there is none) and is reused for every layer below. Example: kd=2 and k1=1 give
                ' (xL,pi), (xR,fp), (xL,pc).
                kd = PuntiPalettoFalda(iniz, pi, pc)
                k1 = PuntiPalettoFalda(iniz + 1, fp, fo)
                If kd > 0 And k1 > 0 And kd + k1 >= 3 Then
                    use = kd + k1
                    xpf(0) = gp_xpalet(iniz)
                    ypf(0) = pi
                    xpf(1) = gp_xpalet(iniz + 1)
                    ypf(1) = fp
                    If k1 = 2 Then
                        xpf(2) = gp_xpalet(iniz + 1)
                        ypf(2) = fo
                        If kd = 2 Then
                            xpf(3) = gp_xpalet(iniz)
                            ypf(3) = pc
                        End If
                    Else
                        xpf(2) = gp_xpalet(iniz)
                        ypf(2) = pc
                    End If
                End If
            End If

            'determinazione dei punti dei poligoni definiti dai paletti presenti sulle terre rinforzate
            ' nverter is reset once per slice, so a block polygon found for an earlier block still
            ' reaches ComponiPoligonoStrato.
            nverter = 0
            ' When several blocks qualify in the same slice, xpt, ypt and pter end up holding the
            ' values of the last one.
            For kt = 0 To gp_nter - 1
                If ControllaTerraRinforzata(kt) And gp_attint Then
                    kd = PuntiPalettoTerra(kt, iniz, pi, pc)
                    k1 = PuntiPalettoTerra(kt, iniz + 1, fp, fo)
                    If kd > 0 And k1 > 0 And kd + k1 >= 3 Then
                        nverter = kd + k1
                        xpt(0) = gp_xpalet(iniz)
                        ypt(0) = pi
                        xpt(1) = gp_xpalet(iniz + 1)
                        ypt(1) = fp
                        pter = gp_punter(kt)
                        If k1 = 2 Then
                            xpt(2) = gp_xpalet(iniz + 1)
                            ypt(2) = fo
                            If kd = 2 Then
                                ' With two points on both stakes, pmed is the slice midpoint at
                                ' the mean of pc and fo (pc 4 and fo 8 give y 6). If pmed is not
                                ' inside the layers, pc is replaced by the lower end of a vertical
                                ' step of the upper boundary found at the left stake, if there is
                                ' one.
                                pmed = New G2dPunto(gp_xpalet(iniz) + Math.Abs(gp_xpalet(iniz + 1) - gp_xpalet(iniz)) / 2, Math.Min(pc, fo) + Math.Abs(pc - fo) / 2)
                                ' The jump keeps pc as returned, skipping the boundary correction.
                                If PuntoEntroStrati(pmed.x, pmed.y) Then GoTo 265
                                lim = TrovaLimiteSuperiore(True, True)
                                For k = 0 To lim.Numero - 2
                                    ' The abscissa match uses exact equality. If several vertical
                                    ' steps match, the last one sets pc.
                                    If lim.Punto(k).x = gp_xpalet(iniz) And lim.Punto(k).x = lim.Punto(k + 1).x Then
                                        pc = Math.Min(lim.Punto(k).y, lim.Punto(k + 1).y)
                                    End If
                                Next k
265:                            xpt(3) = gp_xpalet(iniz)
                                ypt(3) = pc
                            End If
                        Else
                            xpt(2) = gp_xpalet(iniz)
                            ypt(2) = pc
                            If kd = 2 Then
                                ' In the three-point case (kd 2, k1 1), the same correction
                                ' rewrites vertex 2, which is the only upper-left vertex.
                                pmed = New G2dPunto(gp_xpalet(iniz) + Math.Abs(gp_xpalet(iniz + 1) - gp_xpalet(iniz)) / 2, Math.Min(pc, fo) + Math.Abs(pc - fo) / 2)
                                If PuntoEntroStrati(pmed.x, pmed.y) Then GoTo 275
                                lim = TrovaLimiteSuperiore(True, True)
                                For k = 0 To lim.Numero - 2
                                    If lim.Punto(k).x = gp_xpalet(iniz) And lim.Punto(k).x = lim.Punto(k + 1).x Then
                                        pc = Math.Min(lim.Punto(k).y, lim.Punto(k + 1).y)
                                    End If
                                Next k
275:                            xpt(2) = gp_xpalet(iniz)
                                ypt(2) = pc
                            End If
                        End If
                    End If
                ElseIf nverter = 0 Then
                    ' An inactive block met before any block polygon has been found sets pter to
                    ' -1.
                    pter = -1
                End If
            Next kt

            ' The slice's polygon count restarts at 0, and the bench and backfill loops below
            ' append at this index.
            gp_npolig(iniz) = 0

            For j = 0 To gp_numstra - 1

                x = 0
                ' Same point search for layer j, with the same vertex ordering and left-stake
                ' correction as for the blocks.
                kd = PuntiPalettoStrato(iniz, j, pi, pc)
                k1 = PuntiPalettoStrato(iniz + 1, j, fp, fo)

                'determinazione dei punti dei poligoni definiti dai paletti presenti sulle strisce
                If kd > 0 And k1 > 0 And kd + k1 >= 3 Then
                    x = kd + k1
                    xps(0) = gp_xpalet(iniz)
                    yps(0) = pi
                    xps(1) = gp_xpalet(iniz + 1)
                    yps(1) = fp
                    If k1 = 2 Then
                        xps(2) = gp_xpalet(iniz + 1)
                        yps(2) = fo
                        If kd = 2 Then
                            pmed = New G2dPunto(gp_xpalet(iniz) + Math.Abs(gp_xpalet(iniz + 1) - gp_xpalet(iniz)) / 2, Math.Min(pc, fo) + Math.Abs(pc - fo) / 2)
                            ' The jump skips the correction when the midpoint is inside the
                            ' layers.
                            If PuntoEntroStrati(pmed.x, pmed.y) Then GoTo 245
                            lim = TrovaLimiteSuperiore(True, True)
                            For k = 0 To lim.Numero - 2
                                If lim.Punto(k).x = gp_xpalet(iniz) And lim.Punto(k).x = lim.Punto(k + 1).x Then
                                    pc = Math.Min(lim.Punto(k).y, lim.Punto(k + 1).y)
                                End If
                            Next k
245:                        xps(3) = gp_xpalet(iniz)
                            yps(3) = pc
                        End If
                    Else
                        xps(2) = gp_xpalet(iniz)
                        yps(2) = pc
                        If kd = 2 Then
                            pmed = New G2dPunto(gp_xpalet(iniz) + Math.Abs(gp_xpalet(iniz + 1) - gp_xpalet(iniz)) / 2, Math.Min(pc, fo) + Math.Abs(pc - fo) / 2)
                            If PuntoEntroStrati(pmed.x, pmed.y) Then GoTo 255
                            lim = TrovaLimiteSuperiore(True, True)
                            For k = 0 To lim.Numero - 2
                                If lim.Punto(k).x = gp_xpalet(iniz) And lim.Punto(k).x = lim.Punto(k + 1).x Then
                                    pc = Math.Min(lim.Punto(k).y, lim.Punto(k + 1).y)
                                End If
                            Next k
255:                        xps(2) = gp_xpalet(iniz)
                            yps(2) = pc
                        End If
                    End If

                    ' Each layer polygon is passed on together with the slice's water-table
                    ' polygon (use, xpf, ypf) and reinforced-block polygon (nverter, xpt, ypt,
                    ' pter).
                    ComponiPoligonoStrato(iniz, j, x, xps, yps, use, xpf, ypf, nverter, xpt, ypt, pter)
                End If

            Next j

            'determinazione dei punti dei poligoni definiti dai paletti presenti sulle gradonature
            For kg = 0 To gp_ngra - 1
                If ControllaGradonatura(kg) And gp_attgra Then
                    kd = PuntiPalettoGradonatura(kg, iniz, pi, pc)
                    k1 = PuntiPalettoGradonatura(kg, iniz + 1, fp, fo)
                    If kd > 0 And k1 > 0 And kd + k1 >= 3 Then
                        ' Bench polygons are written directly into the slice arrays at the next
                        ' free index isup2.
                        isup2 = gp_npolig(iniz)
                        gp_nverpol(iniz, isup2) = kd + k1
                        gp_xverpol(iniz, isup2, 0) = gp_xpalet(iniz)
                        gp_yverpol(iniz, isup2, 0) = pi
                        gp_xverpol(iniz, isup2, 1) = gp_xpalet(iniz + 1)
                        gp_yverpol(iniz, isup2, 1) = fp
                        If k1 = 2 Then
                            gp_xverpol(iniz, isup2, 2) = gp_xpalet(iniz + 1)
                            gp_yverpol(iniz, isup2, 2) = fo
                            If kd = 2 Then
                                pmed = New G2dPunto(gp_xpalet(iniz) + Math.Abs(gp_xpalet(iniz + 1) - gp_xpalet(iniz)) / 2, Math.Min(pc, fo) + Math.Abs(pc - fo) / 2)
                                If PuntoEntroStrati(pmed.x, pmed.y) Then GoTo 285
                                lim = TrovaLimiteSuperiore(True, True)
                                For k = 0 To lim.Numero - 2
                                    If lim.Punto(k).x = gp_xpalet(iniz) And lim.Punto(k).x = lim.Punto(k + 1).x Then
                                        pc = Math.Min(lim.Punto(k).y, lim.Punto(k + 1).y)
                                    End If
                                Next k
285:                            gp_xverpol(iniz, isup2, 3) = gp_xpalet(iniz)
                                gp_yverpol(iniz, isup2, 3) = pc
                            End If

                        Else
                            gp_xverpol(iniz, isup2, 2) = gp_xpalet(iniz)
                            gp_yverpol(iniz, isup2, 2) = pc
                            If kd = 2 Then
                                pmed = New G2dPunto(gp_xpalet(iniz) + Math.Abs(gp_xpalet(iniz + 1) - gp_xpalet(iniz)) / 2, Math.Min(pc, fo) + Math.Abs(pc - fo) / 2)
                                If PuntoEntroStrati(pmed.x, pmed.y) Then GoTo 295
                                lim = TrovaLimiteSuperiore(True, True)
                                For k = 0 To lim.Numero - 2
                                    If lim.Punto(k).x = gp_xpalet(iniz) And lim.Punto(k).x = lim.Punto(k + 1).x Then
                                        pc = Math.Min(lim.Punto(k).y, lim.Punto(k + 1).y)
                                    End If
                                Next k
295:                            gp_xverpol(iniz, isup2, 2) = gp_xpalet(iniz)
                                gp_yverpol(iniz, isup2, 2) = pc
                            End If
                        End If
                        ' The ring is closed by copying vertex 0 into slot gp_nverpol, so the
                        ' vertex arrays need room for one entry beyond the vertex count.
                        gp_xverpol(iniz, isup2, gp_nverpol(iniz, isup2)) = gp_xverpol(iniz, isup2, 0)
                        gp_yverpol(iniz, isup2, gp_nverpol(iniz, isup2)) = gp_yverpol(iniz, isup2, 0)
                        ' In gp_punterpol, codes up to 20 are layer indices, 21..50 are benches
                        ' (kg+21), 51..70 are backfills (kr+51) and 71..90 are reinforced blocks.
                        ' The weight and strength lookups subtract the same offsets.
                        gp_punterpol(iniz, isup2) = kg + 21
                        ' Bench polygons are never marked as saturated here.
                        gp_bagnatpol(iniz, isup2) = False
                        gp_npolig(iniz) = gp_npolig(iniz) + 1
                    End If
                End If
            Next kg

            'determinazione dei punti dei poligoni definiti dai paletti presenti sui rinterri
            For kr = 0 To gp_nrin - 1

                If ControllaRinterro(kr) And gp_attrin Then
                    kd = PuntiPalettoRinterro(kr, iniz, pi, pc)
                    k1 = PuntiPalettoRinterro(kr, iniz + 1, fp, fo)
                    If kd > 0 And k1 > 0 And kd + k1 >= 3 Then
                        isup2 = gp_npolig(iniz)
                        gp_nverpol(iniz, isup2) = kd + k1
                        gp_xverpol(iniz, isup2, 0) = gp_xpalet(iniz)
                        gp_yverpol(iniz, isup2, 0) = pi
                        gp_xverpol(iniz, isup2, 1) = gp_xpalet(iniz + 1)
                        gp_yverpol(iniz, isup2, 1) = fp
                        If k1 = 2 Then
                            gp_xverpol(iniz, isup2, 2) = gp_xpalet(iniz + 1)
                            gp_yverpol(iniz, isup2, 2) = fo
                            If kd = 2 Then
                                pmed = New G2dPunto(gp_xpalet(iniz) + Math.Abs(gp_xpalet(iniz + 1) - gp_xpalet(iniz)) / 2, Math.Min(pc, fo) + Math.Abs(pc - fo) / 2)
                                If PuntoEntroStrati(pmed.x, pmed.y) Then GoTo 305
                                lim = TrovaLimiteSuperiore(True, True)
                                For k = 0 To lim.Numero - 2
                                    If lim.Punto(k).x = gp_xpalet(iniz) And lim.Punto(k).x = lim.Punto(k + 1).x Then
                                        pc = Math.Min(lim.Punto(k).y, lim.Punto(k + 1).y)
                                    End If
                                Next k
305:                            gp_xverpol(iniz, isup2, 3) = gp_xpalet(iniz)
                                gp_yverpol(iniz, isup2, 3) = pc
                            End If

                        Else

                            gp_xverpol(iniz, isup2, 2) = gp_xpalet(iniz)
                            gp_yverpol(iniz, isup2, 2) = pc
                            If kd = 2 Then
                                pmed = New G2dPunto(gp_xpalet(iniz) + Math.Abs(gp_xpalet(iniz + 1) - gp_xpalet(iniz)) / 2, Math.Min(pc, fo) + Math.Abs(pc - fo) / 2)
                                If PuntoEntroStrati(pmed.x, pmed.y) Then GoTo 315
                                lim = TrovaLimiteSuperiore(True, True)
                                For k = 0 To lim.Numero - 2
                                    If lim.Punto(k).x = gp_xpalet(iniz) And lim.Punto(k).x = lim.Punto(k + 1).x Then
                                        pc = Math.Min(lim.Punto(k).y, lim.Punto(k + 1).y)
                                    End If
                                Next k
315:                            gp_xverpol(iniz, isup2, 2) = gp_xpalet(iniz)
                                gp_yverpol(iniz, isup2, 2) = pc

                            End If
                        End If
                        gp_xverpol(iniz, isup2, gp_nverpol(iniz, isup2)) = gp_xverpol(iniz, isup2, 0)
                        gp_yverpol(iniz, isup2, gp_nverpol(iniz, isup2)) = gp_yverpol(iniz, isup2, 0)
                        ' Backfill polygons are coded kr+51 and also left unsaturated.
                        gp_punterpol(iniz, isup2) = kr + 51
                        gp_bagnatpol(iniz, isup2) = False
                        gp_npolig(iniz) = gp_npolig(iniz) + 1
                    End If
                End If
            Next kr

        Next iniz

        ' gp_ysupal is the top of the mass on each stake. End stakes use their own stake y.
        ' Interior stakes use the highest polygon vertex lying exactly on the stake, searched only
        ' among the polygons of the slice to its right.
        gp_ysupal(0) = gp_ypalet(0)
        gp_ysupal(gp_numpal - 1) = gp_ypalet(gp_numpal - 1)

        For ipal = 1 To gp_numpal - 2
            ' The value stays negative infinity if no vertex sits on the stake.
            ys = Double.NegativeInfinity
            For inip = 0 To gp_npolig(ipal) - 1
                For i = 0 To gp_nverpol(ipal, inip) - 1
                    If gp_xverpol(ipal, inip, i) = gp_xpalet(ipal) Then
                        If gp_yverpol(ipal, inip, i) > ys Then ys = gp_yverpol(ipal, inip, i)
                    End If
                Next i
            Next inip
            gp_ysupal(ipal) = ys
        Next ipal

        'calcolo delle caratteristiche delle strisce
        pdg = New G2dPoligono()

        ' Whole-surface accumulators: the total weight and the weight-weighted sums of the slice
        ' centroids.
        barxs = 0.0
        peso = 0.0
        baryc = 0.0

        For iniz = 0 To d - 1
            ian = 0.0
            barx = 0.0
            bary = 0.0

            For inip = 0 To gp_npolig(iniz) - 1                      'per tutti i poligoni presenti su una striscia

                ' Each polygon is rebuilt from the slice arrays without the closing copy of vertex
                ' 0.
                pdg = New G2dPoligono(gp_nverpol(iniz, inip))

                For i = 0 To gp_nverpol(iniz, inip) - 1            'componimento del poligono

                    pdg.Vertice(i) = New G2dPunto(gp_xverpol(iniz, inip, i), gp_yverpol(iniz, inip, i))

                Next i

                'calcolo area
                gp_areapol(iniz, inip) = 0.0
                ' Taking the absolute value makes the area independent of the vertex orientation.
                gp_areapol(iniz, inip) = Math.Abs(pdg.Area())
                'calcolo baricentro
                x0 = pdg.Baricentro()
                gp_barxpol(iniz, inip) = x0.x
                gp_barypol(iniz, inip) = x0.y

                'determinazione di gamma del poligono
                If Not gp_bagnatpol(iniz, inip) Then

                    ' Unsaturated polygons use the dry unit weight of their material, divided by
                    ' GammaGamma(). The code range selects the table and the offset recovers the
                    ' element index.
                    If gp_punterpol(iniz, inip) <= 20 Then 'se il tipo di terreno è un tipo di strato

                        gam = gp_pessec(gp_punterpol(iniz, inip)) / GammaGamma()

                    ElseIf gp_punterpol(iniz, inip) > 20 And gp_punterpol(iniz, inip) <= 50 Then   'se il tipo di terreno è quello di una gradonatura

                        gam = gp_grapes(gp_pungra(gp_punterpol(iniz, inip) - 21)) / GammaGamma()

                    ElseIf gp_punterpol(iniz, inip) > 50 And gp_punterpol(iniz, inip) <= 70 Then   'se il tipo di terreno è quello del rinterro

                        gam = gp_rinpes(gp_punrin(gp_punterpol(iniz, inip) - 51)) / GammaGamma()

                    ElseIf gp_punterpol(iniz, inip) > 70 And gp_punterpol(iniz, inip) <= 90 Then 'se il tipo di terreno è quello di una terra rinforzata

                        gam = gp_terpes(gp_punter(gp_punterpol(iniz, inip) - 71)) / GammaGamma()

                    End If

                    ' ian accumulates the slice weight (area times unit weight), and barx/bary
                    ' accumulate the weighted first moments of the polygon centroids.
                    ian = ian + gp_areapol(iniz, inip) * gam
                    barx = barx + (gp_barxpol(iniz, inip) * gp_areapol(iniz, inip) * gam)
                    bary = bary + (gp_barypol(iniz, inip) * gp_areapol(iniz, inip) * gam)

                Else    'ALL'INTERNO DEL POLIGONO C'E' SICURAMENTE LA FALDA: Gamma saturo

                    ' Saturated polygons use saturated unit weights, and only layer, bench and
                    ' backfill codes are decoded in this branch.
                    If gp_punterpol(iniz, inip) <= 20 Then

                        gamg = gp_pessat(gp_punterpol(iniz, inip)) / GammaGamma()

                    ElseIf gp_punterpol(iniz, inip) > 20 And gp_punterpol(iniz, inip) <= 50 Then

                        gamg = gp_grasat(gp_pungra(gp_punterpol(iniz, inip) - 21)) / GammaGamma()

                    ElseIf gp_punterpol(iniz, inip) > 50 And gp_punterpol(iniz, inip) <= 70 Then

                        gamg = gp_rinsat(gp_punrin(gp_punterpol(iniz, inip) - 51)) / GammaGamma()

                    End If

                    ian = ian + gp_areapol(iniz, inip) * gamg
                    barx = barx + (gp_barxpol(iniz, inip) * gp_areapol(iniz, inip) * gamg)
                    bary = bary + (gp_barypol(iniz, inip) * gp_areapol(iniz, inip) * gamg)

                End If

            Next inip

            gp_pesstr(iniz) = ian
            ' This is the weighted centroid of the slice. A slice without polygons leaves ian at
            ' 0, and 0/0 gives NaN in floating point.
            gp_barxstr(iniz) = barx / ian   'ascissa baricentrica dei poligoni strisciati
            gp_barystr(iniz) = bary / ian

            ' Slice centroids weighted by slice weight build up the centroid of the whole sliding
            ' mass.
            barxs = barxs + (gp_barxstr(iniz) * gp_pesstr(iniz))    'ascissa baricentrica della superficie strisciata
            peso = peso + gp_pesstr(iniz)

            baryc = baryc + (gp_barystr(iniz) * gp_pesstr(iniz))
            ' alfa = atan((yL − yR) / width) is positive when the base drops to the right.
            ' Example: yL 5, yR 3 and width 2 give atan(1) ≈ 0.785 rad.
            gp_largst(iniz) = gp_xpalet(iniz + 1) - gp_xpalet(iniz)
            gp_alfast(iniz) = Math.Atan((gp_ypalet(iniz) - gp_ypalet(iniz + 1)) / (gp_xpalet(iniz + 1) - gp_xpalet(iniz)))

            pp1 = New G2dPunto(gp_xpalet(iniz), gp_ypalet(iniz))
            pp2 = New G2dPunto(gp_xpalet(iniz + 1), gp_ypalet(iniz + 1))
            ' The base length is the chord between the two stake feet, taken as the square root of
            ' the G2d.DistanzaPuntoPunto2 result.
            gp_lungst(iniz) = Math.Sqrt(G2d.DistanzaPuntoPunto2(pp1, pp2))

        Next iniz
        ' Whole-mass totals are stored together with the radius and centre of the circle used.
        gp_barxsup = barxs / peso
        gp_barysup = baryc / peso
        gp_pesosup = peso
        gp_ragcsup = gp_ragsup(isup, icen)
        gp_cenxsup = gp_xcentro(icen)
        gp_cenysup = gp_ycentro(icen)
        'Ordinamento dei poligoni delle strisce

        For iniz = 0 To d - 1
            ' Exchange sort within the slice: a later polygon with a higher centroid is swapped
            ' forward. Index 0 ends with the highest centroid and index gp_npolig−1 with the
            ' lowest, which is taken as the base material.
            For inip = 0 To gp_npolig(iniz) - 2
                For k = inip + 1 To gp_npolig(iniz) - 1

                    If gp_barypol(iniz, inip) < gp_barypol(iniz, k) Then

                        ScambiaPoligonoStriscia(iniz, inip, k)

                    End If

                Next k
            Next inip

            'Attribuzione dei parametri al terreno posto alla base dei poligoni
            If gp_npolig(iniz) > 0 Then
                ' Base strength comes from the lowest polygon. For an undrained layer, the
                ' cohesion is gp_rtnond over GammaSu() and the friction is 0.
                If gp_punterpol(iniz, gp_npolig(iniz) - 1) <= 20 Then   'se il tipo di terreno è uno strato
                    If gp_legter(gp_punterpol(iniz, gp_npolig(iniz) - 1)) = LeggeCostitutivaTerre.nondren Then
                        gp_coespol(iniz) = gp_rtnond(gp_punterpol(iniz, gp_npolig(iniz) - 1)) / GammaSu()
                        gp_attrpol(iniz) = 0.0
                    Else
                        ' For a drained layer, the cohesion is divided by GammaCoe() and the
                        ' friction is reduced as atan(tan φ / GammaFi()). Example: 30° with
                        ' GammaFi 1.25 gives 0.577/1.25 = 0.462, so about 24.8°.
                        gp_coespol(iniz) = gp_coesio(gp_punterpol(iniz, gp_npolig(iniz) - 1)) / GammaCoe()
                        gp_attrpol(iniz) = gp_angatt(gp_punterpol(iniz, gp_npolig(iniz) - 1)) * Math.PI / 180.0
                        gp_attrpol(iniz) = Math.Atan(Math.Tan(gp_attrpol(iniz)) / GammaFi())
                    End If
                ElseIf gp_punterpol(iniz, gp_npolig(iniz) - 1) > 20 And gp_punterpol(iniz, gp_npolig(iniz) - 1) <= 50 Then  'se il tipo di terreno è quello di una gradonatura
                    ' Bench bases use the same cohesion and friction reduction, reading the bench
                    ' type through gp_pungra.
                    gp_coespol(iniz) = gp_gracoe(gp_pungra(gp_punterpol(iniz, gp_npolig(iniz) - 1) - 21)) / GammaCoe()
                    gp_attrpol(iniz) = gp_graatt(gp_pungra(gp_punterpol(iniz, gp_npolig(iniz) - 1) - 21)) * Math.PI / 180.0
                    gp_attrpol(iniz) = Math.Atan(Math.Tan(gp_attrpol(iniz)) / GammaFi())

                ElseIf gp_punterpol(iniz, gp_npolig(iniz) - 1) > 50 And gp_punterpol(iniz, gp_npolig(iniz) - 1) <= 70 Then   'se il tipo di terreno è quello di un rinterro
                    ' Backfill bases read their type through gp_punrin with offset 51.
                    gp_coespol(iniz) = gp_rincoe(gp_punrin(gp_punterpol(iniz, gp_npolig(iniz) - 1) - 51)) / GammaCoe()
                    gp_attrpol(iniz) = gp_rinatt(gp_punrin(gp_punterpol(iniz, gp_npolig(iniz) - 1) - 51)) * Math.PI / 180.0
                    gp_attrpol(iniz) = Math.Atan(Math.Tan(gp_attrpol(iniz)) / GammaFi())
                ElseIf gp_punterpol(iniz, gp_npolig(iniz) - 1) > 70 And gp_punterpol(iniz, gp_npolig(iniz) - 1) <= 90 Then  'se il tipo di terreno è quello di una terra rinforzata

                    ' Reinforced-block bases read their type through gp_punter with offset 71.
                    gp_coespol(iniz) = gp_tercoe(gp_punter(gp_punterpol(iniz, gp_npolig(iniz) - 1) - 71)) / GammaCoe()
                    gp_attrpol(iniz) = gp_terang(gp_punter(gp_punterpol(iniz, gp_npolig(iniz) - 1) - 71)) * Math.PI / 180.0
                    gp_attrpol(iniz) = Math.Atan(Math.Tan(gp_attrpol(iniz)) / GammaFi())
                End If
            End If
        Next iniz
#End Region

    End Sub
#End Region

End Module
