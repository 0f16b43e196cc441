' Selects and measures generic slip surfaces against the slope's upper boundary, and finds the
' layer vertices and intervention points that lie near a given point. CalcolaSuperficieGener takes
' one stored surface (a column of gp_xspunto/gp_yspunto) and clips it to where it meets the
' boundary from TrovaLimiteSuperiore. It rejects the surface if it crosses the tralt3 limit line
' or the side borders, or, when enabled, a wall or step foot; otherwise it fits a circle and
' computes the sliding area. PuntiSuperficiGeneriche runs that over every surface after
' CalcolaPuntiSuperficiGener, compacts the kept ones in place in the shared gp_ arrays and
' rewrites gp_nsuper. The point searches append (index, vertex) pairs to a caller's buffer within
' a distance tolerance.
Imports OmniaIS
Imports OmniaIS.IFindObj
Imports OmniaIS.InCollection
Imports OmniaIS.ODatiTecnici

Partial Public Module ModuleStrati

#Region "Superfici generiche"
    ''' <summary>
    ''' Trova le intersezioni delle superfici di rottura generiche con gli strati
    ''' </summary>
    Public Function CalcolaSuperficieGener(ByVal isup As Integer, ByRef sup As OmniaIS.G2dInsPunti, ByRef area As Double, _
                                           ByRef cen As G2dPunto, ByRef rag As Double) As Boolean
        Dim lftg As G2dPunto
        Dim rgtg As G2dPunto
        Dim ascissa2 As Double
        Dim ascissa3 As Double
        Dim vt As G2dVettore
        Dim ind1 As G2dPunto
        Dim ind2 As G2dPunto
        Dim mur1 As G2dPunto
        Dim mur2 As G2dPunto
        Dim ter1 As G2dPunto
        Dim ter2 As G2dPunto
        Dim errterr As Boolean
        Dim sorpassa_murgrad As Boolean
        Dim intp As G2dInsPunti
        Dim inti As G2dPunto
        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim intsele As G2dInsPunti
        Dim supcalc As G2dPoligono
        Dim q As G2dPunto
        Dim ii As G2dPunto
        Dim ig As Integer
        Dim ind3 As G2dPunto
        Dim pdes As G2dPunto
        Dim aggiuntopunt As Boolean
        Dim tralt1 As Double
        Dim tralt2 As Double
        Dim tralt3 As Double
        Dim tralt4 As Double
        Dim idpuntogr As Integer
        Dim angrad As Double
        Dim notnuf As Boolean


        ' Returns True only when the surface passes every check below; sup then holds the clipped
        ' polyline, area the enclosed area, and cen/rag the fitted circle. Centre and radius are
        ' reset first, so rejections before the circle fit leave them at zero, but the final area
        ' rejection leaves them set.
        cen = G2dPunto.Zero
        rag = 0

        ' CalcolaLimiti fills the limits in the argument order shown; only the height tralt3
        ' between x = tralt2 and x = tralt1, and the height tralt4 used to extend the first
        ' segment, are used here.
        Call CalcolaLimiti(tralt2, tralt3, tralt1, tralt4)

        ' lftg–rgtg is a horizontal segment at height tralt3; any surface segment crossing it sets
        ' errterr and the surface is rejected.
        lftg = New G2dPunto(tralt2, tralt3)
        rgtg = New G2dPunto(tralt1, tralt3)

        ' aggiuntopunt records that a start point on the boundary was found and notnuf that an end
        ' point was found; both must be True at the final check.
        aggiuntopunt = False
        notnuf = False
        sorpassa_murgrad = False
        errterr = False

        intsele = New G2dInsPunti
        ' Every surface segment is tested against each boundary segment, so intsele gathers
        ' crossings ordered by boundary segment first, then by surface segment.
        intp = TrovaLimiteSuperiore(True, True)

        For i = 0 To intp.Numero - 2
            For j = 0 To gp_numpunt(isup) - 2
                ind1 = New G2dPunto(gp_xspunto(j, isup), gp_yspunto(j, isup))
                ind2 = New G2dPunto(gp_xspunto(j + 1, isup), gp_yspunto(j + 1, isup))
                ' A result of 1 gives one crossing in inti; 2 gives two points, inti and ind3,
                ' both kept; any other result adds nothing.
                If G2d.IntersecaSegmenti(intp.Punto(i), intp.Punto(i + 1), ind1, ind2, inti, ind3) = 1 Then
                    intsele.Aggiungi(inti)
                ElseIf G2d.IntersecaSegmenti(intp.Punto(i), intp.Punto(i + 1), ind1, ind2, inti, ind3) = 2 Then
                    intsele.Aggiungi(inti)
                    intsele.Aggiungi(ind3)
                End If
                If G2d.IntersecaSegmenti(lftg, rgtg, ind1, ind2, ter1, ter2) = 1 Or G2d.IntersecaSegmenti(lftg, rgtg, ind1, ind2, ter1, ter2) = 2 Then
                    errterr = True
                End If


                '*** IL PIEDE DEL MURO NON DEVE SORPASSARE LA SUPERFICIE
                If gp_attint And gp_elimsup_muro AndAlso gp_nmur > 0 Then
                    ' The wall and step tests sit inside the boundary loop, so they run only when
                    ' the boundary has at least two points and repeat for each boundary segment.
                    ' Any surface segment touching a foot line rejects the surface at once.
                    For m = 0 To gp_nmur - 1

                        ' Vertical line at x = gp_xmur - gp_murbas, rising from the wall base by
                        ' gp_suoalt plus gp_muralt of the wall's type gp_punmur(m).
                        mur1 = New G2dPunto(gp_xmur(m) - gp_murbas(gp_punmur(m)), gp_ymur(m))
                        mur2 = New G2dPunto(mur1.x, gp_ymur(m) + gp_suoalt(gp_punmur(m)) + gp_muralt(gp_punmur(m)))
                        If G2d.IntersecaSegmenti(mur1, mur2, ind1, ind2, ter1, ter2) = 1 Or _
                            G2d.IntersecaSegmenti(mur1, mur2, ind1, ind2, ter1, ter2) = 2 Then
                            Return False
                        End If
                    Next
                End If

                '*** IL PIEDE DEL GRADINO NON DEVE SORPASSARE LA SUPERFICIE
                If gp_attint And gp_elimsup_grad AndAlso gp_ngra > 0 Then
                    For m = 0 To gp_ngra - 1
                        idpuntogr = gp_pungra(m)
                        ' The step foot line leaves (gp_xgra, gp_ygra) in direction (-sin a, cos
                        ' a), the inclination turned a quarter, with length gp_grangr*gp_grahgr; a
                        ' = 0 gives a vertical segment of that length.
                        angrad = gp_grainc(idpuntogr) * Math.PI / 180
                        mur1 = New G2dPunto(gp_xgra(m), gp_ygra(m))
                        mur2 = New G2dPunto(mur1.x - gp_grangr(idpuntogr) * gp_grahgr(idpuntogr) * Math.Sin(angrad), mur1.y + gp_grangr(idpuntogr) * gp_grahgr(idpuntogr) * Math.Cos(angrad))
                        If G2d.IntersecaSegmenti(mur1, mur2, ind1, ind2, ter1, ter2) = 1 Or _
                            G2d.IntersecaSegmenti(mur1, mur2, ind1, ind2, ter1, ter2) = 2 Then
                            Return False
                        End If
                    Next
                End If
            Next
        Next


        ' Crossings closer than 1e-6 are merged so a crossing at a vertex shared by two segments
        ' counts once; only the first two remaining points are used as start and end.
        intsele.EliminaDoppi(0.000001)

        sup = New G2dInsPunti

        ' With two crossings the surface becomes: first crossing, then stored vertices at or right
        ' of it, not above it and not right of the second crossing, then the second crossing.
        If intsele.Numero >= 2 Then
            sup.Aggiungi(intsele.Punto(0))

            For i = 0 To gp_numpunt(isup) - 1
                If gp_xspunto(i, isup) >= intsele.Punto(0).x And _
                    gp_yspunto(i, isup) <= intsele.Punto(0).y And _
                    gp_xspunto(i, isup) <= intsele.Punto(1).x Then
                    sup.Aggiungi(gp_xspunto(i, isup), gp_yspunto(i, isup))
                End If
            Next

            sup.Aggiungi(intsele.Punto(1))
            aggiuntopunt = True
            notnuf = True
        Else
            'CASO IN CUI PUNTO INIZIALE E PUNTO INTERMEDIO SONO AL DI FUORI DEL PENDIO
            ascissa2 = (Math.Abs(gp_xspunto(1, isup) - gp_xspunto(0, isup)) * (tralt4 - gp_yspunto(1, isup))) / Math.Abs(gp_yspunto(0, isup) - gp_yspunto(1, isup))

            ' ascissa2 is the horizontal run of the line through the first two vertices from
            ' vertex 1 up to height tralt4: for (0,10), (5,0) and tralt4 = 20 it is 5*20/10 = 10,
            ' and ii becomes (-5,20), on the extension past vertex 0. The branch picks the sign so
            ' ii stays on that extension; a vertical first segment keeps its x.
            If gp_xspunto(1, isup) > gp_xspunto(0, isup) Then
                ii = New G2dPunto(gp_xspunto(1, isup) - ascissa2, tralt4)
                'TROVO L'INTERSEZIONE TRA QUELLA RETTA VERTICALE LA LINEA DEL BORDO
            ElseIf gp_xspunto(1, isup) < gp_xspunto(0, isup) Then
                ii = New G2dPunto(gp_xspunto(1, isup) + ascissa2, tralt4)
            ElseIf gp_xspunto(1, isup) = gp_xspunto(0, isup) Then
                ii = New G2dPunto(gp_xspunto(0, isup), tralt4)
            End If


            'primo punto
            q = New G2dPunto(gp_xspunto(0, isup), gp_yspunto(0, isup))

            ' The first single-point crossing of the extended start segment ii–vertex 0 with the
            ' boundary becomes the start point.
            intp = TrovaLimiteSuperiore(True, True)
            For ig = 0 To intp.Numero - 2
                If G2d.IntersecaSegmenti(intp.Punto(ig), intp.Punto(ig + 1), ii, q, inti, ind3) = 1 Then
                    sup.Aggiungi(inti)
                    aggiuntopunt = True
                    Exit For
                End If
            Next

            ' ascissa3 is the rise of the line through the last two vertices over the run from
            ' vertex n-2 to rgtg.x: for (10,5), (20,15) and rgtg.x = 30 it is 20*10/10 = 20, so
            ' pdes = (30,25).
            ascissa3 = (rgtg.x - gp_xspunto(gp_numpunt(isup) - 2, isup)) * Math.Abs(gp_yspunto(gp_numpunt(isup) - 2, isup) - gp_yspunto(gp_numpunt(isup) - 1, isup)) / Math.Abs(gp_xspunto(gp_numpunt(isup) - 1, isup) - gp_xspunto(gp_numpunt(isup) - 2, isup))


            ' The sign follows the vertical direction of the last segment; a flat last segment
            ' keeps its height at rgtg.x.
            If gp_yspunto(gp_numpunt(isup) - 2, isup) > gp_yspunto(gp_numpunt(isup) - 1, isup) Then
                pdes = New G2dPunto(rgtg.x, gp_yspunto(gp_numpunt(isup) - 2, isup) - ascissa3)
                'TROVO L'INTERSEZIONE TRA QUELLA RETTA VERTICALE LA LINEA DEL BORDO

            ElseIf gp_yspunto(gp_numpunt(isup) - 2, isup) < gp_yspunto(gp_numpunt(isup) - 1, isup) Then
                pdes = New G2dPunto(rgtg.x, gp_yspunto(gp_numpunt(isup) - 2, isup) + ascissa3)
            ElseIf gp_yspunto(gp_numpunt(isup) - 2, isup) = gp_yspunto(gp_numpunt(isup) - 1, isup) Then
                pdes = New G2dPunto(rgtg.x, gp_yspunto(gp_numpunt(isup) - 1, isup))
            End If

            ' The segment from the last vertex to pdes is tested against the boundary; its first
            ' crossing, left in inti, is the end point and sets notnuf. If none is found, notnuf
            ' stays False and the surface is rejected later, whatever point gets appended.
            q = New G2dPunto(gp_xspunto(gp_numpunt(isup) - 1, isup), gp_yspunto(gp_numpunt(isup) - 1, isup))

            intp = TrovaLimiteSuperiore(True, True)
            For ig = 0 To intp.Numero - 2
                If G2d.IntersecaSegmenti(intp.Punto(ig), intp.Punto(ig + 1), q, pdes, inti, ind3) = 1 Then

                    notnuf = True

                    Exit For
                End If
            Next
            ' Same vertex filter as the two-crossing case, bounded by the start point found above
            ' and the end point inti.
            For i = 0 To gp_numpunt(isup) - 1
                If gp_xspunto(i, isup) >= sup.Punto(0).x And _
                    gp_yspunto(i, isup) <= sup.Punto(0).y And _
                    gp_xspunto(i, isup) <= inti.x Then
                    sup.Aggiungi(gp_xspunto(i, isup), gp_yspunto(i, isup))
                End If
            Next

            'Qui va posto il punto inti sull'insieme di punti relativo alla superficie
            sup.Aggiungi(inti)
        End If

        ' Removes duplicates again, since a stored vertex can coincide with a boundary crossing
        ' within 1e-6.
        sup.EliminaDoppi(0.000001)

        '''Eliminazione casi in cui terminazione superfice sorpassa il bordo destro

        If sup.Punto(0).x = BordoSinistro.x And sup.Punto(0).y < BordoSinistro.y Then
            ' A start exactly on the left border's x but below it, or an end exactly on the right
            ' border's x but below it, flags the surface as running past a border; the comparison
            ' is exact, with no tolerance.
            sorpassa_murgrad = True
        End If


        If sup.Numero > 0 Then
            If (sup.Punto(sup.Numero - 1).x = BordoDestro.x) And (sup.Punto(sup.Numero - 1).y < BordoDestro.y) Then
                sorpassa_murgrad = True
            End If
        End If

        '*** IL CASO DI SUPERFICE ESISTENTE DEVE CONTENERE L'INTERA SUPERFICE DEL PENDIO
        If aggiuntopunt = False Or notnuf = False Or errterr = True Or sorpassa_murgrad = True Then
            ' A missing start or end, a crossing of the tralt3 line or a border overrun discards
            ' the surface before any circle is fitted.
            Return False
        End If


        ''''''''''Calcolo del raggio solo se nessun errore rilevato''''''''''''
        Dim dist1 As Double
        Dim appvt As G2dVettore
        Dim ptcor As G2dPunto
        Dim ptcor1 As G2dPunto
        Dim intrag As G2dPunto
        Dim direz As G2dVettore
        Dim variab2 As Integer
        Dim distan As Double

        If sup.Numero > 0 Then
            ' Chord from first to last point; ptcor is its midpoint.
            vt = New G2dVettore(sup.Punto(sup.Numero - 1).x - sup.Punto(0).x, sup.Punto(sup.Numero - 1).y - sup.Punto(0).y)
            ptcor = New G2dPunto(sup.Punto(0).x, sup.Punto(0).y)
            ptcor += 0.5 * vt


            '**** calcolo della mezzeria inscritta della superficie di scorrimento

            'Calcolo di un punto appartenente alla retta perpendicolare alla cord che passa per il punto piu in basso
            'di metà cordo di scivolamento

            ptcor1 = ptcor

            ' The chord turned 270 degrees and normalised gives the normal along which a ray is
            ' cast from the midpoint; the first surface segment it hits gives intrag.
            appvt = vt.Ruotato270a

            'Trovo il punto di intersezione tra la retta definita appvt e ptcor1 (punto medio cordo inscritto superficie)
            appvt.Versore()
            ' notnuf is reused here to mean that the normal reached the surface.
            notnuf = False

            For variab2 = 0 To sup.Numero - 2
                If G2d.IntersecaSegmentoRaggio(sup.Punto(variab2), sup.Punto(variab2 + 1), ptcor1, appvt, intrag, direz) = 1 Then
                    notnuf = True
                    Exit For
                End If
            Next

            rag = 0
            ' dist1 is half the chord length.
            dist1 = 0.5 * G2d.DistanzaPuntoPunto(sup.Punto(sup.Numero - 1), sup.Punto(0))

            If notnuf Then
                distan = G2d.DistanzaPuntoPunto(intrag, ptcor1)
                If distan > 0.000001 Then
                    If dist1 > 0.000001 Then
                        ' With sagitta s = distan and half chord c = dist1, the circle through
                        ' both chord ends and intrag has radius (s²+c²)/(2s); for c = 4 and s = 2
                        ' that is (4+16)/4 = 5.
                        rag = ((distan * distan + dist1 * dist1) / (2 * distan))
                    End If
                End If
            End If

            ' Reversing the normal makes cen lie rag from intrag back across the chord; with the
            ' numbers above it is 3 beyond the midpoint, and sqrt(4²+3²) = 5 puts both ends on the
            ' circle.
            appvt.Ruota180a()

            If rag > 0.000001 Then
                'calcolo coordinate centro circonferenza
                cen = intrag + rag * appvt
            Else

                ' No hit or a near-zero sagitta (an almost straight surface): the centre goes five
                ' chord lengths from the midpoint along the reversed normal and rag is that
                ' distance, so a chord of 8 gives rag = 40.
                cen = ptcor1 + 5 * (2 * dist1) * appvt

                rag = G2d.DistanzaPuntoPunto(ptcor1, cen)

            End If ' superficie piatta speciale
        End If

        intp = TrovaLimiteSuperiore(True, True)

        ' The area polygon starts with the surface points in order and is closed by boundary
        ' points taken from last to first.
        supcalc = New G2dPoligono(sup.Numero)

        For ig = 0 To sup.Numero - 1
            supcalc.Vertice(ig) = sup.Punto(ig)
        Next

        For i = intp.Numero - 1 To 0 Step -1

            ' Only boundary points inside the box spanned by start and end are added: x between
            ' their x values, y between the end's y and the start's y.
            If intp.Punto(i).x <= sup.Punto(sup.Numero - 1).x And _
                intp.Punto(i).y >= sup.Punto(sup.Numero - 1).y And _
                intp.Punto(i).x >= sup.Punto(0).x And _
                intp.Punto(i).y <= sup.Punto(0).y Then
                supcalc.Aggiungi(intp.Punto(i))
            End If
        Next

        ' The absolute value makes vertex orientation irrelevant; areas under 0.25 reject the
        ' surface.
        area = Math.Abs(supcalc.Area)

        If area < 0.25 Then
            Return False
        End If

        Return True
    End Function

    Public Sub PuntiSuperficiGeneriche()
        Dim supind As Integer
        Dim supelim As Boolean
        Dim superficie As G2dInsPunti
        Dim cen As G2dPunto
        Dim area As Double
        Dim rag As Double


        ' CalcolaPuntiSuperficiGener runs before any surface is read.
        Call CalcolaPuntiSuperficiGener()

        ' Kept surfaces are compacted in place: supind never exceeds sup, so writing slot supind
        ' only overwrites a surface already read.
        supind = 0
        For sup = 0 To gp_nsuper - 1
            superficie = New G2dInsPunti
            supelim = CalcolaSuperficieGener(sup, superficie, area, cen, rag)
            ' True means the surface is kept; its clipped points, area, centre and radius go to
            ' the next free slot.
            If supelim = True Then
                gp_numpunt(supind) = superficie.Numero
                gp_areasgen(supind) = area
                gp_xcensgen(supind) = cen.x
                gp_ycensgen(supind) = cen.y
                gp_ragsgen(supind) = rag
                For j = 0 To superficie.Numero - 1
                    gp_xspunto(j, supind) = superficie.Punto(j).x
                    gp_yspunto(j, supind) = superficie.Punto(j).y
                Next
                supind += 1
            End If
        Next

        ' gp_nsuper becomes the number of kept surfaces, so later code sees only those.
        gp_nsuper = supind
    End Sub

#End Region

#Region "IndividuaPunto"

    Public Sub TrovaPuntoStrati(ByVal p As OmniaIS.G2dPunto, ByVal iptst As OmniaIS.SDaTBuffer(Of OmniaIS.GenCoppiaStr(Of Integer, Integer)), _
                                ByVal maxnps As Integer, ByVal ord As Boolean, ByVal prec As Double)
        Dim contp As Integer
        Dim s As Integer
        Dim i As Integer
        Dim pk As G2dPunto
        Dim risel As GenCoppiaStr(Of Integer, Integer)


        ' For each layer, counts the pairs already in iptst whose second element is that layer;
        ' only layers with fewer than maxnps entries are searched. The cap is checked once per
        ' layer, so with maxnps = 1 and two vertices within prec, both are added.
        For s = 0 To gp_numstra - 1
            contp = 0
            For i = 0 To iptst.Numero - 1
                risel = iptst(i)
                If risel.Ele2 = s Then
                    contp += 1
                End If
            Next
            If contp < maxnps Then
                For i = 0 To gp_punstr(s) - 1
                    pk = New G2dPunto(gp_xistra(i, s), gp_yistra(i, s))
                    If G2d.DistanzaPuntoPunto(p, pk) <= prec Then
                        ' Each match is stored as (vertex index, layer index); a distance exactly
                        ' equal to prec counts as a match.
                        iptst.Aggiungi(New GenCoppiaStr(Of Integer, Integer)(i, s))
                    End If
                Next
            End If
        Next


        ' Sorting is optional and uses ConfrontaCoppie as the comparer.
        If ord Then
            iptst.Ordina(AddressOf ConfrontaCoppie)
        End If
    End Sub

    Public Sub TrovaPuntoInterventi(ByVal p As G2dPunto, ByVal iptin As SDaTBuffer(Of GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))), ByVal prec As Double)
        Dim it As Integer
        Dim pmur0 As G2dPunto
        Dim pmur1 As G2dPunto
        Dim pmur2 As G2dPunto
        Dim pmur3 As G2dPunto
        Dim pmur4 As G2dPunto
        Dim pmur7 As G2dPunto
        Dim it1 As Integer
        Dim pter0 As G2dPunto
        Dim ainc1 As Double
        Dim iter As Integer
        Dim punter1 As Integer
        Dim pter1 As G2dPunto
        Dim pter2 As G2dPunto
        Dim pter4 As G2dPunto
        Dim ipg As Integer
        Dim ainc2 As Double
        Dim pgra0 As G2dPunto
        Dim pgra3 As G2dPunto
        Dim pgra4 As G2dPunto
        Dim it2 As Integer
        Dim puntp As G2dPunto


        ' Each match is appended as (kind, (item index, vertex code)): kind 0 for walls, 1 for
        ' steps, 2 for gp_xtir points, 3 for gp_xter items, 4 for gp_xpal points. Every vertex
        ' within prec is added, so one point can yield several entries and nothing is
        ' deduplicated.
        For it = 0 To gp_nmur - 1
            pmur0 = New G2dPunto(gp_xmur(it), gp_ymur(it))
            If G2d.DistanzaPuntoPunto(p, pmur0) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(0, New GenCoppiaStr(Of Integer, Integer)(it, 0)))
            End If
            ' Wall vertices come from the base point and the sizes of the wall's type
            ' gp_punmur(it): code 1 is raised by gp_suoalt, code 2 is also shifted left by
            ' gp_suoval.
            pmur1 = New G2dPunto(gp_xmur(it), gp_ymur(it) + gp_suoalt(gp_punmur(it)))
            If G2d.DistanzaPuntoPunto(p, pmur1) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(0, New GenCoppiaStr(Of Integer, Integer)(it, 1)))
            End If
            pmur2 = New G2dPunto(gp_xmur(it) - gp_suoval(gp_punmur(it)), gp_ymur(it) + gp_suoalt(gp_punmur(it)))
            If G2d.DistanzaPuntoPunto(p, pmur2) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(0, New GenCoppiaStr(Of Integer, Integer)(it, 2)))
            End If
            ' Code 3 rises a further gp_muralt and moves left by gp_muralt*tan(gp_murval); 30
            ' degrees with height 2 gives about 1.155.
            pmur3 = New G2dPunto(gp_xmur(it) - gp_suoval(gp_punmur(it)) - gp_muralt(gp_punmur(it)) * Math.Tan(gp_murval(gp_punmur(it)) * Math.PI / 180),
                                 gp_ymur(it) + gp_suoalt(gp_punmur(it)) + gp_muralt(gp_punmur(it)))
            If G2d.DistanzaPuntoPunto(p, pmur3) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(0, New GenCoppiaStr(Of Integer, Integer)(it, 3)))
            End If
            ' Code 4 is at the same height, starting from x - gp_murbas and moved right by
            ' gp_suomon plus gp_muralt*tan(gp_murmon).
            pmur4 = New G2dPunto(gp_xmur(it) - gp_murbas(gp_punmur(it)) + gp_suomon(gp_punmur(it)) + gp_muralt(gp_punmur(it)) * Math.Tan(gp_murmon(gp_punmur(it)) * Math.PI / 180),
                                 gp_ymur(it) + gp_suoalt(gp_punmur(it)) + gp_muralt(gp_punmur(it)))
            If G2d.DistanzaPuntoPunto(p, pmur4) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(0, New GenCoppiaStr(Of Integer, Integer)(it, 4)))
            End If

            '*** PUNTO BASE DEL PIEDE  DEVE ESSERE INSERITO COMUNQUE
            pmur7 = New G2dPunto(gp_xmur(it) - gp_murbas(gp_punmur(it)), gp_ymur(it))
            ' Code 7 is the wall foot at x - gp_murbas on the base level, the point the foot check
            ' in CalcolaSuperficieGener starts from; codes 5 and 6 are not produced here.
            If G2d.DistanzaPuntoPunto(p, pmur7) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(0, New GenCoppiaStr(Of Integer, Integer)(it, 7)))
            End If
        Next

        For it = 0 To gp_ntir - 1
            puntp = New G2dPunto(gp_xtir(it), gp_ytir(it))
            If G2d.DistanzaPuntoPunto(p, puntp) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(2, New GenCoppiaStr(Of Integer, Integer)(it, 0)))
            End If
        Next


        For iter = 0 To gp_nter - 1
            punter1 = gp_punter(iter)
            ' pter1 rises by gp_ternel*gp_terint and shifts left by that rise times tan of the
            ' angle, pter2 is pter1 moved left by gp_terlun, and pter4 is the base point moved
            ' left by gp_terlun, giving codes 1, 2 and 3.
            ainc1 = gp_terinc(punter1) * Math.PI / 180
            pter0 = New G2dPunto(gp_xter(iter), gp_yter(iter))

            If G2d.DistanzaPuntoPunto(p, pter0) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(3, New GenCoppiaStr(Of Integer, Integer)(iter, 0)))
            End If

            pter1 = New G2dPunto(gp_xter(iter) - gp_ternel(punter1) * gp_terint(punter1) * Math.Tan(ainc1), gp_yter(iter) + gp_ternel(punter1) * gp_terint(punter1))
            If G2d.DistanzaPuntoPunto(p, pter1) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(3, New GenCoppiaStr(Of Integer, Integer)(iter, 1)))
            End If


            pter2 = New G2dPunto(gp_xter(iter) - gp_terlun(punter1) - gp_ternel(punter1) * gp_terint(punter1) * Math.Tan(ainc1), gp_yter(iter) + gp_ternel(punter1) * gp_terint(punter1))
            If G2d.DistanzaPuntoPunto(p, pter2) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(3, New GenCoppiaStr(Of Integer, Integer)(iter, 2)))
            End If


            pter4 = New G2dPunto(gp_xter(iter) - gp_terlun(punter1), gp_yter(iter))
            If G2d.DistanzaPuntoPunto(p, pter4) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(3, New GenCoppiaStr(Of Integer, Integer)(iter, 3)))
            End If

        Next

        For it2 = 0 To gp_ngra - 1
            ipg = gp_pungra(it2)
            ainc2 = gp_grainc(ipg) * Math.PI / 180
            pgra0 = New G2dPunto(gp_xgra(it2), gp_ygra(it2))
            If G2d.DistanzaPuntoPunto(p, pgra0) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(1, New GenCoppiaStr(Of Integer, Integer)(it2, 0)))
            End If
            ' Step code 1 lies along the inclination (cos a, sin a) at gp_grangr*gp_graxgr; code 2
            ' lies along (-sin a, cos a) at gp_grangr*gp_grahgr, the same foot end used in
            ' CalcolaSuperficieGener.
            pgra3 = New G2dPunto(gp_xgra(it2) + gp_grangr(ipg) * gp_graxgr(ipg) * Math.Cos(ainc2), gp_ygra(it2) + gp_grangr(ipg) * gp_graxgr(ipg) * Math.Sin(ainc2))
            If G2d.DistanzaPuntoPunto(p, pgra3) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(1, New GenCoppiaStr(Of Integer, Integer)(it2, 1)))
            End If
            pgra4 = New G2dPunto(gp_xgra(it2) - gp_grangr(ipg) * gp_grahgr(ipg) * Math.Sin(ainc2), gp_ygra(it2) + gp_grangr(ipg) * gp_grahgr(ipg) * Math.Cos(ainc2))
            If G2d.DistanzaPuntoPunto(p, pgra4) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(1, New GenCoppiaStr(Of Integer, Integer)(it2, 2)))
            End If

        Next

        For it1 = 0 To gp_npal - 1
            puntp = New G2dPunto(gp_xpal(it1), gp_ypal(it1))
            If G2d.DistanzaPuntoPunto(p, puntp) <= prec Then
                iptin.Aggiungi(New GenCoppiaStr(Of Integer, GenCoppiaStr(Of Integer, Integer))(4, New GenCoppiaStr(Of Integer, Integer)(it1, 0)))
            End If
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Orders polygons by the y of their centroid: -1 when v1's is lower, 1 when higher, 0 when
    ''' equal, so sorting with it goes from lowest to highest; x is ignored.
    ''' </summary>
    Private Function ConfrontaPoligoni(ByVal v1 As G2dPoligono, ByVal v2 As G2dPoligono) As Integer
        Dim bar1 As G2dPunto
        Dim bar2 As G2dPunto

        bar1 = v1.Baricentro()
        bar2 = v2.Baricentro()
        If bar1.y < bar2.y Then
            Return -1
        End If
        If bar1.y > bar2.y Then
            Return 1
        End If
        Return 0
    End Function

End Module
