Imports OmniaIS

Partial Module ModuloCalcoli

#Region " Calcolo dossier strutturato "

    'Routine generale per il calcolo dei dati delle strisce.
    Public Sub CalcolaDatiStrisce(ByVal icen As Integer, ByVal isup As Integer)
        ' VerticiStrisce runs first for centre icen and surface isup.
        ' CalcolaDatiFaldaCarichiInterventi then reads the slice arrays gp_xpalet, gp_ypalet and
        ' gp_ysupal of the current surface, so these two calls must stay in this order.
        VerticiStrisce(icen, isup)
        CalcolaDatiFaldaCarichiInterventi()
    End Sub

    'Routine generale per il calcolo dei dati delle strisce con superficie generica.
    Public Sub CalcolaDatiStrisceSupGen(ByVal isup As Integer)
        ' Same sequence as CalcolaDatiStrisce, but generic surfaces are addressed by a surface
        ' index only, with no centre index.
        VerticiStrisceSupGen(isup)
        CalcolaDatiFaldaCarichiInterventi()
    End Sub

    'Segue il calcolo dei dati particolari di ogni superficie di rottura
    Private Sub CalcolaDatiFaldaCarichiInterventi()
        ' Runs over slices 0 to gp_numpal-2 and, for each one, first clears every per-slice load
        ' and intervention array. It fills an array only when its switch is on: gp_attfal for
        ' water, gp_attcar for loads, gp_attint for walls, anchors, reinforced earth and piles. A
        ' disabled action therefore leaves zeros rather than values from the previously processed
        ' surface.
        Dim icar, imur, itir, iter, ipal, istr, inumpal As Integer
        Dim p0, p1, p2, p3 As G2dPunto
        ' The seismic coefficients are reset on every surface, so with gp_attsis off all Fs*
        ' formulas see fh = fv = 0. Otherwise CalcolaCoeffSismico sets them from the selected
        ' code.
        gp_fh = 0.0#
        gp_fv = 0.0#
        If gp_attsis = True Then
            CalcolaCoeffSismico()
        End If
        ' gp_numpal counts slice boundaries, so there are gp_numpal-1 slices and slice istr lies
        ' between boundaries istr and istr+1. Example: 11 boundaries give 10 slices, indices 0..9,
        ' and the last slice reads boundary 10.
        inumpal = gp_numpal - 1
        For istr = 0 To inumpal - 1
            ' p2-p3 is the upper edge of the slice, at gp_ysupal; p0-p1 is its base on the slip
            ' surface, at gp_ypalet. Note that the helpers for reinforced earth and piles receive
            ' these four points in the order (p2, p3, p0, p1).
            p2 = New G2dPunto(gp_xpalet(istr), gp_ysupal(istr))
            p3 = New G2dPunto(gp_xpalet(istr + 1), gp_ysupal(istr + 1))
            p0 = New G2dPunto(gp_xpalet(istr), gp_ypalet(istr))
            p1 = New G2dPunto(gp_xpalet(istr + 1), gp_ypalet(istr + 1))
            'Calcolo delle forze su ogni concio
            'Prosegue il calcolo dell'interazione acqua terreno
            gp_qy_u(istr) = 0.0#
            ' gp_qy_u is the pore pressure at the midpoint of the base, which the Fs* routines
            ' multiply by the base length gp_lungst. gp_qy_h2o is the weight of water standing
            ' above the upper edge, which is added to the vertical load.
            gp_qy_h2o(istr) = 0.0#
            If gp_attfal = True Then
                gp_qy_u(istr) = CalcolaPressIdrostatica(p0, p1)
                TrovaCaricoAcqua(p2, p3, gp_qy_h2o(istr))
            End If

            'Calcolo del carico concentrato per ogni versione
            gp_qx_c(istr) = 0.0#
            gp_qy_c(istr) = 0.0#
            gp_m_c(istr) = 0.0#
            ' Each load keeps its own components in the (icar, istr) arrays, and gp_qx_c, gp_qy_c
            ' and gp_m_c hold their sums over all loads. With gp_attcar off, both the per-load
            ' values and the totals stay zero for this slice.
            For icar = 0 To gp_numcar - 1
                gp_qx_car(icar, istr) = 0.0#
                gp_qy_car(icar, istr) = 0.0#
                gp_m_car(icar, istr) = 0.0#
                If gp_attcar = True Then
                    TrovaCarico(p0, p1, icar, gp_qx_car(icar, istr), gp_qy_car(icar, istr), gp_m_car(icar, istr))
                    gp_qx_c(istr) += gp_qx_car(icar, istr)
                    gp_qy_c(istr) += gp_qy_car(icar, istr)
                    gp_m_c(istr) += gp_m_car(icar, istr)
                End If
            Next

            'Carico sovraccarichi sui muri
            gp_qy_m(istr) = 0.0#
            ' Wall surcharges are switched by gp_attint, the same flag as the other interventions,
            ' not by a flag of their own. Their sum goes into gp_qy_m, which every method adds to
            ' the vertical load Hstar.
            For imur = 0 To gp_nmur - 1
                gp_qy_mur(imur, istr) = 0.0#
                If gp_attint = True Then
                    TrovaSovraccaricoMuro(p0, p1, imur, gp_qy_mur(imur, istr))
                    gp_qy_m(istr) += gp_qy_mur(imur, istr)
                End If
            Next

            'Per ogni nodo tirante calcolo le gradezze intersecate
            For itir = 0 To gp_ntir - 1
                ' The four anchor values are cleared before CalcolaDatiTirante runs, so an anchor
                ' that does not cross this slice's base, or any anchor when gp_attint is off,
                ' contributes nothing later in CalcolaContributoTiranti.
                gp_tirper(itir, istr) = 0.0#
                gp_tirtet(itir, istr) = 0.0#
                gp_tirxint(itir, istr) = 0.0#
                gp_tiryint(itir, istr) = 0.0#
                If gp_attint = True Then CalcolaDatiTirante(istr, gp_alfast(istr), itir, p0, p1)
            Next itir

            'Per ogni terra rinforzata calcolo le grandezze intersecate
            For iter = 0 To gp_nter - 1
                ' The number of layers comes from the reinforced-earth type gp_punter(iter), while
                ' the arrays are indexed by layer, instance and slice. Only the layers that the
                ' type defines are cleared.
                For irnf As Integer = 0 To gp_ternel(gp_punter(iter)) - 1
                    gp_terapp(irnf, iter, istr) = 0.0#
                    gp_terlint(irnf, iter, istr) = 0.0#
                    gp_teryint(irnf, iter, istr) = 0.0#
                Next
                ' The upper edge (p2, p3) is passed as the callee's p0 and p1, and the base as its
                ' p2 and p3. The callee intersects the layers with the base and measures depth
                ' from the mean height of the upper edge.
                If gp_attint = True Then CalcolaDatiTerraRinforzata(istr, iter, p2, p3, p0, p1)
            Next iter

            'Per ogni palo calcolo le grandezze intersecate
            For ipal = 0 To gp_npal - 1
                gp_palapp(ipal, istr) = 0.0#
                gp_palalt(ipal, istr) = 0.0#
                gp_palyint(ipal, istr) = 0.0#
                ' Same argument order as for reinforced earth: CalcolaDatiPalo intersects the
                ' vertical through the pile head with the slice base, and measures the head depth
                ' from the mean upper-edge height.
                If gp_attint = True Then CalcolaDatiPalo(istr, ipal, p2, p3, p0, p1)
            Next ipal
        Next
    End Sub
#End Region

#Region " Procedure di calcolo FS "

#Region " Metodo di Fellenius "

#Region " Sisma "
    'Calcolo del fattore di sicurezza col metodo di Fellenius per la superficie IndCen e indsup
    Public Function FsFelleniusSisma() As Double
        ' Fellenius (ordinary slices) factor with seismic terms. The factor is the ratio of summed
        ' base shear resistance to summed driving force, where horizontal actions are turned into
        ' equivalent forces by dividing their moment about the centre by the radius gp_ragcsup. It
        ' returns 0.0 on an invalid radius or a non-finite or non-positive ratio, and callers
        ' treat that value as a failed surface.
        Dim FsPar As Double
        Dim ind_p, inumpal As Integer
        Dim R, Hmen As Double
        Dim Dipn As Double
        Dim pes_strisc, qy_car, Hstar As Double
        Dim Num, Den As Double

        ' Den divides by gp_ragcsup, so a zero or negative radius would make the result
        ' meaningless. Zero is returned instead.
        If gp_ragcsup <= 0 Then Return 0.0#

        'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
        'Il fattore di sicurezza è calcolato con metodo iterativo
        '
        Dim gm As Double = GammaCarico(DurataCarico.permanente)

        ' The slice terms do not depend on the trial factor. FsCor (starting at 1.0) only scales
        ' the anchor, reinforced-earth and pile resistances, which are divided by it, so iteration
        ' is needed only when interventions contribute.
        Dim iclof As Integer
        Dim FsCor As Double

        iclof = 0
        FsCor = 1.0#
        inumpal = gp_numpal - 1
        Do
            Num = 0.0
            Den = 0.0
            For ind_p = 0 To inumpal - 1
                Dipn = gp_attrpol(ind_p)
                R = gp_coespol(ind_p)
                ' Weight and pore pressure are both multiplied by the permanent-load factor. Hstar
                ' collects the vertical loads, wall surcharges and water above the slice. Hmen is
                ' the net horizontal action: the seismic force (W+Hstar)*fh minus the horizontal
                ' load component gp_qx_c.
                pes_strisc = gp_pesstr(ind_p) * gm
                qy_car = gp_qy_u(ind_p) * gm
                Hstar = gp_qy_c(ind_p) + gp_qy_m(ind_p) + gp_qy_h2o(ind_p)
                Hmen = (pes_strisc + Hstar) * gp_fh - gp_qx_c(ind_p)

                ' Normal force on the base, from the vertically factored weight (1+fv) and the
                ' horizontal action resolved along the base normal.
                gp_n_fe(ind_p) = (pes_strisc + Hstar) * (1 + gp_fv) * Math.Cos(gp_alfast(ind_p)) - Hmen * Math.Sin(gp_alfast(ind_p))
                ' Mohr-Coulomb shear resistance: cohesion times base length, plus the effective
                ' normal force (normal force minus pore pressure times base length, also scaled by
                ' 1+fv) times tan(phi).
                gp_t_fe(ind_p) = R * gp_lungst(ind_p) + (gp_n_fe(ind_p) - qy_car * (1 + gp_fv) * gp_lungst(ind_p)) * Math.Tan(Dipn)
                Num += gp_t_fe(ind_p)

                ' Driving term: weight along the base, plus the moment of Hmen about the centre
                ' (arm gp_cenysup minus the slice centroid height) divided by the radius, so that
                ' it is expressed as a force.
                Den += (pes_strisc + Hstar) * (1 + gp_fv) * Math.Sin(gp_alfast(ind_p)) + Hmen * (gp_cenysup - gp_barystr(ind_p)) / gp_ragcsup

                'Contributo dei tiranti
                Dim ddfsnum As Double = 0.0
                Dim deltafsden As Double = 0.0
                ' tip_eq 1 selects the Fellenius form of the anchor terms. The resistance share is
                ' added to the numerator, and the gp_tirtir share comes back as a negative
                ' denominator term.
                CalcolaContributoTiranti(FsCor, ind_p, 1, 0.0#, 0, ddfsnum, deltafsden)
                Num += ddfsnum
                Den += deltafsden

                'Contributo delle terre rinforzate
                Dim deltafstna As Double = 0.0#
                CalcolaContributoTerreRinforzate(FsCor, ind_p, 1, 0.0#, deltafstna)
                ' Adding a zero contribution would change nothing, so the test does not alter the
                ' sum.
                If deltafstna <> 0.0# Then Num += deltafstna

                'Contributo dei pali
                Dim deltafspal As Double = 0.0#
                CalcolaContributoPali(FsCor, ind_p, 1, 0.0#, deltafspal)
                ' Only positive pile contributions enter the Fellenius numerator. The other
                ' methods add the pile term whatever its sign.
                If deltafspal > 0.0# Then Num += deltafspal
            Next
            ' A NaN, infinite or non-positive ratio ends the calculation with 0.0 instead of
            ' iterating further.
            FsPar = Num / Den
            If Double.IsNaN(FsPar) OrElse Double.IsInfinity(FsPar) OrElse FsPar <= 0 Then Return 0.0#

            ' ControlloFineCiclo either accepts FsPar, writing it into FsCor, or adopts it as the
            ' next trial and counts the iteration.
            If ControlloFineCiclo(FsPar, FsCor, iclof) = True Then Exit Do
        Loop
        ' FsCor holds the value accepted by ControlloFineCiclo. With the gp_maxiter cap, that
        ' value is the smaller of the last two.
        Return FsCor
    End Function
#End Region
#End Region

#Region " ricerca e conservazione FS minimo metodo di Fellenius "
    ''' <summary>
    ''' Scans the stored Fellenius factors for the smallest and records the value and its position.
    ''' The strict "&lt;" keeps the first of equal values, and NaN entries never compare smaller, so
    ''' they are skipped.
    ''' </summary>
    Public Sub FelleniusMinimo()
        Dim Femin As Double
        Dim ics, icmin, ifmin, ind_s As Integer

        ' Starting at +Infinity means that with no surfaces gp_fsfell_min stays +Infinity and both
        ' indices stay 0.
        Femin = Double.PositiveInfinity

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ind_s = 0 To gp_numsup(ics) - 1
                    If gp_fsfellen(ind_s, ics) < Femin Then
                        Femin = gp_fsfellen(ind_s, ics)
                        ifmin = ind_s
                        icmin = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            ' Generic surfaces have no centre, so icmin is never assigned here and gp_cenfel_min
            ' is stored as 0.
            For ind_s = 0 To gp_nsuper - 1
                If gp_fsfell_sgen(ind_s) < Femin Then
                    Femin = gp_fsfell_sgen(ind_s)
                    ifmin = ind_s
                End If
            Next
        End If

        'Salvo i dati del FS minimo di Fellenius
        gp_fsfell_min = Femin
        gp_supfel_min = ifmin
        gp_cenfel_min = icmin
    End Sub
#End Region

#Region " ricerca e conservazione FS massimo metodo di Fellenius "
    ''' <summary>
    ''' Mirror of FelleniusMinimo with "&gt;" and a -Infinity start, so with no surfaces the stored
    ''' maximum is -Infinity. For generic surfaces gp_cenfel_max is stored as 0.
    ''' </summary>
    Public Sub FelleniusMassimo()
        Dim Femax As Double
        Dim ics, icmax, ifmax, ind_s As Integer

        Femax = Double.NegativeInfinity

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ind_s = 0 To gp_numsup(ics) - 1
                    If gp_fsfellen(ind_s, ics) > Femax Then
                        Femax = gp_fsfellen(ind_s, ics)
                        ifmax = ind_s
                        icmax = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ind_s = 0 To gp_nsuper - 1
                If gp_fsfell_sgen(ind_s) > Femax Then
                    Femax = gp_fsfell_sgen(ind_s)
                    ifmax = ind_s
                End If
            Next
        End If

        'Salvo i dati del FS massimo di Fellenius.
        gp_fsfell_max = Femax
        gp_supfel_max = ifmax
        gp_cenfel_max = icmax
    End Sub
#End Region

#Region " Metodo di Bishop "

#Region " Calcolo con sisma "

    ''' <summary>
    ''' Simplified Bishop factor with seismic terms, from moment equilibrium about the surface
    ''' centre (gp_cenxsup, gp_cenysup). Lever arms are computed once per slice. The normal force
    ''' then depends on the trial factor, so the loop repeats until ControlloFineCiclo accepts.
    ''' fsiniz is passed by value, so the caller's starting value is not changed.
    ''' </summary>
    Public Function FsBishopSisma(ByVal fsiniz As Double) As Double
        Dim cen As G2dPunto
        Dim Ls1eff(), Ls2eff() As Double

        ' Arrays are sized gp_numpal+1, which covers every slice index used below.
        ReDim Ls1eff(gp_numpal), Ls2eff(gp_numpal)
        ' The fallback arm in the loop below uses gp_ragcsup, so a non-positive radius returns 0.0
        ' before any lever arm is computed.
        If gp_ragcsup <= 0 Then Return 0.0#

        Dim gm As Double = GammaCarico(DurataCarico.permanente)
        cen = New G2dPunto(gp_cenxsup, gp_cenysup)

        Dim pp1, pp2, inters As G2dPunto
        Dim istr, inumpal, ind_p As Integer
        Dim dvettor1, dvettor2 As G2dVettore
        Dim Fstmp, Hmen As Double
        Dim LsilT As Double
        Dim Dipn, R, pes_strisc, qy_car, Hstar, XltS As Double
        Dim FS, Num, Den As Double

        'Calcolo dei bracci delle forze rispetto al centro della superficie
        inumpal = gp_numpal - 1
        ' For each slice the loop finds the base direction (dvettor2) and its normal (dvettor1,
        ' the direction rotated by 270 degrees), both normalised, and intersects the normal
        ' through the base midpoint with the line through the centre parallel to the base.
        For ind_p = 0 To inumpal - 1
            pp1 = New G2dPunto(gp_xpalet(ind_p), gp_ypalet(ind_p))
            pp2 = New G2dPunto(gp_xpalet(ind_p + 1), gp_ypalet(ind_p + 1))
            dvettor2 = New G2dVettore(pp2, pp1)
            dvettor1 = dvettor2.Ruotato270a
            dvettor2.Versore()
            dvettor1.Versore()
            If G2d.IntersecaRette(G2d.PuntoMedio(pp1, pp2, 0.5),
                                  dvettor1,
                                  cen,
                                  dvettor2,
                                  inters) = 1 Then
                ' Ls1eff is the distance from the base midpoint to that intersection, measured
                ' along the normal, and serves as the arm of the shear force. Ls2eff is the offset
                ' of the intersection from the centre along the base, and serves as the arm of the
                ' normal force. On a true circle the normal through a chord's midpoint passes
                ' through the centre, so Ls2eff is 0 and Ls1eff is the distance to the centre.
                Ls1eff(ind_p) = (inters - G2d.PuntoMedio(pp1, pp2, 0.5)) * dvettor1
                Ls2eff(ind_p) = (inters - cen) * dvettor2
            Else
                ' When IntersecaRette does not report a single intersection, the radius is used as
                ' the shear arm and the normal force gets no arm.
                Ls1eff(ind_p) = gp_ragcsup
                Ls2eff(ind_p) = 0.0#
            End If
        Next ind_p

        'Il fattore di sicurezza è calcolato con metodo iterativo
        '
        Dim cont_iter As Integer 'contatore delle iterazioni
        ' cont_iter is the iteration counter that ControlloFineCiclo increments and tests against
        ' gp_maxiter.
        cont_iter = 0
        Do
            Num = 0.0#
            Den = 0.0#
            ' The horizontal interslice thrust starts at zero at the left boundary. gp_e_bs is
            ' only accumulated and stored here; it does not enter the factor.
            gp_e_bs(0) = 0.0#
            For istr = 0 To inumpal - 1
                Dipn = gp_attrpol(istr)
                R = gp_coespol(istr)
                pes_strisc = gp_pesstr(istr) * gm
                qy_car = gp_qy_u(istr) * gm
                Hstar = gp_qy_c(istr) + gp_qy_m(istr) + gp_qy_h2o(istr)
                Hmen = (pes_strisc + Hstar) * gp_fh - gp_qx_c(istr)
                ' Bishop's m-alpha divisor: cos(alpha) + sin(alpha)*tan(phi)/F. Example: alpha =
                ' 30 degrees, phi = 30 degrees, F = 1.5 give 0.866 + 0.5*0.577/1.5 = 1.058.
                LsilT = Math.Cos(gp_alfast(istr)) + Math.Sin(gp_alfast(istr)) * Math.Tan(Dipn) / fsiniz

                ' The normal force is built in steps: factored vertical load, minus the cohesion
                ' share sin(alpha)*c*L/F, plus the pore-pressure share u*L*tan(phi)*sin(alpha)/F.
                ' The result is then divided by m-alpha.
                gp_n_bs(istr) = (pes_strisc + Hstar) * (1 + gp_fv)
                gp_n_bs(istr) = gp_n_bs(istr) - R * gp_lungst(istr) * Math.Sin(gp_alfast(istr)) / fsiniz
                gp_n_bs(istr) = gp_n_bs(istr) + qy_car * (1 + gp_fv) * gp_lungst(istr) * Math.Tan(Dipn) * Math.Sin(gp_alfast(istr)) / fsiniz
                gp_n_bs(istr) = gp_n_bs(istr) / LsilT

                ' The shear resistance uses the same Mohr-Coulomb form as Fellenius, but with
                ' Bishop's normal force. It therefore changes with the trial factor.
                gp_t_bs(istr) = R * gp_lungst(istr) + (gp_n_bs(istr) - qy_car * (1 + gp_fv) * gp_lungst(istr)) * Math.Tan(Dipn)

                'Calcolo la sommatoria dei momenti resistenti
                Fstmp = gp_t_bs(istr) * Ls1eff(istr)
                Num += Fstmp

                ' Driving moment about the centre: the factored weight with horizontal arm (centre
                ' x minus slice centroid x), minus the normal force times Ls2eff, plus Hmen with
                ' vertical arm (centre y minus centroid y).
                Den += (pes_strisc + Hstar) * (1 + gp_fv) * (cen.x - gp_barxstr(istr))
                Den -= gp_n_bs(istr) * Ls2eff(istr)
                Den += Hmen * (cen.y - gp_barystr(istr))

                'Spinta orizzontale tra le strisce
                XltS = (pes_strisc + Hstar) * (1 + gp_fv) * Math.Tan(gp_alfast(istr)) - gp_t_bs(istr) / fsiniz + Hmen
                gp_e_bs(istr + 1) = gp_e_bs(istr) + XltS

                'Contributo dei tiranti
                Dim ddfsnum As Double = 0.0#
                Dim deltafsden As Double = 0.0#
                ' tip_eq 3 makes the anchor, reinforced-earth and pile helpers return moments
                ' about cen, consistent with Num and Den here.
                CalcolaContributoTiranti(fsiniz, istr, 3, cen.x, cen.y, ddfsnum, deltafsden)
                Num += ddfsnum
                Den += deltafsden

                'Contributo delle terre rinforzate
                Dim deltafstna As Double = 0.0#
                CalcolaContributoTerreRinforzate(fsiniz, istr, 3, cen.y, deltafstna)
                Num += deltafstna

                'Contributo dei pali
                Dim deltafspal As Double = 0.0#
                CalcolaContributoPali(fsiniz, istr, 3, cen.y, deltafspal)
                Num += deltafspal
            Next istr

            'Il fattore di sicurezza è calcolato col metodo iterativo
            FS = Num / Den
            ' The validity test is made on the trial value used in this pass. ControlloFineCiclo
            ' then copies FS into fsiniz unless it accepts.
            If Double.IsNaN(fsiniz) OrElse Double.IsInfinity(fsiniz) OrElse fsiniz <= 0 Then Return 0.0#

            If ControlloFineCiclo(FS, fsiniz, cont_iter) = True Then Exit Do
        Loop

        ' fsiniz is the accepted value. Because it is ByVal, the caller's starting value is
        ' untouched.
        Return fsiniz
    End Function

    ''' <summary>
    ''' Same scan as FelleniusMinimo, over the Bishop tables. The centre index stays 0 for generic
    ''' surfaces, and +Infinity is stored when there are no surfaces.
    ''' </summary>
    Public Sub BishopMinimo()
        Dim Fbmin As Double
        Dim ics, icmin, isbmin, ind_s As Integer
        Fbmin = Double.PositiveInfinity

        If gp_suprot = SuperficiRottura.circolare Then

            For ics = 0 To gp_ncentri - 1
                For ind_s = 0 To gp_numsup(ics) - 1
                    If gp_fsbishop(ind_s, ics) < Fbmin Then
                        Fbmin = gp_fsbishop(ind_s, ics)
                        isbmin = ind_s
                        icmin = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ind_s = 0 To gp_nsuper - 1
                If gp_fsbish_sgen(ind_s) < Fbmin Then
                    Fbmin = gp_fsbish_sgen(ind_s)
                    isbmin = ind_s
                End If
            Next
        End If

        'Salvo i dati del FS minimo di Bishop
        gp_fsbish_min = Fbmin
        gp_supbis_min = isbmin
        gp_cenbis_min = icmin
    End Sub

    ''' <summary>
    ''' Same scan as FelleniusMassimo, over the Bishop tables.
    ''' </summary>
    Public Sub BishopMassimo()
        Dim Fbmax As Double
        Dim ics, icmax, isbmax, ind_s As Integer
        Fbmax = Double.NegativeInfinity

        If gp_suprot = SuperficiRottura.circolare Then

            For ics = 0 To gp_ncentri - 1
                For ind_s = 0 To gp_numsup(ics) - 1
                    If gp_fsbishop(ind_s, ics) > Fbmax Then
                        Fbmax = gp_fsbishop(ind_s, ics)
                        isbmax = ind_s
                        icmax = ics
                    End If
                Next
            Next

        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ind_s = 0 To gp_nsuper - 1
                If gp_fsbish_sgen(ind_s) > Fbmax Then
                    Fbmax = gp_fsbish_sgen(ind_s)
                    isbmax = ind_s
                End If
            Next
        End If

        'Salvo i dati del FS massimo di Bishop.
        gp_fsbish_max = Fbmax
        gp_supbis_max = isbmax
        gp_cenbis_max = icmax
    End Sub

#End Region

#End Region

#Region " Metodo di Janbu Semplificato "

#Region " Metodo di Janbu semplificato "
    'Calcolo del fattore di sicurezza col metodo di Janbu semplificato per la superficie IndCen e indsup
    Public Function FsJanbuSemplSisma() As Double
        ' Simplified Janbu factor from horizontal force equilibrium. It uses Bishop's normal
        ' force, divides the summed base resistance projected horizontally (T/cos(alpha)) by the
        ' summed horizontal driving forces, and iterates on the trial factor. There is no
        ' starting-value parameter; it always starts from 1.0.
        Dim cont_iter As Integer
        Dim inumpal As Integer
        Dim istr As Integer
        Dim fs As Double
        Dim fsn, fsd As Double
        Dim fstmp As Double
        Dim gm, Dipn, R, peso, qy_car, Hstar, LsilT As Double
        Dim XltQ, Hmen As Double

        gm = GammaCarico(DurataCarico.permanente)
        ' The starting trial is always 1.0, whatever results the other methods have already
        ' produced.
        fs = 1.0#
        cont_iter = 0
        inumpal = gp_numpal - 1
        Do
            fsn = 0.0#
            fsd = 0.0#
            For istr = 0 To inumpal - 1
                Dipn = gp_attrpol(istr)
                R = gp_coespol(istr)
                peso = gp_pesstr(istr) * gm
                qy_car = gp_qy_u(istr) * gm
                Hstar = gp_qy_c(istr) + gp_qy_m(istr) + gp_qy_h2o(istr)
                Hmen = (peso + Hstar) * gp_fh - gp_qx_c(istr)
                ' Same m-alpha divisor and normal force as Bishop, evaluated with this method's
                ' own trial factor fs.
                LsilT = Math.Cos(gp_alfast(istr)) + Math.Sin(gp_alfast(istr)) * Math.Tan(Dipn) / fs

                gp_n_js(istr) = (peso + Hstar) * (1 + gp_fv) - R * gp_lungst(istr) * Math.Sin(gp_alfast(istr)) / fs +
                                qy_car * (1 + gp_fv) * gp_lungst(istr) * Math.Tan(Dipn) * Math.Sin(gp_alfast(istr)) / fs
                gp_n_js(istr) /= LsilT
                ' Shear resistance from the effective normal force, as in the other methods.
                gp_t_js(istr) = R * gp_lungst(istr) + (gp_n_js(istr) - qy_car * (1 + gp_fv) * gp_lungst(istr)) * Math.Tan(Dipn)

                'Residuo Q di taglio laterale
                XltQ = (gp_n_js(istr) - qy_car * (1 + gp_fv) * gp_lungst(istr)) * Math.Sin(gp_alfast(istr)) - gp_t_js(istr) * Math.Cos(gp_alfast(istr)) + Hmen
                ' XltQ is the horizontal imbalance of the slice: effective normal and shear forces
                ' resolved horizontally, plus Hmen. It is added to the thrust at the left boundary
                ' of the slice.
                gp_e_js(istr + 1) = gp_e_js(istr) + XltQ


                'Calcolo la sommatoria che seguirà
                fsn += gp_t_js(istr) / Math.Cos(gp_alfast(istr))
                ' The driving sum uses the unfactored vertical load (peso + Hstar) times
                ' tan(alpha), plus Hmen. Unlike the normal force, it does not include the 1+fv
                ' factor.
                fsd += (peso + Hstar) * Math.Tan(gp_alfast(istr)) + Hmen

                'Contributo dei tiranti
                Dim deltafsnum As Double = 0.0#
                Dim deltafsden As Double = 0.0#
                ' tip_eq 2 asks the helpers for horizontal-force contributions. For anchors, the
                ' term is projected with the cosine of the anchor inclination.
                CalcolaContributoTiranti(fs, istr, 2, 0.0#, 0.0#, deltafsnum, deltafsden)
                fsn += deltafsnum
                fsd += deltafsden

                'Contributo delle terre rinforzate
                Dim deltafstna As Double = 0.0#
                CalcolaContributoTerreRinforzate(fs, istr, 2, 0.0#, deltafstna)
                fsn += deltafstna

                'Contributo dei pali
                Dim deltafspal As Double = 0.0#
                CalcolaContributoPali(fs, istr, 2, 0.0#, deltafspal)
                fsn += deltafspal
            Next istr
            ' A NaN, infinite or non-positive ratio returns 0, which callers treat as a failed
            ' surface.
            fstmp = fsn / fsd
            If Double.IsNaN(fstmp) OrElse Double.IsInfinity(fstmp) OrElse fstmp <= 0 Then Return 0

            ' ControlloFineCiclo either accepts fstmp into fs or makes it the next trial.
            If ControlloFineCiclo(fstmp, fs, cont_iter) = True Then Exit Do
        Loop
        Return fs
    End Function

    ''' <summary>
    ''' Minimum scan over the simplified-Janbu tables, following the same rules as FelleniusMinimo.
    ''' </summary>
    Public Sub JanbuSemplMinimo()
        Dim Fjambus As Double
        Dim ics, icmin, ijbsmin, ind_s As Integer
        Fjambus = Double.PositiveInfinity

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ind_s = 0 To gp_numsup(ics) - 1
                    If gp_fsjanbus(ind_s, ics) < Fjambus Then
                        Fjambus = gp_fsjanbus(ind_s, ics)
                        ijbsmin = ind_s
                        icmin = ics
                    End If
                Next
            Next

        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ind_s = 0 To gp_nsuper - 1
                If gp_fsjans_sgen(ind_s) < Fjambus Then
                    Fjambus = gp_fsjans_sgen(ind_s)
                    ijbsmin = ind_s
                End If
            Next
        End If

        'salvo i dati del FS minimo del metodo di Janbu semplificato.
        gp_fsjanb_s_min = Fjambus
        gp_supjan_s_min = ijbsmin
        gp_cenjan_s_min = icmin
    End Sub

    ''' <summary>
    ''' Maximum scan over the simplified-Janbu tables. In the generic branch ics is never advanced,
    ''' so icmax is set to 0.
    ''' </summary>
    Public Sub JanbuSemplMassimo()
        Dim Fjambus As Double
        Dim ics, icmax, ijbsmax, ind_s As Integer
        Fjambus = Double.NegativeInfinity

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ind_s = 0 To gp_numsup(ics) - 1
                    If gp_fsjanbus(ind_s, ics) > Fjambus Then
                        Fjambus = gp_fsjanbus(ind_s, ics)
                        ijbsmax = ind_s
                        icmax = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ind_s = 0 To gp_nsuper - 1
                If gp_fsjans_sgen(ind_s) > Fjambus Then
                    Fjambus = gp_fsjans_sgen(ind_s)
                    ijbsmax = ind_s
                    icmax = ics
                End If
            Next
        End If

        'salvo i dati del FS massimo del metodo di Janbu semplificato.
        gp_fsjanb_s_max = Fjambus
        gp_supjan_s_max = ijbsmax
        gp_cenjan_s_max = icmax
    End Sub
#End Region

#Region " Metodo di Janbu corretto "
    'Calcolo del fattore di sicurezza col metodo di Janbu completo per la superficie IndCen e indsup
    Public Function FsJanbuComplSisma(ByVal fsiniz As Double) As Double
        ' Tries the private solver with a line-of-thrust position clof from 0 to 1 in
        ' gp_jc_iclof_max steps, and returns the first finite positive factor. Example:
        ' gp_jc_iclof_max = 4 tries clof = 0, 0.25, 0.5, 0.75 and 1.0, five attempts in all.
        For jfs As Integer = 0 To gp_jc_iclof_max
            Dim clof As Double = 0.0# + jfs * 1.0# / gp_jc_iclof_max

            Dim fs As Double = FsJanbuComplSisma(clof, fsiniz)

            If Not Double.IsNaN(fs) AndAlso Not Double.IsInfinity(fs) AndAlso fs > 0 Then
                Return fs
            End If
        Next
        ' 0.0 means that no thrust-line position produced a valid factor.
        Return 0.0#
    End Function

    ''' <summary>
    ''' Corrected Janbu with interslice shear forces. Each outer pass solves horizontal equilibrium
    ''' for the factor with the current shear forces gp_x_jc, then rebuilds the thrusts gp_e_jc,
    ''' then derives new shear forces from a line of thrust placed at fraction clof of each slice
    ''' height. It stops when two successive passes agree within gp_toller, and returns 0 if
    ''' gp_jc_iconv_max passes are not enough.
    ''' </summary>
    Private Function FsJanbuComplSisma(ByVal clof As Double, ByVal fsiniz As Double) As Double
        Dim fs, fsCor, fsprova As Double
        Dim inumpal As Integer
        Dim istr As Integer
        Dim kv, kh As Double
        Dim gm, Dipn, R, peso, qy_car, Hstar, LsilT As Double
        Dim humd, hval, verstr, Hmen As Double
        Dim Num, Den As Double
        Dim tmp As Double
        Dim cont_iter As Integer

        gm = GammaCarico(DurataCarico.permanente)

        cont_iter = 0
        inumpal = gp_numpal - 1
        fs = 0.0#
        ' fsCor is the trial factor for the inner loop. fsiniz keeps the previous pass's result
        ' for the convergence test between passes.
        fsCor = fsiniz

        Dim i As Integer
        ' The shear and thrust arrays are cleared up to index gp_numpal, so the first pass solves
        ' with zero interslice shear, like simplified Janbu.
        For i = 0 To gp_numpal
            gp_x_jc(i) = 0.0#
            gp_e_jc(i) = 0.0#
        Next

        Dim iclof As Integer
        ' cont_iter is not reset between outer passes, so the inner loops share one iteration
        ' count. Once it reaches the ControlloFineCiclo cap, each inner loop accepts on its first
        ' pass.
        For iclof = 0 To gp_jc_iconv_max - 1
            Do
                Num = 0
                Den = 0
                For istr = 0 To inumpal - 1
                    Dipn = gp_attrpol(istr)
                    R = gp_coespol(istr)
                    peso = gp_pesstr(istr) * gm
                    qy_car = gp_qy_u(istr) * gm
                    Hstar = gp_qy_c(istr) + gp_qy_m(istr) + gp_qy_h2o(istr)
                    Hmen = (peso + Hstar) * gp_fh - gp_qx_c(istr)

                    LsilT = Math.Cos(gp_alfast(istr)) + Math.Sin(gp_alfast(istr)) * Math.Tan(Dipn) / fsCor

                    gp_n_jc(istr) = (peso + Hstar) * (1 + gp_fv)
                    ' The net interslice shear (right boundary minus left) reduces the vertical
                    ' load before the normal force is solved. This is the only difference from the
                    ' simplified normal force.
                    gp_n_jc(istr) = gp_n_jc(istr) - (gp_x_jc(istr + 1) - gp_x_jc(istr))
                    gp_n_jc(istr) = gp_n_jc(istr) - R * gp_lungst(istr) * Math.Sin(gp_alfast(istr)) / fsCor
                    gp_n_jc(istr) = gp_n_jc(istr) + qy_car * (1 + gp_fv) * gp_lungst(istr) * Math.Tan(Dipn) * Math.Sin(gp_alfast(istr)) / fsCor
                    gp_n_jc(istr) = gp_n_jc(istr) / LsilT

                    gp_t_jc(istr) = R * gp_lungst(istr) + (gp_n_jc(istr) - qy_car * (1 + gp_fv) * gp_lungst(istr)) * Math.Tan(Dipn)
                    ' Force equilibrium: resisting shear projected horizontally over the
                    ' horizontal component of the normal force plus Hmen. The interventions are
                    ' added in the same way as in simplified Janbu.
                    Num += gp_t_jc(istr) * Math.Cos(gp_alfast(istr))
                    Den += gp_n_jc(istr) * Math.Sin(gp_alfast(istr))
                    Den += Hmen

                    'Contributo dei tiranti
                    Dim deltafsnum As Double = 0.0#
                    Dim deltafsden As Double = 0.0#
                    CalcolaContributoTiranti(fsCor, istr, 2, 0.0#, 0.0#, deltafsnum, deltafsden)
                    Num += deltafsnum
                    Den += deltafsden

                    'Contributo delle terre rinforzate
                    Dim deltafstna As Double = 0.0#
                    CalcolaContributoTerreRinforzate(fsCor, istr, 2, 0.0#, deltafstna)
                    Num += deltafstna

                    'Contributo dei pali
                    Dim deltafspal As Double = 0.0#
                    CalcolaContributoPali(fsCor, istr, 2, 0.0#, deltafspal)
                    Num += deltafspal
                Next
                ' A non-finite or non-positive ratio aborts with 0. The public wrapper then tries
                ' the next clof.
                fsprova = (Num / Den)
                If Double.IsNaN(fsprova) OrElse Double.IsInfinity(fsprova) OrElse fsprova <= 0 Then Return 0

                If ControlloFineCiclo(fsprova, fsCor, cont_iter) = True Then Exit Do
            Loop
            ' Thrusts are rebuilt from the left with zero at the first boundary, using the
            ' converged fsCor and the current shear forces.
            gp_e_jc(0) = 0.0#
            For istr = 0 To inumpal - 1
                peso = gp_pesstr(istr) * gm
                Hstar = gp_qy_c(istr) + gp_qy_m(istr) + gp_qy_h2o(istr)
                Hmen = (peso + Hstar) * gp_fh - gp_qx_c(istr)
                tmp = (peso + Hstar) * (1 + gp_fv) - (gp_x_jc(istr + 1) - gp_x_jc(istr))
                tmp = tmp * Math.Tan(gp_alfast(istr))
                ' The mobilised shear T/F, projected by 1/cos(alpha), is subtracted from the
                ' driving component of the reduced vertical load.
                tmp = tmp - gp_t_jc(istr) / fsCor / Math.Cos(gp_alfast(istr))
                tmp = tmp + Hmen
                gp_e_jc(istr + 1) = gp_e_jc(istr) + tmp
            Next

            ' New shear forces: zero at the left boundary, then each right boundary is computed
            ' from the thrust line of its slice.
            gp_x_jc(0) = 0.0#
            For istr = 0 To inumpal - 1
                peso = gp_pesstr(istr) * gm
                Hstar = gp_qy_c(istr) + gp_qy_m(istr) + gp_qy_h2o(istr)
                Hmen = (peso + Hstar) * gp_fh - gp_qx_c(istr)
                ' hval and humd are the slice heights at the left and right boundaries (upper edge
                ' minus base).
                hval = gp_ysupal(istr) - gp_ypalet(istr)
                humd = gp_ysupal(istr + 1) - gp_ypalet(istr + 1)
                verstr = 0.5 * (hval + humd)
                ' kv and kh place the line of thrust at fraction clof of the left and right
                ' heights. These names are thrust-line heights here, not the seismic coefficients.
                kv = clof * hval
                kh = clof * humd
                ' tmp is the slope of the line of thrust across the slice. Example: base heights
                ' 10 and 8, heights 6 and 3, clof 1/3 give kv = 2 and kh = 1, so tmp =
                ' ((10+2)-(8+1))/2 = 1.5 when gp_largst is 2.
                tmp = (gp_ypalet(istr) + kv) - (gp_ypalet(istr + 1) + kh)
                tmp /= (gp_largst(istr))
                ' The shear is the thrust times the thrust-line slope, corrected by the thrust
                ' change times kh/gp_largst, plus the seismic term taken at half the mean slice
                ' height.
                gp_x_jc(istr + 1) = gp_e_jc(istr + 1) * tmp 'Residuo Xc
                'com taglio critico
                gp_x_jc(istr + 1) -= (gp_e_jc(istr + 1) - gp_e_jc(istr)) * (kh / gp_largst(istr))
                'contributo delle azioni sismiche assimilate a punti con metà dell'altezza della striscia
                gp_x_jc(istr + 1) += (Hmen / gp_largst(istr)) * (0.5 * verstr)
            Next
            ' fsCor is checked again after the shear update; an unusable value ends the
            ' calculation with 0.
            If Double.IsNaN(fsCor) OrElse Double.IsInfinity(fsCor) OrElse fsCor <= 0 Then Return 0

            ' Convergence between passes is never accepted on the first pass (iclof = 0). Later
            ' passes compare fsCor with the previous pass's result, relative to that result.
            If iclof > 0 _
            And Math.Abs(fsCor - fsiniz) / fsiniz <= gp_toller Then
                fs = fsCor
                Exit For
            Else
                ' The current result becomes the reference for the next pass.
                fsiniz = fsCor
            End If
        Next
        ' fs is still 0.0 if no pass converged, and the public wrapper reads that as a failure.
        Return fs
    End Function

    ''' <summary>
    ''' Minimum scan over the corrected-Janbu tables, with the same rules as the other minimum
    ''' routines.
    ''' </summary>
    Public Sub JanbuComplMinimo()
        Dim Fjambuc As Double
        Dim ics, icmin, ijbsmin, ind_s As Integer
        Fjambuc = Double.PositiveInfinity

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ind_s = 0 To gp_numsup(ics) - 1
                    If gp_fsjanbuc(ind_s, ics) < Fjambuc Then
                        Fjambuc = gp_fsjanbuc(ind_s, ics)
                        ijbsmin = ind_s
                        icmin = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ind_s = 0 To gp_nsuper - 1
                If gp_fsjanc_sgen(ind_s) < Fjambuc Then
                    Fjambuc = gp_fsjanc_sgen(ind_s)
                    ijbsmin = ind_s
                End If

            Next
        End If

        gp_fsjanb_c_min = Fjambuc
        gp_supjan_c_min = ijbsmin
        gp_cenjan_c_min = icmin
    End Sub

    ''' <summary>
    ''' Maximum scan over the corrected-Janbu tables. gp_cenjan_c_max stays 0 for generic surfaces.
    ''' </summary>
    Public Sub JanbuComplMassimo()
        Dim Fjambuc As Double
        Dim ics, icmax, ijbsmax, ind_s As Integer
        Fjambuc = Double.NegativeInfinity

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ind_s = 0 To gp_numsup(ics) - 1
                    If gp_fsjanbuc(ind_s, ics) > Fjambuc Then
                        Fjambuc = gp_fsjanbuc(ind_s, ics)
                        ijbsmax = ind_s
                        icmax = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ind_s = 0 To gp_nsuper - 1
                If gp_fsjanc_sgen(ind_s) > Fjambuc Then
                    Fjambuc = gp_fsjanc_sgen(ind_s)
                    ijbsmax = ind_s
                End If
            Next
        End If

        'salvo i dati del FS massimo del metodo di Janbu completo.
        gp_fsjanb_c_max = Fjambuc
        gp_supjan_c_max = ijbsmax
        gp_cenjan_c_max = icmax
    End Sub
#End Region

#End Region

#Region " Metodi GLE "

    ''' <summary>
    ''' General limit equilibrium solver for Morgenstern-Price (tfx = 1) and Spencer (any other
    ''' tfx). For each lambda it solves the moment factor and the force factor separately, each with
    ''' its own shear and thrust arrays, and stops where the two factor-versus-lambda curves cross.
    ''' Averaged per-slice results are written to gp_*_mp or gp_*_sp. It returns 0 when no crossing
    ''' is found within gp_gle_nptl_max+1 lambda steps or when any equilibrium fails.
    ''' </summary>
    Private Function FsGLESisma(ByVal fsiniz As Double, ByVal tfx As Integer) As Double
        Dim inumpal, ip, ind_p, iclof As Integer
        Dim gm, Dipn, R, peso, qy_car, Hstar, Hmen, LsilT, XltS As Double
        Dim Num, Den, fstmp As Double
        Dim fs, fs_mom, fs_for, fs_mom_old, fs_for_old As Double
        Dim lamda, lamda_old, dlamda, fattore As Double
        Dim icen, pi, ps, inters, dum As G2dPunto
        Dim d1, d2 As G2dVettore
        Dim x0(), y0() As Double
        Dim n_mom(), t_mom(), x_mom(), e_mom() As Double
        Dim n_for(), t_for(), x_for(), e_for() As Double

        ' Local arrays are sized gp_numpal+1 to hold one value per slice boundary.
        ReDim x0(gp_numpal), y0(gp_numpal)
        ReDim t_for(gp_numpal), t_mom(gp_numpal)
        ReDim n_for(gp_numpal), n_mom(gp_numpal)
        ReDim x_for(gp_numpal), x_mom(gp_numpal)
        ReDim e_for(gp_numpal), e_mom(gp_numpal)

        ' The moment branch needs the radius for its fallback arm, so a non-positive radius
        ' returns 0.0 immediately.
        If gp_ragcsup <= 0 Then Return 0.0#
        gm = GammaCarico(DurataCarico.permanente)
        icen = New G2dPunto(gp_cenxsup, gp_cenysup)
        inumpal = gp_numpal - 1
        fs = 0.0#
        ' Both the moment and the force factors start from fsiniz, and the "_old" copies hold the
        ' previous lambda's values for the curve crossing test.
        fs_mom_old = fsiniz
        fs_mom = fsiniz
        fs_for_old = fsiniz
        fs_for = fsiniz

        'Calcolo dei bracci delle forze rispetto al centro della superficie
        For ip = 0 To inumpal - 1
            ' The same lever-arm construction as FsBishopSisma: x0 is the shear arm and y0 the
            ' normal-force arm relative to the centre, with the radius and 0 as fallback.
            pi = New G2dPunto(gp_xpalet(ip), gp_ypalet(ip))
            ps = New G2dPunto(gp_xpalet(ip + 1), gp_ypalet(ip + 1))
            d2 = New G2dVettore(ps, pi)
            d1 = d2.Ruotato270a
            d2.Versore()
            d1.Versore()
            If G2d.IntersecaRette(G2d.PuntoMedio(pi, ps, 0.5),
                                  d1,
                                  icen,
                                  d2,
                                  inters) = 1 Then
                x0(ip) = (inters - G2d.PuntoMedio(pi, ps, 0.5)) * d1
                y0(ip) = (inters - icen) * d2
            Else
                x0(ip) = gp_ragcsup
                y0(ip) = 0.0#
            End If
        Next

        ' Lambda starts at 0, so the first step solves both equilibria with zero interslice shear.
        lamda_old = 0.0#
        lamda = 0.0#
        For ip = 0 To gp_numpal
            x_mom(ip) = 0.0#
            x_for(ip) = 0.0#
            e_mom(ip) = 0.0#
            e_for(ip) = 0.0#
        Next

        ' Each ip is one lambda value. The loop exits early only when the two factor curves cross.
        For ip = 0 To gp_gle_nptl_max
            'Equilibrio dei momenti
            iclof = 0
            ' Moment equilibrium about the centre, iterated on fs_mom with the shear forces x_mom
            ' from the previous lambda step.
            Do
                Num = 0.0#
                Den = 0.0#
                For ind_p = 0 To inumpal - 1
                    Dipn = gp_attrpol(ind_p)
                    R = gp_coespol(ind_p)
                    peso = gp_pesstr(ind_p) * gm
                    qy_car = gp_qy_u(ind_p) * gm
                    Hstar = gp_qy_c(ind_p) + gp_qy_m(ind_p) + gp_qy_h2o(ind_p)
                    Hmen = (peso + Hstar) * gp_fh - gp_qx_c(ind_p)
                    LsilT = Math.Cos(gp_alfast(ind_p)) + Math.Sin(gp_alfast(ind_p)) * Math.Tan(Dipn) / fs_mom

                    n_mom(ind_p) = (peso + Hstar) * (1 + gp_fv)
                    ' The net interslice shear of this slice reduces the vertical load before the
                    ' normal force is divided by m-alpha.
                    n_mom(ind_p) = n_mom(ind_p) - (x_mom(ind_p + 1) - x_mom(ind_p))
                    n_mom(ind_p) = n_mom(ind_p) - R * gp_lungst(ind_p) * Math.Sin(gp_alfast(ind_p)) / fs_mom
                    n_mom(ind_p) = n_mom(ind_p) + qy_car * (1 + gp_fv) * gp_lungst(ind_p) * Math.Tan(Dipn) * Math.Sin(gp_alfast(ind_p)) / fs_mom
                    n_mom(ind_p) = n_mom(ind_p) / LsilT
                    t_mom(ind_p) = R * gp_lungst(ind_p) + (n_mom(ind_p) - qy_car * (1 + gp_fv) * gp_lungst(ind_p)) * Math.Tan(Dipn)

                    ' Num is the resisting moment of the base shear, and Den the driving moment,
                    ' built as in Bishop.
                    Num += t_mom(ind_p) * x0(ind_p)
                    Den += (peso + Hstar) * (1 + gp_fv) * (icen.x - gp_barxstr(ind_p))
                    Den -= n_mom(ind_p) * y0(ind_p)
                    Den += Hmen * (icen.y - gp_barystr(ind_p))

                    'Contributo dei tiranti
                    Dim deltafsnum As Double = 0.0#
                    Dim deltafsden As Double = 0.0#
                    CalcolaContributoTiranti(fs_mom, ind_p, 3, icen.x, icen.y, deltafsnum, deltafsden)
                    Num += deltafsnum
                    Den += deltafsden

                    'Contributo delle terre rinforzate
                    Dim deltafstna As Double = 0.0#
                    CalcolaContributoTerreRinforzate(fs_mom, ind_p, 3, icen.y, deltafstna)
                    Num += deltafstna

                    'Contributo dei pali
                    Dim deltafspal As Double = 0.0#
                    CalcolaContributoPali(fs_mom, ind_p, 3, icen.y, deltafspal)
                    Num += deltafspal
                Next
                fstmp = (Num / Den)

                If Double.IsNaN(fstmp) OrElse Double.IsInfinity(fstmp) OrElse fstmp <= 0 Then Return 0

                ' ControlloFineCiclo updates fs_mom; iclof was reset to 0 for this lambda.
                If ControlloFineCiclo(fstmp, fs_mom, iclof) = True Then Exit Do
            Loop

            ' Thrusts for the moment branch, rebuilt from zero at the left with the converged
            ' fs_mom.
            e_mom(0) = 0.0#
            For ind_p = 0 To inumpal - 1
                peso = gp_pesstr(ind_p) * gm
                Hstar = gp_qy_c(ind_p) + gp_qy_m(ind_p) + gp_qy_h2o(ind_p)
                Hmen = (peso + Hstar) * gp_fh - gp_qx_c(ind_p)
                ' XltS is the horizontal imbalance: the reduced vertical load times tan(alpha),
                ' minus the mobilised shear over cos(alpha), plus Hmen.
                XltS = ((peso + Hstar) * (1 + gp_fv) - (x_mom(ind_p + 1) - x_mom(ind_p))) * Math.Tan(gp_alfast(ind_p))
                XltS -= t_mom(ind_p) / fs_mom / Math.Cos(gp_alfast(ind_p))
                XltS += Hmen
                e_mom(ind_p + 1) = e_mom(ind_p) + XltS
            Next

            'Equilibrio delle forze orizzontali
            iclof = 0
            ' Horizontal force equilibrium, iterated on fs_for with its own shear forces x_for.
            Do
                Num = 0.0#
                Den = 0.0#
                For ind_p = 0 To inumpal - 1
                    Dipn = gp_attrpol(ind_p)
                    R = gp_coespol(ind_p)
                    peso = gp_pesstr(ind_p) * gm
                    qy_car = gp_qy_u(ind_p) * gm
                    Hstar = gp_qy_c(ind_p) + gp_qy_m(ind_p) + gp_qy_h2o(ind_p)
                    Hmen = (peso + Hstar) * gp_fh - gp_qx_c(ind_p)
                    LsilT = Math.Cos(gp_alfast(ind_p)) + Math.Sin(gp_alfast(ind_p)) * Math.Tan(Dipn) / fs_for

                    n_for(ind_p) = (peso + Hstar) * (1 + gp_fv)
                    ' The same normal-force expression as the moment branch, but with the x_for
                    ' shears and the fs_for trial factor.
                    n_for(ind_p) = n_for(ind_p) - (x_for(ind_p + 1) - x_for(ind_p))
                    n_for(ind_p) = n_for(ind_p) - R * gp_lungst(ind_p) * Math.Sin(gp_alfast(ind_p)) / fs_for
                    n_for(ind_p) = n_for(ind_p) + qy_car * (1 + gp_fv) * gp_lungst(ind_p) * Math.Tan(Dipn) * Math.Sin(gp_alfast(ind_p)) / fs_for
                    n_for(ind_p) = n_for(ind_p) / LsilT
                    t_for(ind_p) = R * gp_lungst(ind_p) + (n_for(ind_p) - qy_car * (1 + gp_fv) * gp_lungst(ind_p)) * Math.Tan(Dipn)

                    ' Force equilibrium sums, as in corrected Janbu. The interventions use tip_eq
                    ' 2.
                    Num += t_for(ind_p) * Math.Cos(gp_alfast(ind_p))
                    Den += n_for(ind_p) * Math.Sin(gp_alfast(ind_p))
                    Den += Hmen

                    'Contributo dei tiranti
                    Dim deltafsnum As Double = 0.0#
                    Dim deltafsden As Double = 0.0#
                    CalcolaContributoTiranti(fs_for, ind_p, 2, 0.0#, 0.0#, deltafsnum, deltafsden)
                    Num += deltafsnum
                    Den += deltafsden

                    'Contributo delle terre rinforzate
                    Dim deltafstna As Double = 0.0#
                    CalcolaContributoTerreRinforzate(fs_for, ind_p, 2, 0.0#, deltafstna)
                    Num += deltafstna

                    'Contributo dei pali
                    Dim deltafspal As Double = 0.0#
                    CalcolaContributoPali(fs_for, ind_p, 2, 0.0#, deltafspal)
                    Num += deltafspal
                Next
                fstmp = (Num / Den)

                If Double.IsNaN(fstmp) OrElse Double.IsInfinity(fstmp) OrElse fstmp <= 0 Then Return 0

                ' ControlloFineCiclo updates fs_for; iclof was reset for this branch.
                If ControlloFineCiclo(fstmp, fs_for, iclof) = True Then Exit Do
            Loop

            ' Thrusts for the force branch, rebuilt with the converged fs_for.
            e_for(0) = 0.0#
            For ind_p = 0 To inumpal - 1
                peso = gp_pesstr(ind_p) * gm
                Hstar = gp_qy_c(ind_p) + gp_qy_m(ind_p) + gp_qy_h2o(ind_p)
                Hmen = (peso + Hstar) * gp_fh - gp_qx_c(ind_p)
                XltS = ((peso + Hstar) * (1 + gp_fv) - (x_for(ind_p + 1) - x_for(ind_p))) * Math.Tan(gp_alfast(ind_p))
                XltS -= t_for(ind_p) / fs_for / Math.Cos(gp_alfast(ind_p))
                XltS += Hmen
                e_for(ind_p + 1) = e_for(ind_p) + XltS
            Next

            'Gestione della variazione di lambda
            dlamda = gp_gle_dlam_max
            ' From the second lambda onwards, the last two points of each curve form segments in
            ' the (lambda, factor) plane.
            If ip > 0 Then
                Dim pa, pb, pc, pd As G2dPunto
                Dim ires As Integer
                pa = New G2dPunto(lamda_old, fs_mom_old)
                pb = New G2dPunto(lamda, fs_mom)
                pc = New G2dPunto(lamda_old, fs_for_old)
                pd = New G2dPunto(lamda, fs_for)
                ' When the moment segment and the force segment cross, the factor at the crossing
                ' is the result.
                ires = G2d.IntersecaSegmenti(pa, pb, pc, pd, inters, dum)
                If ires = 1 Then
                    fs = inters.y
                    Exit For
                End If
                ' A result of 2 gives two points, and the smaller factor is taken.
                If ires = 2 Then
                    fs = Math.Min(inters.y, dum.y)
                    Exit For
                End If
                ' Without a crossing, the two segments are extended as rays from their latest
                ' points to estimate where the curves will meet.
                ires = G2d.IntersecaRaggi(pb, pb - pa, pd, pd - pc, inters, 0.000001)
                If ires = 1 Then
                    ' The next step is 1.2 times the lambda distance to the predicted meeting
                    ' point, clamped to [gp_gle_dlam_min, gp_gle_dlam_max]. Example: lambda 0.2
                    ' and meeting at 0.5 give 0.36 if that lies within the limits. A meeting point
                    ' behind the current lambda gives the minimum step.
                    dlamda = Math.Max(gp_gle_dlam_min, 1.2 * (inters.x - lamda))
                    dlamda = Math.Min(dlamda, gp_gle_dlam_max)
                End If
            End If

            'incremento la lambda
            lamda_old = lamda
            ' The new lambda and the current factors become the next step's "old" point.
            lamda += dlamda
            fs_mom_old = fs_mom
            fs_for_old = fs_for

            ' Both shear arrays are rebuilt from their own thrusts times the shear function, at
            ' every boundary from 0 to gp_numpal.
            For ind_p = 0 To gp_numpal
                fattore = 0.0#
                ' Morgenstern-Price uses a half-sine function that is zero at boundary 0 and
                ' largest at boundary gp_numpal/2. Example: gp_numpal = 10 and boundary 5 give
                ' sin(pi/2) = 1, so X = lambda*E. Spencer uses the constant lambda at every
                ' boundary.
                If tfx = 1 Then
                    'Metodo Morgenstern e Price
                    fattore = lamda * Math.Sin(ind_p * Math.PI / gp_numpal)
                Else
                    'Metodo di Spencer
                    fattore = lamda
                End If

                x_mom(ind_p) = e_mom(ind_p) * fattore
                x_for(ind_p) = e_for(ind_p) * fattore
            Next
        Next

        ' The stored per-slice results are the averages of the moment and force branches. The two
        ' solutions may not be identical at the crossing.
        If tfx = 1 Then
            For ind_p = 0 To gp_numpal - 1
                gp_n_mp(ind_p) = 0.5 * (n_for(ind_p) + n_mom(ind_p))
                gp_t_mp(ind_p) = 0.5 * (t_for(ind_p) + t_mom(ind_p))
                gp_e_mp(ind_p) = 0.5 * (e_for(ind_p) + e_mom(ind_p))
                gp_x_mp(ind_p) = 0.5 * (x_for(ind_p) + x_mom(ind_p))
            Next
        Else
            For ind_p = 0 To gp_numpal - 1
                gp_n_sp(ind_p) = 0.5 * (n_for(ind_p) + n_mom(ind_p))
                gp_t_sp(ind_p) = 0.5 * (t_for(ind_p) + t_mom(ind_p))
                gp_e_sp(ind_p) = 0.5 * (e_for(ind_p) + e_mom(ind_p))
                gp_x_sp(ind_p) = 0.5 * (x_for(ind_p) + x_mom(ind_p))
            Next
        End If
        ' fs is still 0.0 if the lambda loop ended without a crossing.
        Return fs
    End Function

    ''' <summary>
    ''' Runs the general solver with the half-sine shear function.
    ''' </summary>
    Public Function FsMorPriceSisma(ByVal fsiniz As Double) As Double
        Return FsGLESisma(fsiniz, 1)
    End Function

    ''' <summary>
    ''' Minimum scan over the Morgenstern-Price tables, with the same rules as the other minimum
    ''' routines.
    ''' </summary>
    Public Sub MorPriceMinimo()
        Dim Fm_price As Double
        Dim ics, icmin, imin, ismin As Integer
        Fm_price = Double.PositiveInfinity

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ismin = 0 To gp_numsup(ics) - 1
                    If gp_fsmorpri(ismin, ics) < Fm_price Then
                        Fm_price = gp_fsmorpri(ismin, ics)
                        imin = ismin
                        icmin = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ismin = 0 To gp_nsuper - 1
                If gp_fsmpri_sgen(ismin) < Fm_price Then
                    Fm_price = gp_fsmpri_sgen(ismin)
                    imin = ismin
                End If
            Next
        End If
        'Salvo i dati del Fs minimo secondo il metodo di Morgenstern Price.
        gp_fsmopr_min = Fm_price
        gp_supmpr_min = imin
        gp_cenmpr_min = icmin

    End Sub

    ''' <summary>
    ''' Maximum scan over the Morgenstern-Price tables.
    ''' </summary>
    Public Sub MorPriceMassimo()
        Dim Fm_price As Double
        Dim ics, icmax, imax, ismax As Integer
        Fm_price = Double.NegativeInfinity

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ismax = 0 To gp_numsup(ics) - 1
                    If gp_fsmorpri(ismax, ics) > Fm_price Then
                        Fm_price = gp_fsmorpri(ismax, ics)
                        imax = ismax
                        icmax = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ismax = 0 To gp_nsuper - 1
                If gp_fsmpri_sgen(ismax) > Fm_price Then
                    Fm_price = gp_fsmpri_sgen(ismax)
                    imax = ismax
                End If
            Next
        End If
        gp_fsmopr_max = Fm_price
        gp_supmpr_max = imax
        gp_cenmpr_max = icmax

    End Sub

    ''' <summary>
    ''' Runs the general solver with a constant shear function (tfx = 0).
    ''' </summary>
    Public Function FsSpencerSisma(ByVal fsiniz As Double) As Double
        'Calcolo Metodi GLE
        Return FsGLESisma(fsiniz, 0)
    End Function

    ''' <summary>
    ''' Minimum scan over the Spencer tables.
    ''' </summary>
    Public Sub SpencerMinimo()
        Dim Fspencer As Double
        Dim ics, icmin, iprcmin, isprmin As Integer
        Fspencer = Double.PositiveInfinity
        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For isprmin = 0 To gp_numsup(ics) - 1
                    If gp_fsspence(isprmin, ics) < Fspencer Then
                        Fspencer = gp_fsspence(isprmin, ics)
                        iprcmin = isprmin
                        icmin = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For isprmin = 0 To gp_nsuper - 1
                If gp_fsspen_sgen(isprmin) < Fspencer Then
                    Fspencer = gp_fsspen_sgen(isprmin)
                    iprcmin = isprmin
                End If
            Next
        End If
        gp_fsspen_min = Fspencer
        gp_supspe_min = iprcmin
        gp_censpe_min = icmin

    End Sub

    ''' <summary>
    ''' Maximum scan over the Spencer tables.
    ''' </summary>
    Public Sub SpencerMassimo()
        Dim Fspencer As Double
        Dim ics, icmax, iprcmax, isprcmax As Integer
        Fspencer = Double.NegativeInfinity
        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For isprcmax = 0 To gp_numsup(ics) - 1
                    If gp_fsspence(isprcmax, ics) > Fspencer Then
                        Fspencer = gp_fsspence(isprcmax, ics)
                        iprcmax = isprcmax
                        icmax = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For isprcmax = 0 To gp_nsuper - 1
                If gp_fsspen_sgen(isprcmax) > Fspencer Then
                    Fspencer = gp_fsspen_sgen(isprcmax)
                    iprcmax = isprcmax
                End If
            Next

        End If
        gp_fsspen_max = Fspencer
        gp_supspe_max = iprcmax
        gp_censpe_max = icmax
    End Sub

    ''' <summary>
    ''' Sarma method: it searches for the strength-reduction factor at which the critical horizontal
    ''' acceleration kc becomes zero. Trial factors 0, 0.5, 1.0 and so on are tried until two
    ''' consecutive kc values lie on opposite sides of zero, and the factor is then interpolated. A
    ''' final pass at that factor fills gp_x_sa, gp_e_sa, gp_n_sa and gp_t_sa. It returns -1.0 when
    ''' no sign change is found within the step limit.
    ''' </summary>
    Public Function FsSarma() As Double
        Dim inumpal, ind_p, nit As Integer
        Dim gm, fs, tr, Mnum, Mden, Fnum, Fden As Double
        Dim OK As Boolean
        Dim pa, pb, pc, pd, inters, dum As G2dPunto
        Dim phi(), alfa(), delta_hn_menotg(), coesmob(), C0(), c1Re(), caracqua(), PpesC0(), c1() As Double
        Dim kc(), deltaTKb(), Kapa(), deltaTb(), fca(), arcin(), H_Deltatetab() As Double

        ' The arrays are sized gp_numpal+1 because each pass also writes index ind_p+1.
        inumpal = gp_numpal - 1
        ReDim phi(gp_numpal), C0(gp_numpal), coesmob(gp_numpal), alfa(gp_numpal)
        ReDim delta_hn_menotg(gp_numpal), c1Re(gp_numpal), PpesC0(gp_numpal), c1(gp_numpal), caracqua(gp_numpal)
        ' kc has 101 entries (0 to 100). The step limit tested below stops after kc(100) has been
        ' written, so the index stays in range.
        ReDim kc(100), deltaTKb(gp_numpal), Kapa(gp_numpal), deltaTb(gp_numpal)
        ReDim arcin(gp_numpal), fca(gp_numpal), H_Deltatetab(gp_numpal)

        gm = GammaCarico(DurataCarico.permanente)
        fs = 0.0#
        nit = 0
        ' OK becomes True only when a zero crossing of kc is found.
        OK = False

        'Ricerca del fattore per cui l'accelerazione critica si annulla
        Do
            ' Each pass restarts the two moment sums and the two force sums used to get tr and kc.
            Mnum = 0.0#
            Mden = 0.0#
            Fnum = 0.0#
            Fden = 0.0#
            ' The trial factor advances in steps of 0.5. On the first pass (nit = 0) the unreduced
            ' strengths are used, and that point is plotted at abscissa 0.
            fs = nit * 0.5
            For ind_p = 0 To inumpal - 1
                If nit = 0 Then
                    phi(ind_p) = gp_attrpol(ind_p)
                ElseIf nit > 0 Then
                    ' Mobilised friction angle: atan(tan(phi)/F). Example: phi = 30 degrees and F
                    ' = 2 give atan(0.289), about 16.1 degrees.
                    phi(ind_p) = Math.Atan(1.0# / fs * Math.Tan(gp_attrpol(ind_p)))
                End If
                ' alfa (2*alpha - phi) is the angle that enters the Kapa side-force coefficient
                ' below.
                alfa(ind_p) = 2 * gp_alfast(ind_p) - phi(ind_p)
                ' This quotient equals tan(alpha - phi), written out with sines and cosines.
                delta_hn_menotg(ind_p) = (Math.Cos(phi(ind_p)) * Math.Sin(gp_alfast(ind_p)) - Math.Sin(phi(ind_p)) * Math.Cos(gp_alfast(ind_p))) /
                                         (Math.Cos(gp_alfast(ind_p)) * Math.Cos(phi(ind_p)) + Math.Sin(gp_alfast(ind_p)) * Math.Sin(phi(ind_p)))
                ' The values for slice ind_p+1 are prepared early so that deltaTb of its left side
                ' can be formed in this iteration. They are recomputed when the loop reaches that
                ' slice.
                If ind_p < inumpal - 1 Then
                    If nit = 0 Then
                        phi(ind_p + 1) = gp_attrpol(ind_p + 1)
                        coesmob(ind_p + 1) = gp_coespol(ind_p + 1)
                    ElseIf nit > 0 Then
                        phi(ind_p + 1) = Math.Atan(1.0# / fs * Math.Tan(gp_attrpol(ind_p + 1)))
                        coesmob(ind_p + 1) = gp_coespol(ind_p + 1) / fs
                    End If
                    alfa(ind_p + 1) = 2 * gp_alfast(ind_p + 1) - phi(ind_p + 1)
                End If

                ' Cohesion is divided by the trial factor, except on the first pass.
                If nit = 0 Then
                    coesmob(ind_p) = gp_coespol(ind_p)
                ElseIf nit > 0 Then
                    coesmob(ind_p) = gp_coespol(ind_p) / fs
                End If

                c1Re(ind_p) = 0.0#
                caracqua(ind_p) = 0.0#
                ' With water active, c1Re is the pore pressure at the base midpoint and caracqua
                ' the water weight above the slice, computed as in
                ' CalcolaDatiFaldaCarichiInterventi.
                If gp_attfal Then
                    pa = New G2dPunto(gp_xpalet(ind_p), gp_ysupal(ind_p))
                    pb = New G2dPunto(gp_xpalet(ind_p + 1), gp_ysupal(ind_p + 1))
                    pc = New G2dPunto(gp_xpalet(ind_p), gp_ypalet(ind_p))
                    pd = New G2dPunto(gp_xpalet(ind_p + 1), gp_ypalet(ind_p + 1))
                    c1Re(ind_p) = CalcolaPressIdrostatica(pc, pd)
                    TrovaCaricoAcqua(pa, pb, caracqua(ind_p))
                End If
                ' PpesC0 is the slice weight and c1 the pore-water force on the base, both
                ' multiplied by the permanent-load factor.
                PpesC0(ind_p) = gp_pesstr(ind_p) * gm
                c1(ind_p) = c1Re(ind_p) * gp_lungst(ind_p) * gm

                If ind_p < inumpal - 1 Then
                    PpesC0(ind_p + 1) = gp_pesstr(ind_p + 1) * gm
                    c1(ind_p + 1) = c1Re(ind_p + 1) * gp_lungst(ind_p + 1) * gm
                End If

                ' C0 is the slice's force term: weight times tan(alpha - phi), minus the mobilised
                ' cohesion and pore-water shares divided by cos(alpha - phi).
                C0(ind_p) = PpesC0(ind_p) * delta_hn_menotg(ind_p) - (coesmob(ind_p) * gp_largst(ind_p) * Math.Cos(phi(ind_p)) * (1.0# / Math.Cos(gp_alfast(ind_p))) - c1(ind_p) * Math.Sin(phi(ind_p))) /
                            (Math.Cos(gp_alfast(ind_p)) * Math.Cos(phi(ind_p)) + Math.Sin(gp_alfast(ind_p)) * Math.Sin(phi(ind_p)))
                ' H_Deltatetab is the ratio of the vertical component of the pore-water force to
                ' the slice weight.
                H_Deltatetab(ind_p) = c1(ind_p) * Math.Cos(gp_alfast(ind_p)) / PpesC0(ind_p)
                ' Kapa is the side-force coefficient built from phi, alfa, the pore-pressure ratio
                ' and the mobilised cohesion relative to the weight per unit gp_largst.
                Kapa(ind_p) = (1 - Math.Sin(phi(ind_p)) * Math.Sin(alfa(ind_p))) /
                              (1 + Math.Sin(phi(ind_p)) * Math.Sin(alfa(ind_p))) +
                              2 * H_Deltatetab(ind_p) * Math.Sin(phi(ind_p)) * Math.Sin(alfa(ind_p)) /
                              (1 + Math.Sin(phi(ind_p)) * Math.Sin(alfa(ind_p))) - 4 * coesmob(ind_p) * Math.Cos(phi(ind_p)) * Math.Sin(alfa(ind_p)) /
                              ((1 + Math.Sin(phi(ind_p)) * Math.Sin(alfa(ind_p))) * PpesC0(ind_p) / gp_largst(ind_p))
                If ind_p < inumpal - 1 Then
                    H_Deltatetab(ind_p + 1) = c1(ind_p + 1) * Math.Cos(gp_alfast(ind_p + 1)) / PpesC0(ind_p + 1)
                    Kapa(ind_p + 1) = (1 - Math.Sin(phi(ind_p + 1)) * Math.Sin(alfa(ind_p + 1))) /
                                      (1 + Math.Sin(phi(ind_p + 1)) * Math.Sin(alfa(ind_p + 1))) +
                                      2 * H_Deltatetab(ind_p + 1) * Math.Sin(phi(ind_p + 1)) * Math.Sin(alfa(ind_p + 1)) /
                                      (1 + Math.Sin(phi(ind_p + 1)) * Math.Sin(alfa(ind_p + 1))) - 4 * coesmob(ind_p + 1) * Math.Cos(phi(ind_p + 1)) * Math.Sin(alfa(ind_p + 1)) /
                                      ((1 + Math.Sin(phi(ind_p + 1)) * Math.Sin(alfa(ind_p + 1))) * PpesC0(ind_p + 1) / gp_largst(ind_p + 1))
                End If

                'Distribuzione delle forze tangenziali sui lati delle strisce
                deltaTb(ind_p) = coesmob(ind_p) * (gp_ysupal(ind_p) - gp_ypalet(ind_p)) + 0.5 * PpesC0(ind_p) * (gp_ysupal(ind_p) - gp_ypalet(ind_p)) / gp_largst(ind_p) * (Kapa(ind_p) - H_Deltatetab(ind_p))
                ' Each boundary gets a side shear from the cohesion over the boundary height, plus
                ' half the weight per unit gp_largst times the height times (Kapa minus the
                ' pore-pressure ratio).
                If ind_p < inumpal - 1 Then
                    deltaTb(ind_p + 1) = coesmob(ind_p + 1) * (gp_ysupal(ind_p + 1) - gp_ypalet(ind_p + 1)) + 0.5 * PpesC0(ind_p + 1) * (gp_ysupal(ind_p + 1) - gp_ypalet(ind_p + 1)) / gp_largst(ind_p + 1) * (Kapa(ind_p + 1) - H_Deltatetab(ind_p + 1))
                Else
                    ' The rightmost boundary gets zero side shear.
                    deltaTb(ind_p + 1) = 0.0#
                End If
                ' deltaTKb is the net side shear on the slice: right boundary minus left.
                deltaTKb(ind_p) = deltaTb(ind_p + 1) - deltaTb(ind_p)

                'Sommatorie per l'equilibrio dei momenti e delle forze
                Mnum += C0(ind_p) * (gp_barystr(ind_p) - gp_barysup)
                ' The moment sum uses arms measured from the surface centroid (gp_barxsup,
                ' gp_barysup). Vertical offsets are projected with tan(alpha - phi).
                Mden += deltaTKb(ind_p) * (gp_barxstr(ind_p) - gp_barxsup - (gp_barystr(ind_p) - gp_barysup) * delta_hn_menotg(ind_p))
                Fnum += C0(ind_p)
                Fden += deltaTKb(ind_p) * delta_hn_menotg(ind_p)
            Next ind_p

            ' tr scales the side-shear distribution so that moment equilibrium holds.
            tr = -Mnum / Mden
            ' kc is the critical acceleration: the force-equilibrium residual over the total
            ' sliding weight gp_pesosup.
            kc(nit) = (-Fnum + tr * Fden) / gp_pesosup
            nit += 1
            If nit > 1 Then
                ' The last two (factor, kc) points form one segment, and the kc = 0 axis over the
                ' same factor range forms another.
                pa = New G2dPunto((nit - 2) * 0.5, kc(nit - 2))
                pb = New G2dPunto((nit - 1) * 0.5, kc(nit - 1))
                pc = New G2dPunto((nit - 2) * 0.5, 0.0#)
                pd = New G2dPunto((nit - 1) * 0.5, 0.0#)
                ' A crossing of the two segments gives the factor at which kc is zero, found by
                ' linear interpolation.
                If G2d.IntersecaSegmenti(pa, pb, pc, pd, inters, dum) = 1 Then
                    fs = inters.x
                    OK = True
                    Exit Do
                End If
                ' After 100 steps, which is a factor of 50, the search ends without success.
                If nit > 100 Then
                    OK = False
                    Exit Do
                End If
            End If
        Loop

        'Ricalcolo delle grandezze con il fattore trovato
        Mnum = 0.0#
        ' The final pass recomputes with the found factor, reusing the PpesC0 and c1 values from
        ' the last search pass. It writes the same relations with tan(phi - alpha) = -tan(alpha -
        ' phi), which is why several signs are reversed.
        Mden = 0.0#
        Fnum = 0.0#
        Fden = 0.0#
        For ind_p = 0 To inumpal - 1
            ' The mobilised strengths here always divide by fs, since there is no unreduced case
            ' in the final pass.
            phi(ind_p) = Math.Atan(1.0# / fs * Math.Tan(gp_attrpol(ind_p)))
            coesmob(ind_p) = gp_coespol(ind_p) / fs
            C0(ind_p) = PpesC0(ind_p) * Math.Tan(phi(ind_p) - gp_alfast(ind_p)) + (coesmob(ind_p) * gp_largst(ind_p) * Math.Cos(phi(ind_p)) * (1.0# / Math.Cos(gp_alfast(ind_p))) - c1(ind_p) * Math.Sin(phi(ind_p))) /
                        (Math.Cos(gp_alfast(ind_p)) * Math.Cos(phi(ind_p)) + Math.Sin(gp_alfast(ind_p)) * Math.Sin(phi(ind_p)))
            Kapa(ind_p) = (1 - Math.Sin(phi(ind_p)) * Math.Sin(2 * gp_alfast(ind_p) - phi(ind_p))) /
                          (1 + Math.Sin(phi(ind_p)) * Math.Sin(2 * gp_alfast(ind_p) - phi(ind_p))) +
                          2 * c1(ind_p) * Math.Cos(gp_alfast(ind_p)) / PpesC0(ind_p) * Math.Sin(phi(ind_p)) * Math.Sin(2 * gp_alfast(ind_p) - phi(ind_p)) /
                          (1 + Math.Sin(phi(ind_p)) * Math.Sin(2 * gp_alfast(ind_p) - phi(ind_p))) -
                          4 * coesmob(ind_p) * Math.Cos(phi(ind_p)) * Math.Sin(2 * gp_alfast(ind_p) - phi(ind_p)) /
                          ((1 + Math.Sin(phi(ind_p)) * Math.Sin(2 * gp_alfast(ind_p) - phi(ind_p))) * PpesC0(ind_p) / gp_largst(ind_p))
            If ind_p < inumpal - 1 Then
                phi(ind_p + 1) = Math.Atan(1.0# / fs * Math.Tan(gp_attrpol(ind_p + 1)))
                coesmob(ind_p + 1) = gp_coespol(ind_p + 1) / fs
                Kapa(ind_p + 1) = (1 - Math.Sin(phi(ind_p + 1)) * Math.Sin(2 * gp_alfast(ind_p + 1) - phi(ind_p + 1))) /
                                  (1 + Math.Sin(phi(ind_p + 1)) * Math.Sin(2 * gp_alfast(ind_p + 1) - phi(ind_p + 1))) +
                                  2 * c1(ind_p + 1) * Math.Cos(gp_alfast(ind_p + 1)) / PpesC0(ind_p + 1) * Math.Sin(phi(ind_p + 1)) * Math.Sin(2 * gp_alfast(ind_p + 1) - phi(ind_p + 1)) /
                                  (1 + Math.Sin(phi(ind_p + 1)) * Math.Sin(2 * gp_alfast(ind_p + 1) - phi(ind_p + 1))) -
                                  4 * coesmob(ind_p + 1) * Math.Cos(phi(ind_p + 1)) * Math.Sin(2 * gp_alfast(ind_p + 1) - phi(ind_p + 1)) /
                                  ((1 + Math.Sin(phi(ind_p + 1)) * Math.Sin(2 * gp_alfast(ind_p + 1) - phi(ind_p + 1))) * PpesC0(ind_p + 1) / gp_largst(ind_p + 1))
            End If
            deltaTb(ind_p) = coesmob(ind_p) * (gp_ysupal(ind_p) - gp_ypalet(ind_p)) + 0.5 * PpesC0(ind_p) * (gp_ysupal(ind_p) - gp_ypalet(ind_p)) / gp_largst(ind_p) * (Kapa(ind_p) - c1(ind_p) * Math.Cos(gp_alfast(ind_p)) / PpesC0(ind_p))
            If ind_p < inumpal - 1 Then
                deltaTb(ind_p + 1) = coesmob(ind_p + 1) * (gp_ysupal(ind_p + 1) - gp_ypalet(ind_p + 1)) + 0.5 * PpesC0(ind_p + 1) * (gp_ysupal(ind_p + 1) - gp_ypalet(ind_p + 1)) / gp_largst(ind_p + 1) * (Kapa(ind_p + 1) - c1(ind_p + 1) * Math.Cos(gp_alfast(ind_p + 1)) / PpesC0(ind_p + 1))
            Else
                deltaTb(ind_p + 1) = 0.0#
            End If
            deltaTKb(ind_p) = deltaTb(ind_p + 1) - deltaTb(ind_p)
            ' The sums are the same as in the search loop, written with tan(phi - alpha). Mnum is
            ' subtracted so that tr keeps the same meaning.
            Mnum -= C0(ind_p) * (gp_barystr(ind_p) - gp_barysup)
            Mden += deltaTKb(ind_p) * (gp_barxstr(ind_p) - gp_barxsup + (gp_barystr(ind_p) - gp_barysup) * Math.Tan(phi(ind_p) - gp_alfast(ind_p)))
            Fnum += C0(ind_p)
            Fden += deltaTKb(ind_p) * Math.Tan(phi(ind_p) - gp_alfast(ind_p))
        Next ind_p
        ' The final scale of the side shears and the acceleration at the found factor. kc(0) is
        ' reused to hold that acceleration.
        tr = Mnum / Mden
        kc(0) = (Fnum + tr * Fden) / gp_pesosup

        'Forze agenti sulle strisce
        For ind_p = 0 To inumpal - 1
            ' fca is the scaled net side shear of the slice. gp_x_sa accumulates it from zero at
            ' the left boundary.
            fca(ind_p) = tr * deltaTKb(ind_p)
            If ind_p = 0 Then
                gp_x_sa(ind_p) = 0.0#
            End If
            gp_x_sa(ind_p + 1) = fca(ind_p) + gp_x_sa(ind_p)
            ' kc(0) is now the acceleration at the factor found (0 but for the chord's cut).
            arcin(ind_p) = -kc(0) * PpesC0(ind_p) + C0(ind_p) + fca(ind_p) * Math.Tan(phi(ind_p) - gp_alfast(ind_p))
            If ind_p = 0 Then
                gp_e_sa(ind_p) = 0.0#
            End If
            ' gp_e_sa accumulates the horizontal side forces from zero at the left.
            gp_e_sa(ind_p + 1) = arcin(ind_p) + gp_e_sa(ind_p)
            ' Base normal force from the weight plus side shear, with the mobilised cohesion and
            ' pore-water terms, divided by cos(alpha - phi).
            gp_n_sa(ind_p) = (PpesC0(ind_p) + fca(ind_p) - coesmob(ind_p) * gp_largst(ind_p) * Math.Tan(gp_alfast(ind_p)) + c1(ind_p) * Math.Tan(phi(ind_p)) * Math.Sin(gp_alfast(ind_p))) * Math.Cos(phi(ind_p)) /
                             (Math.Cos(gp_alfast(ind_p)) * Math.Cos(phi(ind_p)) + Math.Sin(gp_alfast(ind_p)) * Math.Sin(phi(ind_p)))
            ' Mobilised base shear from the same forces, with the same divisor.
            gp_t_sa(ind_p) = (coesmob(ind_p) * gp_largst(ind_p) * Math.Cos(phi(ind_p)) + (PpesC0(ind_p) + fca(ind_p)) * Math.Sin(phi(ind_p)) - c1(ind_p) * Math.Sin(phi(ind_p)) * Math.Cos(gp_alfast(ind_p))) /
                             (Math.Cos(gp_alfast(ind_p)) * Math.Cos(phi(ind_p)) + Math.Sin(gp_alfast(ind_p)) * Math.Sin(phi(ind_p)))
        Next ind_p
        ' The result arrays are filled even when the search failed; only the return value signals
        ' the failure.
        If OK Then
            Return fs
        End If
        Return -1.0#
    End Function

    ''' <summary>
    ''' Minimum scan over the Sarma tables, with the same rules as the other minimum routines.
    ''' </summary>
    Public Sub SarmaMinimo()
        Dim fsarmin As Double
        Dim ics, icmin, imin, ismin As Integer
        fsarmin = Double.PositiveInfinity

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ismin = 0 To gp_numsup(ics) - 1
                    If gp_fssarma(ismin, ics) < fsarmin Then
                        fsarmin = gp_fssarma(ismin, ics)
                        imin = ismin
                        icmin = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ismin = 0 To gp_nsuper - 1
                If gp_fssarm_sgen(ismin) < fsarmin Then
                    fsarmin = gp_fssarm_sgen(ismin)
                    imin = ismin
                End If
            Next
        End If
        'Salvo i dati del Fs minimo secondo il metodo di Sarma.
        gp_fssarm_min = fsarmin
        gp_supsar_min = imin
        gp_censar_min = icmin
    End Sub

    ''' <summary>
    ''' Maximum scan over the Sarma tables.
    ''' </summary>
    Public Sub SarmaMassimo()
        Dim fsarmax As Double
        Dim ics, imax, icmax, ismax As Integer
        fsarmax = Double.NegativeInfinity
        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For ismax = 0 To gp_numsup(ics) - 1
                    If gp_fssarma(ismax, ics) > fsarmax Then
                        fsarmax = gp_fssarma(ismax, ics)
                        imax = ismax
                        icmax = ics
                    End If
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For ismax = 0 To gp_nsuper - 1
                If gp_fssarm_sgen(ismax) > fsarmax Then
                    fsarmax = gp_fssarm_sgen(ismax)
                    imax = ismax
                End If
            Next
        End If
        gp_fssarm_max = fsarmax
        gp_supsar_max = imax
        gp_censar_max = icmax
    End Sub

#End Region

#End Region

#Region " Sub calcola tutti fellenius "
    ''' <summary>
    ''' Computes Fellenius on every surface, advancing the progress bar once per centre (circular)
    ''' or once per surface (generic). It then marks the method as computed, removes invalid
    ''' surfaces and records the extremes. If gp_intcalc is set, it returns right after the current
    ''' surface, without setting gp_fellen_on or searching extremes.
    ''' </summary>
    Public Sub CalcolaFellenius(prgb As ProgressBar, ByRef nelim As Integer)
        Dim ics, isup As Integer

        'Calcolo Fellenius
        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For isup = 0 To gp_numsup(ics) - 1
                    ' The inner loop does not run at all when a centre has no surfaces, so this
                    ' test has no effect inside it.
                    If gp_numsup(ics) = 0 Then Continue For

                    ' The slice arrays must be rebuilt for each surface before the factor is
                    ' computed.
                    CalcolaDatiStrisce(ics, isup)

                    gp_fsfellen(isup, ics) = FsFelleniusSisma()
                    If gp_intcalc = True Then Return
                Next
                prgb.Value = prgb.Value + 1
                ' Application.DoEvents lets the window process pending messages, so the progress
                ' bar repaints during the loop.
                Application.DoEvents()
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then ' generica
            For isup = 0 To gp_nsuper - 1
                CalcolaDatiStrisceSupGen(isup)

                gp_fsfell_sgen(isup) = FsFelleniusSisma()
                If gp_intcalc = True Then Return
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        End If

        ' The flag is set before EliminaSupFsErrato because the removal routines check the *_on
        ' flags to decide which result tables to shift and which extremes to track.
        gp_fellen_on = True

        ' nelim returns the number of surfaces removed for invalid or out-of-range factors.
        EliminaSupFsErrato(MetodiStrisce.fellenius,
        nelim)

        ' Extremes are searched after removal, so they refer to the compacted tables.
        FelleniusMinimo()
        FelleniusMassimo()
    End Sub
#End Region

#Region " Sub CalcolaBishop "
    Public Sub CalcolaBishop(prgb As ProgressBar, ByRef nelim As Integer)
        Dim isup As Integer, ics As Integer

        Dim fsiniz As Double
        'Calcolo Bishop
        If gp_suprot = SuperficiRottura.circolare Then
            'Calcolo bishop
            For ics = 0 To gp_ncentri - 1
                For isup = 0 To gp_numsup(ics) - 1
                    If gp_numsup(ics) = 0 Then Continue For
                    CalcolaDatiStrisce(ics, isup)

                    ' Bishop starts from 1.0, or from the Fellenius result raised by 15% when
                    ' Fellenius has already run. Example: a Fellenius factor of 1.30 gives a start
                    ' of 1.495.
                    fsiniz = 1.0#
                    If gp_fellen_on = True Then
                        fsiniz = gp_fsfellen(isup, ics) * 1.15
                    End If

                    ' The factor is stored in the circular table, indexed by surface and centre.
                    gp_fsbishop(isup, ics) = FsBishopSisma(fsiniz)
                    If gp_intcalc = True Then Return
                Next
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next

        ElseIf gp_suprot = SuperficiRottura.generica Then
            'Calcolo bishop
            For isup = 0 To gp_nsuper - 1
                CalcolaDatiStrisceSupGen(isup)

                fsiniz = 1.0#
                If gp_fellen_on = True Then
                    fsiniz = gp_fsfell_sgen(isup) * 1.15
                End If
                gp_fsbish_sgen(isup) = FsBishopSisma(fsiniz)
                If gp_intcalc = True Then Return
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        End If

        ' Marks Bishop as computed before removal and the extreme search, with the same ordering
        ' reason as in CalcolaFellenius.
        gp_bishop_on = True

        EliminaSupFsErrato(MetodiStrisce.bishop,
                           nelim)
        BishopMinimo()
        BishopMassimo()
    End Sub
#End Region

#Region " Sub CalcolaJanbuSempl Completo "
    ''' <summary>
    ''' Simplified Janbu over all surfaces, driven like CalcolaFellenius. FsJanbuSemplSisma takes no
    ''' starting value.
    ''' </summary>
    Public Sub CalcolaJanbuSempl(prgb As ProgressBar, ByRef nelim As Integer)
        Dim isup As Integer, ics As Integer

        'Calcolo janbu semplificato

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For isup = 0 To gp_numsup(ics) - 1
                    If gp_numsup(ics) = 0 Then Continue For

                    CalcolaDatiStrisce(ics, isup)

                    gp_fsjanbus(isup, ics) = FsJanbuSemplSisma()
                    If gp_intcalc = True Then Return

                Next
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next

        ElseIf gp_suprot = SuperficiRottura.generica Then
            For isup = 0 To gp_nsuper - 1
                CalcolaDatiStrisceSupGen(isup)
                gp_fsjans_sgen(isup) = FsJanbuSemplSisma()
                If gp_intcalc = True Then Return
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        End If

        ' Marked as computed before EliminaSupFsErrato, which consults gp_janbus_on.
        gp_janbus_on = True

        EliminaSupFsErrato(MetodiStrisce.janbusem,
                           nelim)

        JanbuSemplMinimo()
        JanbuSemplMassimo()
    End Sub

    'Calcolo janbu corretto
    Public Sub CalcolaJanbuCompl(prgb As ProgressBar, ByRef nelim As Integer)
        ' Corrected Janbu over all surfaces, seeded from simplified Janbu rather than Fellenius.
        Dim isup As Integer, ics As Integer

        Dim fsiniz As Double

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For isup = 0 To gp_numsup(ics) - 1
                    If gp_numsup(ics) = 0 Then Continue For

                    CalcolaDatiStrisce(ics, isup)

                    fsiniz = 1.0#
                    If gp_janbus_on = True Then
                        ' Unlike Bishop, the simplified-Janbu factor is used unchanged, with no
                        ' 15% increase, when that method has run.
                        fsiniz = gp_fsjanbus(isup, ics)
                    End If
                    gp_fsjanbuc(isup, ics) = FsJanbuComplSisma(fsiniz)
                    If gp_intcalc = True Then Return

                Next
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For isup = 0 To gp_nsuper - 1
                CalcolaDatiStrisceSupGen(isup)

                fsiniz = 1.0#
                If gp_janbus_on = True Then
                    fsiniz = gp_fsjans_sgen(isup)
                End If
                gp_fsjanc_sgen(isup) = FsJanbuComplSisma(fsiniz)
                If gp_intcalc = True Then Return
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        End If

        ' Marked as computed before removal and the extreme search.
        gp_janbuc_on = True

        EliminaSupFsErrato(MetodiStrisce.janbucom,
                           nelim)
        JanbuComplMinimo()
        JanbuComplMassimo()
    End Sub
#End Region

#Region " Sub CalcolaMorPrice "
    ''' <summary>
    ''' Morgenstern-Price over all surfaces, seeded like Bishop from 1.15 times the Fellenius factor
    ''' when Fellenius has run, otherwise 1.0.
    ''' </summary>
    Public Sub CalcolaMorPrice(prgb As ProgressBar, ByRef nelim As Integer)
        Dim isup As Integer
        Dim fsiniz As Double
        Dim ics As Integer

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For isup = 0 To gp_numsup(ics) - 1
                    If gp_numsup(ics) = 0 Then Continue For
                    CalcolaDatiStrisce(ics, isup)

                    fsiniz = 1.0#
                    If gp_fellen_on = True Then fsiniz = gp_fsfellen(isup, ics) * 1.15
                    gp_fsmorpri(isup, ics) = FsMorPriceSisma(fsiniz)
                    If gp_intcalc = True Then Return
                Next
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For isup = 0 To gp_nsuper - 1
                CalcolaDatiStrisceSupGen(isup)
                fsiniz = 1.0#
                If gp_fellen_on = True Then fsiniz = gp_fsfell_sgen(isup) * 1.15
                gp_fsmpri_sgen(isup) = FsMorPriceSisma(fsiniz)
                If gp_intcalc = True Then Return
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        End If

        gp_morpri_on = True

        EliminaSupFsErrato(MetodiStrisce.morgprice,
                           nelim)
        MorPriceMinimo()
        MorPriceMassimo()

    End Sub
#End Region

#Region " Sub calcola tutti spencer "
    ''' <summary>
    ''' Spencer over all surfaces, seeded like Morgenstern-Price.
    ''' </summary>
    Public Sub CalcolaSpencer(prgb As ProgressBar, ByRef nelim As Integer)
        Dim isup As Integer, ics As Integer

        Dim fsiniz As Double
        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                For isup = 0 To gp_numsup(ics) - 1
                    If gp_numsup(ics) = 0 Then Continue For
                    CalcolaDatiStrisce(ics, isup)

                    fsiniz = 1.0#
                    If gp_fellen_on = True Then
                        fsiniz = gp_fsfellen(isup, ics) * 1.15
                    End If
                    gp_fsspence(isup, ics) = FsSpencerSisma(fsiniz)

                    If gp_intcalc = True Then Return
                Next
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            For isup = 0 To gp_nsuper - 1
                CalcolaDatiStrisceSupGen(isup)
                fsiniz = 1.0#
                If gp_fellen_on = True Then fsiniz = gp_fsfell_sgen(isup) * 1.15
                gp_fsspen_sgen(isup) = FsSpencerSisma(fsiniz)
                If gp_intcalc = True Then Return
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        End If

        gp_spence_on = True

        EliminaSupFsErrato(MetodiStrisce.spencer,
                           nelim)
        SpencerMinimo()
        SpencerMassimo()
    End Sub
#End Region

#Region " Sub calcola tutti sarma "
    ''' <summary>
    ''' Sarma over all surfaces. FsSarma needs no starting value because it searches trial factors
    ''' itself.
    ''' </summary>
    Public Sub CalcolaSarma(prgb As ProgressBar, ByRef nelim As Integer)
        Dim isup As Integer, ics As Integer

        If gp_suprot = SuperficiRottura.circolare Then

            For ics = 0 To gp_ncentri - 1
                For isup = 0 To gp_numsup(ics) - 1
                    If gp_numsup(ics) = 0 Then Continue For
                    CalcolaDatiStrisce(ics, isup)

                    ' A failed Sarma search stores -1.0 here, and EliminaSupFsErrato then tests it
                    ' against gp_fsmin.
                    gp_fssarma(isup, ics) = FsSarma()
                    If gp_intcalc = True Then Return
                Next
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next

        ElseIf gp_suprot = SuperficiRottura.generica Then
            For isup = 0 To gp_nsuper - 1
                CalcolaDatiStrisceSupGen(isup)
                gp_fssarm_sgen(isup) = FsSarma()
                If gp_intcalc = True Then Return
                prgb.Value = prgb.Value + 1
                Application.DoEvents()
            Next
        End If

        gp_sarma_on = True

        EliminaSupFsErrato(MetodiStrisce.sarma,
                           nelim)
        SarmaMinimo()
        SarmaMassimo()
    End Sub
#End Region

#Region " Calcola Tutti "
    ''' <summary>
    ''' Computes every enabled method for one circular surface. Fellenius runs first because its
    ''' result seeds the others. The remaining methods then run as parallel tasks that all read the
    ''' same slice arrays from CalcolaDatiStrisce, and each writes its own result cell and its own
    ''' per-slice result arrays.
    ''' </summary>
    Public Sub CalcolaTutti(ByVal icen As Integer, ByVal isup As Integer)
        CalcolaDatiStrisce(icen, isup)

        ' Without Fellenius the iterative methods start from 1.0. Simplified Janbu and Sarma
        ' ignore fsiniz.
        Dim fsiniz = 1.0#
        ' This routine tests gp_fellen (method enabled), not gp_fellen_on (already computed).
        If gp_fellen Then
            gp_fsfellen(isup, icen) = FsFelleniusSisma()

            fsiniz = gp_fsfellen(isup, icen) * 1.15
        End If

        ' Tasks are collected so that they can all be awaited together.
        Dim la_tasks As New List(Of Threading.Tasks.Task)

        If gp_bishop Then
            ' The lambdas capture isup, icen and fsiniz. None of these changes after the tasks
            ' start.
            Dim taskAction As New Action(Sub()
                                             gp_fsbishop(isup, icen) = FsBishopSisma(fsiniz)
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_janbus Then
            Dim taskAction As New Action(Sub()
                                             gp_fsjanbus(isup, icen) = FsJanbuSemplSisma()
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_janbuc Then
            Dim taskAction As New Action(Sub()
                                             gp_fsjanbuc(isup, icen) = FsJanbuComplSisma(fsiniz)
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_morpri Then
            Dim taskAction As New Action(Sub()
                                             gp_fsmorpri(isup, icen) = FsMorPriceSisma(fsiniz)
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_spence Then
            Dim taskAction As New Action(Sub()
                                             gp_fsspence(isup, icen) = FsSpencerSisma(fsiniz)
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_sarma Then
            Dim taskAction As New Action(Sub()
                                             gp_fssarma(isup, icen) = FsSarma()
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        Dim SuCoraggio As Boolean = False
        Try
            ' Waits at most 20 seconds. SuCoraggio is False on timeout or when a task threw, since
            ' WaitAll reports task exceptions as an AggregateException, which is caught here.
            SuCoraggio = Threading.Tasks.Task.WaitAll(la_tasks.ToArray(), 20000)
        Catch ex As Exception
            SuCoraggio = False
        End Try
    End Sub

    ''' <summary>
    ''' Generic-surface version of CalcolaTutti: the same sequence, writing to the *_sgen result
    ''' tables indexed by surface.
    ''' </summary>
    Public Sub CalcolaTuttiSupGen(ByVal isup As Integer)
        CalcolaDatiStrisceSupGen(isup)

        Dim fsiniz = 1.0#
        If gp_fellen Then
            gp_fsfell_sgen(isup) = FsFelleniusSisma()

            fsiniz = gp_fsfell_sgen(isup) * 1.15
        End If

        Dim la_tasks As New List(Of Threading.Tasks.Task)

        If gp_bishop Then
            Dim taskAction As New Action(Sub()
                                             gp_fsbish_sgen(isup) = FsBishopSisma(fsiniz)
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_janbus Then
            Dim taskAction As New Action(Sub()
                                             gp_fsjans_sgen(isup) = FsJanbuSemplSisma()
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_janbuc Then
            Dim taskAction As New Action(Sub()
                                             gp_fsjanc_sgen(isup) = FsJanbuComplSisma(fsiniz)
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_morpri Then
            Dim taskAction As New Action(Sub()
                                             gp_fsmpri_sgen(isup) = FsMorPriceSisma(fsiniz)
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_spence Then
            Dim taskAction As New Action(Sub()
                                             gp_fsspen_sgen(isup) = FsSpencerSisma(fsiniz)
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        If gp_sarma Then
            Dim taskAction As New Action(Sub()
                                             gp_fssarm_sgen(isup) = FsSarma()
                                         End Sub)
            la_tasks.Add(Threading.Tasks.Task.Factory.StartNew(taskAction))
        End If

        Dim SuCoraggio As Boolean = False
        Try
            ' The same 20-second wait and exception handling as in CalcolaTutti.
            SuCoraggio = Threading.Tasks.Task.WaitAll(la_tasks.ToArray(), 20000)
        Catch ex As Exception
            SuCoraggio = False
        End Try

    End Sub
#End Region

#Region " Segnala e cancella con eventuale richiesta superfici FS minore di gp_Fsmin "
    ''' <summary>
    ''' Removes every surface whose factor for method tmet is NaN, at most gp_fsmin, or above 100,
    ''' and counts the removals in nelim. The surface tables shift left when a surface is removed,
    ''' so the index stays in place to examine the surface that moved into that slot.
    ''' </summary>
    Public Sub EliminaSupFsErrato(tmet As MetodiStrisce,
                                  ByRef nelim As Integer)
        Dim isup, ics As Integer
        Dim elim As Boolean
        Dim Esiste As Boolean
        nelim = 0

        If gp_suprot = SuperficiRottura.circolare Then
            For ics = 0 To gp_ncentri - 1
                isup = 0
                ' The bound is re-read on every pass because each removal lowers gp_numsup(ics).
                Do While isup < gp_numsup(ics)
                    elim = False

                    ' Only the branch matching tmet can be true, so exactly one result table is
                    ' tested.
                    If tmet = MetodiStrisce.morgprice And (Double.IsNaN(gp_fsmorpri(isup, ics)) Or
                                                           gp_fsmorpri(isup, ics) <= gp_fsmin Or
                                                           gp_fsmorpri(isup, ics) > 100.0#) Then
                        elim = EliminaSuperficieCircolare(isup, ics, tmet)
                    ElseIf tmet = MetodiStrisce.fellenius And (Double.IsNaN(gp_fsfellen(isup, ics)) Or
                                                               gp_fsfellen(isup, ics) <= gp_fsmin Or
                                                               gp_fsfellen(isup, ics) > 100.0#) Then
                        elim = EliminaSuperficieCircolare(isup, ics, tmet)
                    ElseIf tmet = MetodiStrisce.janbusem And (Double.IsNaN(gp_fsjanbus(isup, ics)) Or
                                                              gp_fsjanbus(isup, ics) <= gp_fsmin Or
                                                              gp_fsjanbus(isup, ics) > 100.0#) Then
                        elim = EliminaSuperficieCircolare(isup, ics, tmet)
                    ElseIf tmet = MetodiStrisce.janbucom And (Double.IsNaN(gp_fsjanbuc(isup, ics)) Or
                                                              gp_fsjanbuc(isup, ics) <= gp_fsmin Or
                                                              gp_fsjanbuc(isup, ics) > 100.0#) Then
                        elim = EliminaSuperficieCircolare(isup, ics, tmet)
                    ElseIf tmet = MetodiStrisce.bishop And (Double.IsNaN(gp_fsbishop(isup, ics)) Or
                                                            gp_fsbishop(isup, ics) <= gp_fsmin Or
                                                            gp_fsbishop(isup, ics) > 100.0#) Then
                        elim = EliminaSuperficieCircolare(isup, ics, tmet)
                    ElseIf tmet = MetodiStrisce.sarma And (Double.IsNaN(gp_fssarma(isup, ics)) Or
                                                           gp_fssarma(isup, ics) <= gp_fsmin Or
                                                           gp_fssarma(isup, ics) > 100.0#) Then
                        elim = EliminaSuperficieCircolare(isup, ics, tmet)
                    ElseIf tmet = MetodiStrisce.spencer And (Double.IsNaN(gp_fsspence(isup, ics)) Or
                                                             gp_fsspence(isup, ics) <= gp_fsmin Or
                                                             gp_fsspence(isup, ics) > 100.0#) Then
                        elim = EliminaSuperficieCircolare(isup, ics, tmet)
                    Else
                        elim = False
                    End If

                    ' A removal leaves isup pointing at the next surface. When the centre has
                    ' become empty the loop ends either way.
                    If elim = True Then
                        nelim += 1
                        If gp_numsup(ics) = 0 Then isup += 1
                    Else
                        ' Advances when nothing was removed, including when
                        ' EliminaSuperficieCircolare refused because only one surface was left in
                        ' total.
                        isup += 1
                    End If
                Loop
            Next ics
        ElseIf gp_suprot = SuperficiRottura.generica Then
            isup = 0
            ' For generic surfaces the bound gp_nsuper shrinks with each removal, in the same way.
            Do While isup < gp_nsuper
                Esiste = False
                If tmet = MetodiStrisce.fellenius And (Double.IsNaN(gp_fsfell_sgen(isup)) Or
                                                       gp_fsfell_sgen(isup) <= gp_fsmin Or
                                                       gp_fsfell_sgen(isup) > 100.0#) Then
                    Esiste = EliminaSuperficieGenerica(isup, tmet)
                ElseIf tmet = MetodiStrisce.bishop And (Double.IsNaN(gp_fsbish_sgen(isup)) Or
                                                        gp_fsbish_sgen(isup) <= gp_fsmin Or
                                                        gp_fsbish_sgen(isup) > 100.0#) Then
                    Esiste = EliminaSuperficieGenerica(isup, tmet)
                ElseIf tmet = MetodiStrisce.janbusem And (Double.IsNaN(gp_fsjans_sgen(isup)) Or
                                                          gp_fsjans_sgen(isup) <= gp_fsmin Or
                                                          gp_fsjans_sgen(isup) > 100.0#) Then
                    Esiste = EliminaSuperficieGenerica(isup, tmet)
                ElseIf tmet = MetodiStrisce.janbucom And (Double.IsNaN(gp_fsjanc_sgen(isup)) Or
                                                          gp_fsjanc_sgen(isup) <= gp_fsmin Or
                                                          gp_fsjanc_sgen(isup) > 100.0#) Then
                    Esiste = EliminaSuperficieGenerica(isup, tmet)
                ElseIf tmet = MetodiStrisce.morgprice And (Double.IsNaN(gp_fsmpri_sgen(isup)) Or
                                                           gp_fsmpri_sgen(isup) <= gp_fsmin Or
                                                           gp_fsmpri_sgen(isup) > 100.0#) Then
                    Esiste = EliminaSuperficieGenerica(isup, tmet)
                ElseIf tmet = MetodiStrisce.spencer And (Double.IsNaN(gp_fsspen_sgen(isup)) Or
                                                          gp_fsspen_sgen(isup) <= gp_fsmin Or
                                                          gp_fsspen_sgen(isup) > 100.0#) Then
                    Esiste = EliminaSuperficieGenerica(isup, tmet)
                ElseIf tmet = MetodiStrisce.sarma And (Double.IsNaN(gp_fssarm_sgen(isup)) Or
                                                       gp_fssarm_sgen(isup) <= gp_fsmin Or
                                                       gp_fssarm_sgen(isup) > 100.0#) Then
                    Esiste = EliminaSuperficieGenerica(isup, tmet)
                Else
                    Esiste = False
                End If
                ' A failed removal, which disables the method, advances the index so the loop
                ' still terminates.
                If Esiste = True Then
                    nelim += 1
                Else
                    isup += 1
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Removes circular surface isup of centre icen from all tables and keeps the recorded extremes
    ''' valid. For each method that is enabled and computed, a flag is set to 1 or 2 when the
    ''' removed surface is the recorded minimum or maximum, so it must be searched again. It is set
    ''' to 3 or 4 when the removed surface lies before it on the same centre, so the stored index
    ''' only drops by one. When at most one surface exists in total, it disables method tmet instead
    ''' and returns False.
    ''' </summary>
    Public Function EliminaSuperficieCircolare(ByVal isup As Integer,
                                               ByVal icen As Integer,
                                               tmet As MetodiStrisce) As Boolean
        Dim Eps1, Eps2, Eps3, Eps4 As Integer
        Eps1 = 0
        Eps2 = 0
        Eps3 = 0
        Eps4 = 0
        Dim Eps7, Eps8, Eps9, Eps10 As Integer
        Eps7 = 0
        Eps8 = 0
        Eps9 = 0
        Eps10 = 0
        Dim Eps5, Eps6 As Integer
        Eps5 = 0
        Eps6 = 0
        Dim Mpr1, Mpr2 As Integer
        Mpr1 = 0
        Mpr2 = 0
        Dim Ermn, Erma As Integer
        Ermn = 0
        Erma = 0
        ' gp_nsuptot is the overall surface count; with only one surface, removal is refused.
        If gp_nsuptot > 1 Then
            If gp_fellen = True And gp_fellen_on Then
                If icen = gp_cenfel_min Then
                    If isup = gp_supfel_min Then
                        ' Example: Fellenius minimum at surface 3 of this centre. Removing surface
                        ' 3 sets flag 1 and forces a new search. Removing surface 1 sets flag 3,
                        ' and the stored index becomes 2, which after the shift is the same
                        ' surface.
                        Eps1 = 1
                    ElseIf isup < gp_supfel_min Then
                        Eps1 = 3
                    End If
                End If
                If icen = gp_cenfel_max Then
                    If isup = gp_supfel_max And icen = gp_cenfel_max Then
                        Eps2 = 2
                    ElseIf isup < gp_supfel_max Then
                        Eps2 = 4
                    End If
                End If
            End If
            If gp_bishop And gp_bishop_on Then
                If icen = gp_cenbis_min Then
                    If isup = gp_supbis_min Then
                        Eps3 = 1
                    ElseIf isup < gp_supbis_min Then
                        Eps3 = 3
                    End If
                End If
                If icen = gp_cenbis_max Then
                    If isup = gp_supbis_max Then
                        Eps4 = 2
                    ElseIf isup < gp_supbis_max Then
                        Eps4 = 4
                    End If
                End If
            End If
            If gp_janbus = True And gp_janbus_on Then
                If icen = gp_cenjan_s_min Then
                    If isup = gp_supjan_s_min Then
                        Eps5 = 1
                    ElseIf isup < gp_supjan_s_min Then
                        Eps5 = 3
                    End If
                End If
                If icen = gp_cenjan_s_max Then
                    If isup = gp_supjan_s_max Then
                        Eps6 = 2
                    ElseIf isup < gp_supjan_s_max Then
                        Eps6 = 4
                    End If
                End If
            End If

            If gp_janbuc = True And gp_janbuc_on Then
                If icen = gp_cenjan_c_min Then
                    If isup = gp_supjan_c_min Then
                        Eps7 = 1
                    ElseIf isup < gp_supjan_c_min Then
                        Eps7 = 3
                    End If
                End If
                If icen = gp_cenjan_c_max Then
                    If isup = gp_supjan_c_max And icen = gp_cenjan_c_max Then
                        Eps8 = 2
                    ElseIf isup < gp_supjan_c_max Then
                        Eps8 = 4
                    End If
                End If
            End If
            If gp_morpri = True And gp_morpri_on Then
                If icen = gp_cenmpr_min Then
                    If isup = gp_supmpr_min Then
                        Mpr1 = 1
                    ElseIf isup < gp_supmpr_min Then
                        Mpr1 = 3
                    End If
                End If
                If icen = gp_cenmpr_max Then
                    If isup = gp_supmpr_max Then
                        Mpr2 = 2
                    ElseIf isup < gp_supmpr_max Then
                        Mpr2 = 4
                    End If
                End If
            End If
            If gp_spence = True And gp_spence_on Then
                If icen = gp_censpe_min Then
                    If isup = gp_supspe_min Then
                        Ermn = 1
                    ElseIf isup < gp_supspe_min Then
                        Ermn = 3
                    End If
                End If
                If icen = gp_censpe_max Then
                    If isup = gp_supspe_max Then
                        Erma = 2
                    ElseIf isup < gp_supspe_max Then
                        Erma = 4
                    End If
                End If
            End If
            If gp_sarma And gp_sarma_on Then
                If icen = gp_censar_min Then
                    If isup = gp_supsar_min Then
                        Eps9 = 1
                    ElseIf isup < gp_supsar_min Then
                        Eps9 = 3
                    End If
                End If
                If icen = gp_censar_max Then
                    If isup = gp_supsar_max Then
                        Eps10 = 2
                    ElseIf isup < gp_supsar_max Then
                        Eps10 = 4
                    End If
                End If
            End If
            ' The surface count of this centre drops first, so the shift loop copies each later
            ' surface one slot left.
            gp_numsup(icen) -= 1
            If gp_numsup(icen) > 0 Then
                ' The old last slot keeps its values but is no longer counted. Only the tables of
                ' methods that are enabled and computed are shifted.
                For ind_s As Integer = isup To gp_numsup(icen) - 1
                    gp_xpmin(ind_s, icen) = gp_xpmin(ind_s + 1, icen)
                    gp_ypmin(ind_s, icen) = gp_ypmin(ind_s + 1, icen)
                    gp_xpmed(ind_s, icen) = gp_xpmed(ind_s + 1, icen)
                    gp_ypmed(ind_s, icen) = gp_ypmed(ind_s + 1, icen)
                    gp_xpmax(ind_s, icen) = gp_xpmax(ind_s + 1, icen)
                    gp_ypmax(ind_s, icen) = gp_ypmax(ind_s + 1, icen)
                    gp_ragsup(ind_s, icen) = gp_ragsup(ind_s + 1, icen)
                    If gp_fellen AndAlso gp_fellen_on Then
                        gp_fsfellen(ind_s, icen) = gp_fsfellen(ind_s + 1, icen)
                    End If
                    If gp_bishop AndAlso gp_bishop_on Then
                        gp_fsbishop(ind_s, icen) = gp_fsbishop(ind_s + 1, icen)
                    End If
                    If gp_janbus AndAlso gp_janbus_on Then
                        gp_fsjanbus(ind_s, icen) = gp_fsjanbus(ind_s + 1, icen)
                    End If
                    If gp_janbuc AndAlso gp_janbuc_on Then
                        gp_fsjanbuc(ind_s, icen) = gp_fsjanbuc(ind_s + 1, icen)
                    End If
                    If gp_morpri AndAlso gp_morpri_on Then
                        gp_fsmorpri(ind_s, icen) = gp_fsmorpri(ind_s + 1, icen)
                    End If
                    If gp_spence AndAlso gp_spence_on Then
                        gp_fsspence(ind_s, icen) = gp_fsspence(ind_s + 1, icen)
                    End If
                    If gp_sarma AndAlso gp_sarma_on Then
                        gp_fssarma(ind_s, icen) = gp_fssarma(ind_s + 1, icen)
                    End If
                Next
            End If
            ' Extremes flagged 1 or 2 are searched again over the already shifted tables.
            If Eps1 = 1 Then
                FelleniusMinimo()
            End If
            If Eps2 = 2 Then
                FelleniusMassimo()
            End If
            If Eps3 = 1 Then
                BishopMinimo()
            End If
            If Eps4 = 2 Then
                BishopMassimo()
            End If
            If Eps5 = 1 Then
                JanbuSemplMinimo()
            End If
            If Eps6 = 2 Then
                JanbuSemplMassimo()
            End If
            If Eps7 = 1 Then
                JanbuComplMinimo()
            End If
            If Eps8 = 2 Then
                JanbuComplMassimo()
            End If
            If Mpr1 = 1 Then
                MorPriceMinimo()
            End If
            If Mpr2 = 2 Then
                MorPriceMassimo()
            End If
            If Ermn = 1 Then
                SpencerMinimo()
            End If
            If Erma = 2 Then
                SpencerMassimo()
            End If
            If Eps9 = 1 Then
                SarmaMinimo()
            End If
            If Eps10 = 2 Then
                SarmaMassimo()
            End If

            'XXXXXXXXXXXXXXXXXXXX
            If Eps1 = 3 Then gp_supfel_min -= 1
            ' Indices that lay after the removed surface on this centre are decremented to follow
            ' the shift. A method is never flagged both for a new search and for a decrement.
            If Eps2 = 4 Then gp_supfel_max -= 1
            If Eps3 = 3 Then gp_supbis_min -= 1
            If Eps4 = 4 Then gp_supbis_max -= 1
            If Eps5 = 3 Then gp_supjan_s_min -= 1
            If Eps6 = 4 Then gp_supjan_s_max -= 1
            If Eps7 = 3 Then gp_supjan_c_min -= 1
            If Eps8 = 4 Then gp_supjan_c_max -= 1
            If Mpr1 = 3 Then gp_supmpr_min -= 1
            If Mpr2 = 4 Then gp_supmpr_max -= 1
            If Ermn = 3 Then gp_supspe_min -= 1
            If Erma = 4 Then gp_supspe_max -= 1
            If Eps9 = 3 Then gp_supsar_min -= 1
            If Eps10 = 4 Then gp_supsar_max -= 1
            ' True tells EliminaSupFsErrato that a surface was removed and that the same index
            ' must be checked again.
            Return True
        Else

            ' For the last remaining surface the method itself is dropped: its switches are
            ' cleared, the factor is zeroed and a message is shown.
            Select Case tmet
                Case Is = MetodiStrisce.fellenius
                    gp_fellen = False
                    gp_fellen_on = False
                    gp_fsfellen(isup, icen) = 0.0#
                    MessageBox.Show("Il metodo di Fellenius non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case Is = MetodiStrisce.bishop
                    gp_bishop = False
                    gp_bishop_on = False
                    gp_fsbishop(isup, icen) = 0.0#
                    MessageBox.Show("Il metodo di Bishop non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case Is = MetodiStrisce.janbusem
                    gp_janbus = False
                    gp_janbus_on = False
                    gp_fsjanbus(isup, icen) = 0.0#
                    MessageBox.Show("Il metodo di Janbu semplificato non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case Is = MetodiStrisce.janbucom
                    gp_janbuc = False
                    gp_janbuc_on = False
                    gp_fsjanbuc(isup, icen) = 0.0#
                    MessageBox.Show("Il metodo di Janbu completo non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case Is = MetodiStrisce.morgprice
                    gp_morpri = False
                    gp_morpri_on = False
                    gp_fsmorpri(isup, icen) = 0.0#
                    MessageBox.Show("Il metodo di Morgestern e Price non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case Is = MetodiStrisce.spencer
                    gp_spence = False
                    gp_spence_on = False
                    gp_fsspence(isup, icen) = 0.0#
                    MessageBox.Show("Il metodo di Spencer non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case Is = MetodiStrisce.sarma
                    gp_sarma = False
                    gp_sarma_on = False
                    gp_fssarma(isup, icen) = 0.0#
                    MessageBox.Show("Il metodo di Sarma non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Select
            ' False tells the caller that nothing was removed.
            Return False
        End If
    End Function

    ''' <summary>
    ''' Generic-surface counterpart of EliminaSuperficieCircolare. It repairs the extremes of every
    ''' method and has no centre index to compare.
    ''' </summary>
    Public Function EliminaSuperficieGenerica(ByVal isup As Integer, tmet As MetodiStrisce) As Boolean
        ' The flags have the same meaning as in EliminaSuperficieCircolare: 1 or 2 for a new
        ' search, 3 or 4 for a one-step decrement. They exist for Fellenius, both Janbu methods
        ' and Sarma.
        Dim Eps1, Eps2 As Integer
        Eps1 = 0
        Eps2 = 0
        Dim Eps5, Eps6 As Integer
        Eps5 = 0
        Eps6 = 0
        Dim Fpr1, Fpr2 As Integer
        Fpr1 = 0
        Fpr2 = 0
        Dim Ermn, Erma As Integer
        Ermn = 0
        Erma = 0
        Dim ind_s As Integer
        ' With only one generic surface, removal is refused and the method is disabled instead.
        If gp_nsuper > 1 Then
            If gp_fellen = True And gp_fellen_on Then
                If isup = gp_supfel_min Then
                    Eps1 = 1
                ElseIf isup < gp_supfel_min Then
                    Eps1 = 3
                End If
                If isup = gp_supfel_max Then
                    Eps2 = 2
                ElseIf isup < gp_supfel_max Then
                    Eps2 = 4
                End If
            End If
            If gp_janbus = True And gp_janbus_on Then
                If isup = gp_supjan_s_min Then
                    Eps5 = 1
                ElseIf isup < gp_supjan_s_min Then
                    Eps5 = 3
                End If
                If isup = gp_supjan_s_max Then
                    Eps6 = 2
                ElseIf isup < gp_supjan_s_max Then
                    Eps6 = 4
                End If
            End If
            If gp_janbuc = True And gp_janbuc_on Then
                If isup = gp_supjan_c_min Then
                    Fpr1 = 1
                ElseIf isup < gp_supjan_c_min Then
                    Fpr1 = 3
                End If
                If isup = gp_supjan_c_max Then
                    Fpr2 = 2
                ElseIf isup < gp_supjan_c_max Then
                    Fpr2 = 4
                End If
            End If
            If gp_sarma And gp_sarma_on Then
                If isup = gp_supsar_min Then
                    Ermn = 1
                ElseIf isup < gp_supsar_min Then
                    Ermn = 3
                End If
                If isup = gp_supsar_max Then
                    Erma = 2
                ElseIf isup < gp_supsar_max Then
                    Erma = 4
                End If
            End If
            ' The count drops before the shift, so ind_s+1 never goes beyond the old last surface.
            gp_nsuper -= 1
            For ind_s = isup To gp_nsuper - 1
                ' The vertex coordinates and the vertex count of each later surface are copied one
                ' slot left.
                For ind_p As Integer = 0 To gp_numpunt(ind_s + 1) - 1
                    gp_xspunto(ind_p, ind_s) = gp_xspunto(ind_p, ind_s + 1)
                    gp_yspunto(ind_p, ind_s) = gp_yspunto(ind_p, ind_s + 1)
                    gp_numpunt(ind_s) = gp_numpunt(ind_s + 1)
                Next
                If gp_fellen AndAlso gp_fellen_on Then
                    gp_fsfell_sgen(ind_s) = gp_fsfell_sgen(ind_s + 1)
                End If
                If gp_bishop AndAlso gp_bishop_on Then
                    gp_fsbish_sgen(ind_s) = gp_fsbish_sgen(ind_s + 1)
                End If
                If gp_janbus AndAlso gp_janbus_on Then
                    gp_fsjans_sgen(ind_s) = gp_fsjans_sgen(ind_s + 1)
                End If
                If gp_janbuc AndAlso gp_janbuc_on Then
                    gp_fsjanc_sgen(ind_s) = gp_fsjanc_sgen(ind_s + 1)
                End If

                If gp_sarma AndAlso gp_sarma_on Then
                    gp_fssarm_sgen(ind_s) = gp_fssarm_sgen(ind_s + 1)
                End If
                If gp_morpri AndAlso gp_morpri_on Then
                    gp_fsmpri_sgen(ind_s) = gp_fsmpri_sgen(ind_s + 1)
                End If
                If gp_spence AndAlso gp_spence_on Then
                    gp_fsspen_sgen(ind_s) = gp_fsspen_sgen(ind_s + 1)
                End If
            Next
            ' The Bishop, Morgenstern-Price and Spencer extremes are found again in the shifted tables.
            If gp_bishop AndAlso gp_bishop_on Then
                BishopMinimo()
                BishopMassimo()
            End If
            If gp_morpri AndAlso gp_morpri_on Then
                MorPriceMinimo()
                MorPriceMassimo()
            End If
            If gp_spence AndAlso gp_spence_on Then
                SpencerMinimo()
                SpencerMassimo()
            End If
            ' Fellenius, both Janbu methods and Sarma search their extremes again only when
            ' flagged; the other methods were already searched again above.
            If Eps1 = 1 Then
                FelleniusMinimo()
            End If
            If Eps2 = 2 Then
                FelleniusMassimo()
            End If
            If Eps5 = 1 Then
                JanbuSemplMinimo()
            End If
            If Eps6 = 2 Then
                JanbuSemplMassimo()
            End If
            If Fpr1 = 1 Then
                JanbuComplMinimo()
            End If
            If Fpr2 = 2 Then
                JanbuComplMassimo()
            End If
            If Ermn = 1 Then
                SarmaMinimo()
            End If
            If Erma = 2 Then
                SarmaMassimo()
            End If
            ' Decrements follow the new searches, as in the circular routine.
            If Eps1 = 3 Then
                gp_supfel_min -= 1
            End If
            If Eps2 = 4 Then
                gp_supfel_max -= 1
            End If
            If Eps5 = 3 Then
                gp_supjan_s_min -= 1
            End If
            If Eps6 = 4 Then
                gp_supjan_s_max -= 1
            End If
            If Fpr1 = 3 Then
                gp_supjan_c_min -= 1
            End If
            If Fpr2 = 4 Then
                gp_supjan_c_max -= 1
            End If

            If Ermn = 3 Then
                gp_supsar_min -= 1
            End If
            If Erma = 4 Then
                gp_supsar_max -= 1
            End If
            ' True means removed, so EliminaSupFsErrato examines the same index again.
            Return True
        Else

            ' The method is disabled here only for the cases listed; for any other tmet the Select
            ' does nothing and False is still returned.
            Select Case tmet
                Case Is = MetodiStrisce.fellenius
                    gp_fellen = False
                    gp_fellen_on = False
                    gp_fsfell_sgen(isup) = 0.0#
                    MessageBox.Show("Il metodo di Fellenius non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case Is = MetodiStrisce.bishop
                    gp_bishop = False
                    gp_bishop_on = False
                    gp_fsbish_sgen(isup) = 0.0#
                    MessageBox.Show("Il metodo di Bishop non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)

                Case Is = MetodiStrisce.janbusem
                    gp_janbus = False
                    gp_janbus_on = False
                    gp_fsjans_sgen(isup) = 0.0#
                    MessageBox.Show("Il metodo di Janbu semplificato non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case Is = MetodiStrisce.janbucom
                    gp_janbuc = False
                    gp_janbuc_on = False
                    gp_fsjanc_sgen(isup) = 0.0#
                    MessageBox.Show("Il metodo di Janbu completo non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case Is = MetodiStrisce.sarma
                    gp_sarma = False
                    gp_sarma_on = False
                    gp_fssarm_sgen(isup) = 0.0#
                    MessageBox.Show("Il metodo di Sarma non ha raggiunto la convergenza" & vbNewLine &
                                    "quindi verrà eliminato dai risultati.", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Select
            Return False
        End If
    End Function
#End Region

#Region " Cancella Tutti I Risultati "
    ''' <summary>
    ''' Resets results. With centri, it also clears the surface counts and selection. It zeroes the
    ''' extremes and the factor table of the first method in the If/ElseIf chain that is both
    ''' enabled and computed, clears every *_on flag, and re-arms the one-time Ka warning.
    ''' </summary>
    Public Sub CancellaRisultati(Optional centri As Boolean = True)
        'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
        'CANCELLA MEMORIA - RISULTATI

        If centri Then
            ' With centri True the counts become zero here, so the zeroing loops further down run
            ' no iterations and only the extremes are reset.
            If gp_suprot = SuperficiRottura.circolare Then
                gp_nsuptot = 0
                gp_ncentri = 0

                gp_censel = 0
                ' gp_censel has just been set to 0, so this clears the selected surface of centre
                ' 0.
                gp_supsel(gp_censel) = 0
            ElseIf gp_suprot = SuperficiRottura.generica Then
                gp_nsuper = 0
                gp_supgen_sel = 0
            End If
        End If
        gp_palsce = 0
        gp_selez = False
        gp_calces = False

        Dim ics, isup As Integer

        ' Only one branch of this ElseIf chain runs, chosen in the order Bishop, Fellenius,
        ' simplified Janbu, corrected Janbu, Morgenstern-Price, Spencer, Sarma.
        If gp_bishop And gp_bishop_on Then
            gp_fsbish_min = 0.0#
            gp_fsbish_max = 0.0#
            If gp_suprot = SuperficiRottura.circolare Then
                For ics = 0 To gp_ncentri - 1
                    For isup = 0 To gp_numsup(ics) - 1
                        gp_fsbishop(isup, ics) = 0.0#
                    Next
                Next
            ElseIf gp_suprot = SuperficiRottura.generica Then
                For ics = 0 To gp_nsuper - 1
                    gp_fsbish_sgen(ics) = 0.0#
                Next
            End If
        ElseIf gp_fellen And gp_fellen_on Then
            gp_fsfell_min = 0.0#
            gp_fsfell_max = 0.0#
            If gp_suprot = SuperficiRottura.circolare Then
                For ics = 0 To gp_ncentri - 1
                    For isup = 0 To gp_numsup(ics) - 1
                        gp_fsfellen(isup, ics) = 0.0#
                    Next
                Next
            ElseIf gp_suprot = SuperficiRottura.generica Then
                For ics = 0 To gp_nsuper - 1
                    gp_fsfell_sgen(ics) = 0.0#
                Next

            End If
        ElseIf gp_janbus And gp_janbus_on Then
            gp_fsjanb_s_min = 0.0#
            gp_fsjanb_s_max = 0.0#
            If gp_suprot = SuperficiRottura.circolare Then
                For ics = 0 To gp_ncentri - 1
                    For isup = 0 To gp_numsup(ics) - 1
                        gp_fsjanbus(isup, ics) = 0.0#
                    Next
                Next
            ElseIf gp_suprot = SuperficiRottura.generica Then
                For ics = 0 To gp_nsuper - 1
                    gp_fsjans_sgen(ics) = 0.0#
                Next

            End If
        ElseIf gp_janbuc And gp_janbuc_on Then
            gp_fsjanb_c_min = 0.0#
            gp_fsjanb_c_max = 0.0#
            If gp_suprot = SuperficiRottura.circolare Then
                For ics = 0 To gp_ncentri - 1
                    For isup = 0 To gp_numsup(ics) - 1
                        gp_fsjanbuc(isup, ics) = 0.0#
                    Next
                Next
            ElseIf gp_suprot = SuperficiRottura.generica Then
                For ics = 0 To gp_nsuper - 1
                    gp_fsjanc_sgen(ics) = 0.0#
                Next

            End If
        ElseIf gp_morpri And gp_morpri_on Then
            gp_fsmopr_min = 0.0#
            gp_fsmopr_max = 0.0#
            If gp_suprot = SuperficiRottura.circolare Then
                For ics = 0 To gp_ncentri - 1
                    For isup = 0 To gp_numsup(ics) - 1
                        gp_fsmorpri(isup, ics) = 0.0#
                    Next
                Next
            ElseIf gp_suprot = SuperficiRottura.generica Then
                For ics = 0 To gp_nsuper - 1
                    gp_fsmpri_sgen(ics) = 0.0#
                Next
            End If
        ElseIf gp_spence And gp_spence_on Then
            gp_fsspen_min = 0.0#
            gp_fsspen_max = 0.0#
            If gp_suprot = SuperficiRottura.circolare Then
                For ics = 0 To gp_ncentri - 1
                    For isup = 0 To gp_numsup(ics) - 1
                        gp_fsspence(isup, ics) = 0.0#
                    Next
                Next
            ElseIf gp_suprot = SuperficiRottura.generica Then
                For ics = 0 To gp_nsuper - 1
                    gp_fsspen_sgen(ics) = 0.0#
                Next
            End If
        ElseIf gp_sarma And gp_sarma_on Then
            gp_fssarm_min = 0.0#
            gp_fssarm_max = 0.0#
            If gp_suprot = SuperficiRottura.circolare Then
                For ics = 0 To gp_ncentri - 1
                    For isup = 0 To gp_numsup(ics) - 1
                        gp_fssarma(isup, ics) = 0.0#
                    Next
                Next
            ElseIf gp_suprot = SuperficiRottura.generica Then
                For ics = 0 To gp_nsuper - 1
                    gp_fssarm_sgen(ics) = 0.0#
                Next
            End If
        End If

        ' Every method is marked as not computed, whichever table was zeroed above.
        gp_fellen_on = False
        gp_bishop_on = False
        gp_janbus_on = False
        gp_janbuc_on = False
        gp_morpri_on = False
        gp_spence_on = False
        gp_sarma_on = False
        ' SpintaAttiva shows its Ka warning only while ka_test is False.
        ka_test = False 'azzera la segnalazione dell'errore nel calcolo di Ka
    End Sub
#End Region

#Region " Gestione Falda "

    'Calcolo della pressione idrostatica agente sulla striscia positiva verso l'alto
    Public Function CalcolaPressIdrostatica(p0 As G2dPunto, p1 As G2dPunto) As Double
        ' Returns the pore pressure at the midpoint of segment p0-p1 as 9.81 times the depth of
        ' the midpoint below the water-table polyline. It returns 0 when there is no water table,
        ' when the point is not within it, or when no polyline segment lies above the point.
        Dim i As Integer
        Dim ym As Double
        Dim cen As G2dPunto
        Dim ufalda As Double

        ' No water-table points means no pressure.
        If gp_npfalda <= 0 Then Return 0.0#

        ' The first vertex is copied after the last so that segment gp_npfalda-1 closes the
        ' polyline. The arrays must have room for that extra entry.
        gp_xfalda(gp_npfalda) = gp_xfalda(0)
        gp_yfalda(gp_npfalda) = gp_yfalda(0)

        'Il punto centrale della striscia viene assunto come centro di calcolo
        Dim xcm As Double = (p0.x + p1.x) / 2.0#
        ' The pressure is taken at the midpoint of the segment passed in, which is the slice base
        ' for the callers.
        Dim ycm As Double = (p0.y + p1.y) / 2.0#
        cen = New G2dPunto(xcm, ycm)
        ' PuntoEntroFalda is tested with tolerance 0.01 before the polyline is searched.
        If Not PuntoEntroFalda(cen, 0.01) Then Return 0.0#

        ufalda = 0.0#
        ' Segments may run in either x direction. A point with x exactly at a vertex belongs to
        ' the segment that ends there.
        For i = 0 To gp_npfalda - 1 'Cerca il tratto di falda che sovrasta il punto centrale
            If (cen.x > gp_xfalda(i) And cen.x <= gp_xfalda(i + 1)) Or
                (cen.x < gp_xfalda(i) And cen.x >= gp_xfalda(i + 1)) Then
                ' Linear interpolation of the water level. Example: a segment from (0,10) to
                ' (10,8) and a point at x = 4 give ym = 10 - 4*2/10 = 9.2. With the point at y =
                ' 5, u = 4.2*9.81, about 41.2.
                If gp_yfalda(i) > gp_yfalda(i + 1) Then
                    ym = gp_yfalda(i) - Math.Abs(cen.x - gp_xfalda(i)) * (gp_yfalda(i) - gp_yfalda(i + 1)) / Math.Abs(gp_xfalda(i + 1) - gp_xfalda(i))
                ElseIf gp_yfalda(i) < gp_yfalda(i + 1) Then
                    ym = gp_yfalda(i + 1) - Math.Abs(gp_xfalda(i + 1) - cen.x) * (gp_yfalda(i + 1) - gp_yfalda(i)) / Math.Abs(gp_xfalda(i + 1) - gp_xfalda(i))
                ElseIf gp_yfalda(i) = gp_yfalda(i + 1) Then
                    ym = gp_yfalda(i)
                End If
                ' The first covering segment that lies above the point gives the result. When none
                ' does, the function ends without Return and yields the default 0.
                If ym > ycm Then
                    ufalda = (ym - ycm) * 9.81
                    Return ufalda
                End If
            End If
        Next
    End Function

    'Calcolo Profonez. falda
    Public Sub TrovaCaricoAcqua(p0 As G2dPunto, p1 As G2dPunto, ByRef qy As Double)
        ' Computes the weight of water standing above segment p0-p1, the slice's upper edge. It
        ' casts vertical rays from both ends into the water polygon, takes the last point of each
        ' after sorting by Y, and multiplies the resulting area by 9.81 and the permanent-load
        ' factor.
        qy = 0.0#
        ' qy is cleared first, so it stays 0 when no water table is defined.
        If gp_npfalda <= 0 Then Return

        Dim area, gm As Double
        Dim insp1, insp2 As G2dInsPunti

        Dim pf As G2dPoligono = CreaPoligonoDellaFalda()
        insp1 = New G2dInsPunti
        ' Only the last intersection after OrdinaY is used, as the top of the water column over
        ' each end.
        pf.Interseca(p0, G2dVettore.VersoreJy, insp1, True)
        insp1.OrdinaY()
        insp2 = New G2dInsPunti
        pf.Interseca(p1, G2dVettore.VersoreJy, insp2, True)
        insp2.OrdinaY()
        area = 0.0#
        If insp1.Numero > 0 AndAlso insp2.Numero > 0 Then
            ' Both ends are under water, so the area is the quadrilateral between the edge and the
            ' two water points.
            area = Math.Abs(G2d.AreaPoli({p0, p1, insp2.Punto(insp2.Numero - 1), insp1.Punto(insp1.Numero - 1), p0}, 4))
        ElseIf insp1.Numero > 0 Then
            ' Only the left end is under water, so the edge is intersected with the polygon and
            ' the area is the triangle from p0 to that crossing and the water point over p0.
            insp2.Svuota()
            pf.Interseca(p0, p1, insp2)
            If insp2.Numero > 0 Then
                insp2.OrdinaXCresYCres()
                area = Math.Abs(G2d.AreaPoli({p0, insp2.Punto(insp2.Numero - 1), insp1.Punto(insp1.Numero - 1), p0}, 3))
            End If
        ElseIf insp2.Numero > 0 Then
            ' The mirror case, with only the right end under water.
            insp1.Svuota()
            pf.Interseca(p0, p1, insp1)
            If insp1.Numero > 0 Then
                insp1.OrdinaXDecrYCres()
                area = Math.Abs(G2d.AreaPoli({insp1.Punto(insp1.Numero - 1), p1, insp2.Punto(insp2.Numero - 1), insp1.Punto(insp1.Numero - 1)}, 3))
            End If
        End If

        ' The water weight is multiplied by the permanent-load factor, like the slice weight.
        ' Example: an area of 3 gives 29.43 times that factor.
        gm = GammaCarico(DurataCarico.permanente)

        qy = area * 9.81 * gm
    End Sub

#End Region

#Region " Funzioni Finestra gestione parametri di progetto "
    'Trova il Fs minimo delle norme
    Public Function FsMinimoNorma() As Double
        ' The minimum acceptable factor for each code. No code, or an unlisted one, gives 1.0.
        Select Case gp_norma
            Case Norma.dm88 : Return gp_coestg
            Case Norma.ec7 : Return 1.0#
            Case Norma.ntc08 : Return ntc_gammar
            Case Else : Return 1.0#
        End Select
    End Function

    'Testi del messaggio di fine generazione delle superfici: in testomet i metodi di calcolo
    'e le azioni attivi nei calcoli, in errore gli avvisi per le azioni attivate senza dati.
    Public Sub TestoAttiviNeiCalcoli(ByRef errore As String, ByRef testomet As String)
        ' Active methods and actions are gathered in fixed order and joined with commas, so an
        ' empty list gets its own sentence.
        Dim metodi As New List(Of String)
        Dim azioni As New List(Of String)
        Dim i As Integer
        Dim ncarichi As Integer

        If gp_fellen Then metodi.Add("Fellenius")
        If gp_bishop Then metodi.Add("Bishop semplificato")
        If gp_janbus Then metodi.Add("Janbu semplificato")
        If gp_janbuc Then metodi.Add("Janbu completo")
        If gp_morpri Then metodi.Add("GLE/Morgestern-Price")
        If gp_spence Then metodi.Add("Spencer")
        If gp_sarma Then metodi.Add("Sarma")

        If gp_attfal Then azioni.Add("falda")
        If gp_attcar Then azioni.Add("carichi")
        If gp_attsis Then azioni.Add("sisma")
        If gp_attint Then azioni.Add("interventi")
        If gp_attgra Then azioni.Add("gradoni")
        If gp_attrin Then azioni.Add("rinterri")

        If metodi.Count > 0 Then
            testomet = "Metodi di calcolo attivi: " & String.Join(", ", metodi) & "."
        Else
            testomet = "Nessun metodo di calcolo attivo."
        End If
        If azioni.Count > 0 Then
            testomet = testomet & vbCrLf & "Nei calcoli si tiene conto di: " & String.Join(", ", azioni) & "."
        Else
            testomet = testomet & vbCrLf & "Nei calcoli non si tiene conto di falda, carichi, sisma e interventi."
        End If

        ' carichi attivi tra quelli definiti
        ncarichi = 0
        ' Only loads whose gp_caratt flag is set count towards the "no active load" warning.
        For i = 0 To gp_numcar - 1
            If gp_caratt(i) Then ncarichi = ncarichi + 1
        Next

        errore = ""
        ' Each warning is added only when an action is switched on but has no data to act on.
        If gp_attfal And gp_npfalda = 0 Then
            errore = errore & "Attenzione: la falda è attiva nei calcoli ma non è stata definita." & vbCrLf
        End If
        If gp_attcar And ncarichi = 0 Then
            errore = errore & "Attenzione: i carichi sono attivi nei calcoli ma non è stato definito nessun carico attivo." & vbCrLf
        End If
        ' Senza normativa CalcolaCoeffSismico lascia kh e kv a zero.
        If gp_attsis And gp_norma = Norma.nessuna Then
            errore = errore & "Attenzione: il sisma è attivo nei calcoli ma non è stata selezionata la normativa." & vbCrLf
        End If
        If gp_attint And gp_nmur + gp_ntir + gp_nter + gp_npal = 0 Then
            errore = errore & "Attenzione: gli interventi sono attivi nei calcoli ma non è stato inserito nessun intervento." & vbCrLf
        End If
        If gp_attgra And gp_ngra = 0 Then
            errore = errore & "Attenzione: i gradoni sono attivi nei calcoli ma non è stato inserito nessun gradone." & vbCrLf
        End If
        If gp_attrin And gp_nrin = 0 Then
            errore = errore & "Attenzione: i rinterri sono attivi nei calcoli ma non è stato inserito nessun rinterro." & vbCrLf
        End If
        ' Each warning ends with vbCrLf, and the final separator is trimmed.
        If errore.EndsWith(vbCrLf) Then errore = errore.Substring(0, errore.Length - vbCrLf.Length)
    End Sub

    'Calcola gamma per carichi permanenti e variabili
    Public Function GammaCarico(ByVal durcar As DurataCarico) As Double
        ' Returns the permanent factor for DurataCarico.permanente and the variable factor for
        ' every other duration.
        Dim gamper, gamvar As Double
        GammaCarichi(gamper, gamvar)

        If durcar = DurataCarico.permanente Then Return gamper
        Return gamvar
    End Function

    'Calcola gamma per carichi permanenti e variabili
    Public Sub GammaCarichi(ByRef gamper As Double, ByRef gamvar As Double)
        ' Both factors default to 1.0, which stays in force under dm88 and with no code.
        gamper = 1.0#
        gamvar = 1.0#
        Select Case gp_norma
            Case Norma.ec7
                gamper = gp_gamper
                gamvar = gp_gamvar
            Case Norma.ntc08
                ' NTC 2008 uses its seismic set of factors when the seismic action is active.
                If gp_attsis Then
                    gamper = ntc_gampers
                    gamvar = ntc_gamvars
                Else
                    gamper = ntc_gamper
                    gamvar = ntc_gamvar
                End If

        End Select
    End Sub

    'Calcola gamma per tiranti
    Public Function GammaTirante() As Double
        ' Partial factor on anchor resistance. Under ntc08 it is the product of two NTC values.
        ' Every Gamma* function below falls back to 1.0 for any other code.
        Select Case gp_norma
            Case Norma.dm88 : Return gp_coetir
            Case Norma.ec7 : Return gp_gammaa
            Case Norma.ntc08 : Return ntc_gammaa * ntc_csia
            Case Else : Return 1.0#
        End Select
    End Function

    'Calcola gamma per pali
    Public Function GammaPalo() As Double
        ' Partial factor on pile resistance, used by ResistenzaPaloAltezzaGeo together with the
        ' pile spacing.
        Select Case gp_norma
            Case Norma.dm88 : Return gp_coepal
            Case Norma.ec7 : Return 2.24
            Case Norma.ntc08 : Return ntc_gammap * ntc_csip
            Case Else : Return 1.0#
        End Select
    End Function

    'Calcola gamma per terre rinforzate (resistenza a sfilamento)
    Public Function GammaTerraRinforzataPo() As Double
        ' Partial factor on reinforced-earth pullout, which divides the pullout resistance in
        ' ResistenzaTerraRinforzata.
        Select Case gp_norma
            Case Norma.dm88 : Return gp_coetri
            Case Norma.ec7 : Return gp_gammaa
            Case Norma.ntc08 : Return ntc_gammatpo
            Case Else : Return 1.0#
        End Select
    End Function

    'Calcola gamma per terre rinforzate (scorrimento diretto)
    Public Function GammaTerraRinforzataDs() As Double
        Select Case gp_norma
            Case Norma.dm88 : Return gp_coetri
            Case Norma.ec7 : Return gp_gammaa
            Case Norma.ntc08 : Return ntc_gammatds
            Case Else : Return 1.0#
        End Select
    End Function
    'Calcola gamma per terre rinforzate (resistenza a trazione)
    Public Function GammaTerraRinforzataRt() As Double
        Select Case gp_norma
            Case Norma.dm88 : Return gp_coetri
            Case Norma.ec7 : Return gp_gammaa
            Case Norma.ntc08 : Return ntc_gammatrt
            Case Else : Return 1.0#
        End Select
    End Function

    'Calcola gamma per muri
    Public Function GammaMuroSc() As Double
        ' Wall partial factors: dm88 and ec7 use fixed constants, ntc08 its stored values.
        Select Case gp_norma
            Case Norma.dm88 : Return 1.3
            Case Norma.ec7 : Return 1.1
            Case Norma.ntc08 : Return ntc_gammamsc
            Case Else : Return 1.0#
        End Select
    End Function
    Public Function GammaMuroCp() As Double
        Select Case gp_norma
            Case Norma.dm88 : Return 2.0#
            Case Norma.ec7 : Return 1.4#
            Case Norma.ntc08 : Return ntc_gammamcp
            Case Else : Return 1.0#
        End Select
    End Function
    Public Function GammaMuroMr() As Double
        Select Case gp_norma
            Case Norma.dm88 : Return 1.5
            Case Norma.ec7 : Return 1.0#
            Case Norma.ntc08 : Return ntc_gammammr
            Case Else : Return 1.0#
        End Select
    End Function

    ''' <summary>
    ''' Factor on unit weight. Unit weights are divided by it wherever vertical stresses are built.
    ''' </summary>
    Public Function GammaGamma() As Double
        Select Case gp_norma
            Case Norma.dm88 : Return 1.0#
            Case Norma.ec7 : Return gp_gammag
            Case Norma.ntc08 : Return ntc_gammag
            Case Else : Return 1.0#
        End Select
    End Function
    ''' <summary>
    ''' Factor on friction. The code applies it as atan(tan(phi)/gamma), never to the angle
    ''' directly.
    ''' </summary>
    Public Function GammaFi() As Double
        Select Case gp_norma
            Case Norma.dm88 : Return 1.0#
            Case Norma.ec7 : Return gp_gammafi
            Case Norma.ntc08 : Return ntc_gammafi
            Case Else : Return 1.0#
        End Select
    End Function

    ''' <summary>
    ''' Factor on effective cohesion, which divides cohesions in the pile and reinforced-earth
    ''' models.
    ''' </summary>
    Public Function GammaCoe() As Double
        Select Case gp_norma
            Case Norma.dm88 : Return 1.0#
            Case Norma.ec7 : Return gp_gammac
            Case Norma.ntc08 : Return ntc_gammac
            Case Else : Return 1.0#
        End Select
    End Function
    ''' <summary>
    ''' Factor on undrained strength. Under ec7 it shares gp_gammac with effective cohesion.
    ''' </summary>
    Public Function GammaSu() As Double
        Select Case gp_norma
            Case Norma.dm88 : Return 1.0#
            Case Norma.ec7 : Return gp_gammac
            Case Norma.ntc08 : Return ntc_gammacu
            Case Else : Return 1.0#
        End Select
    End Function

    Public Sub CalcolaCoeffSismico()
        ' Both coefficients are cleared first, so a code that sets neither leaves fh = fv = 0.
        gp_fh = 0.0#
        gp_fv = 0.0#

        Dim a_gmax As Double
        Dim Fs As Double
        'Calcola coefficenti Sismici kh e kv
        Select Case gp_norma
            Case Norma.dm88
                ' dm88: fh comes from the seismic degree (0.04, 0.07 or 0.10). fv is zero without
                ' a vertical component, otherwise half of fh, positive when gp_sisma_bass is set
                ' and negative otherwise.
                If gp_sisisma Then
                    Select Case gp_s
                        Case GradoSism.s6 : gp_fh = 0.04
                        Case GradoSism.s9 : gp_fh = 0.07
                        Case GradoSism.s12 : gp_fh = 0.1
                    End Select

                    If gp_sisma_vert = False Then
                        gp_fv = 0.0#
                    ElseIf gp_sisma_bass Then
                        gp_fv = 0.5 * gp_fh
                    Else
                        gp_fv = -0.5 * gp_fh
                    End If
                Else
                    gp_fh = 0.0#
                    gp_fv = 0.0#
                End If
            Case Norma.ec7
                ' ec7: fh = 0.5 * soil factor * a_gmax. Example: zone 2 and class B give
                ' 0.5*1.25*0.25 = 0.15625. An unmatched zone leaves a_gmax at 0.
                Select Case gp_zonsis
                    Case Zone.zona1 : a_gmax = 0.35
                    Case Zone.zona2 : a_gmax = 0.25
                    Case Zone.zona3 : a_gmax = 0.15
                    Case Zone.zona4 : a_gmax = 0.05
                End Select
                Select Case gp_classe
                    Case Classi.classeA : Fs = 1.0
                    Case Classi.classeB : Fs = 1.25
                    Case Classi.classeC : Fs = 1.25
                    Case Classi.classeD : Fs = 1.35
                    Case Classi.classeE : Fs = 1.25
                End Select

                ' gp_cappav 0 gives fv = -fh/2 and 1 gives +fh/2; any other value leaves fv at 0.
                If gp_cappav = 0 Then
                    gp_fh = 0.5 * Fs * a_gmax
                    gp_fv = -0.5 * gp_fh
                ElseIf gp_cappav = 1 Then
                    gp_fh = 0.5 * Fs * a_gmax
                    gp_fv = 0.5 * gp_fh
                End If

            Case Norma.ntc08

                ' ntc08: a user-entered coefficient takes precedence. Otherwise it is computed
                ' from both site categories, and it is 0 when either category is missing.
                If ntc_khper Then
                    gp_fh = ntc_khute
                ElseIf Not ntc_cattop = Nothing And Not ntc_catsot = Nothing Then
                    gp_fh = NorNTC14gen08.CoeffKhPendiiCap7p11p3p5p2(ntc_cattop, ntc_catsot, ntc_fo, ntc_ag)
                Else
                    gp_fh = 0.0#
                End If
                If gp_cappav = 0 Then
                    gp_fv = -0.5 * gp_fh
                ElseIf gp_cappav = 1 Then
                    gp_fv = 0.5 * gp_fh
                End If
        End Select
    End Sub

#End Region

#Region " Calcolo iCarichi "
    ''' <summary>
    ''' Clips a linearly varying load from pi to pf (intensities qi, qf) to the x range of slice
    ''' base p0s-p1s, returning the clipped ends and intensities. It then keeps the load only where
    ''' it lies on or above the base line, trimming it where it crosses. It returns True when some
    ''' load remains. pi must lie left of pf for the cases below.
    ''' </summary>
    Private Function CalcolaCaricoStriscia(pi As G2dPunto, pf As G2dPunto,
                                           qi As Double, qf As Double,
                                           p0s As G2dPunto, p1s As G2dPunto,
                                           ByRef p0c As G2dPunto, ByRef p1c As G2dPunto,
                                           ByRef q0c As Double, ByRef q1c As Double) As Boolean
        Dim ints1, ints2 As G2dPunto

        ' The outputs start as the full load with zero intensity, so a later case only has to
        ' overwrite what it changes.
        p0c = pi
        q0c = 0.0#
        p1c = pf
        q1c = 0.0#
        ' Example for the straddling case below: a load from x = 0 (q = 10) to x = 10 (q = 20)
        ' over a slice from 4 to 6 gives intensities 14 and 16 at the slice edges.
        If pi.x >= p0s.x And pf.x <= p1s.x Then
            'CASO 1. Il carico ricade completamente all'interno della striscia. Assegno il carico.
            q0c = qi
            q1c = qf
        ElseIf pi.x <= p0s.x And pf.x >= p1s.x Then
            'Caso 6. Il carico interseca entrambe i montanti della striscia.
            p0c.y = pi.y + (p0s.x - pi.x) * (pf.y - pi.y) / (pf.x - pi.x)
            ' Both edges are cut, and position and intensity are interpolated along the load line.
            p0c.x = p0s.x
            q0c = qi + (p0s.x - pi.x) * (qf - qi) / (pf.x - pi.x)
            p1c.y = pi.y + (p1s.x - pi.x) * (pf.y - pi.y) / (pf.x - pi.x)
            p1c.x = p1s.x
            q1c = qi + (p1s.x - pi.x) * (qf - qi) / (pf.x - pi.x)
        ElseIf pi.x <= p0s.x And pf.x > p0s.x And pf.x <= p1s.x Then
            'Caso 2. Il carico interseca il montante sinistro della striscia.
            p0c.y = pi.y + (p0s.x - pi.x) * (pf.y - pi.y) / (pf.x - pi.x)
            ' Only the left edge is cut; the right end keeps qf.
            p0c.x = p0s.x
            q0c = qi + (p0s.x - pi.x) * (qf - qi) / (pf.x - pi.x)
            q1c = qf
        ElseIf pi.x > p0s.x And pi.x < p1s.x And pf.x >= p1s.x Then
            'Caso 3. Il carico interseca il montante destro della striscia
            q0c = qi
            p1c.y = pi.y + (p1s.x - pi.x) * (pf.y - pi.y) / (pf.x - pi.x)
            p1c.x = p1s.x
            q1c = qi + (p1s.x - pi.x) * (qf - qi) / (pf.x - pi.x)
        Else
            'In tutti gli altri casi il carico non ricade sulla striscia
            p0c = p0s
            ' A load outside the slice collapses to a point with zero intensity, and the test
            ' below then returns False.
            p1c = p0s
            q0c = 0.0#
            q1c = 0.0#
        End If

        Dim cartiel0, cartiel1 As Double
        'Bisogna comunque verificare che il carico non ricada tutto ALL'ESTERNO della striscia
        '
        Dim afgo As Boolean
        ' Loads with both intensities at or below 1e-6 are treated as absent.
        If Math.Abs(q0c) > 0.000001 Or Math.Abs(q1c) > 0.000001 Then
            'Quote della base della striscia in corrispondenza degli estremi del carico
            cartiel0 = p0s.y + (p0c.x - p0s.x) * (p1s.y - p0s.y) / (p1s.x - p0s.x)
            ' cartiel0 and cartiel1 are the heights of the base line at the x of each load end, by
            ' linear interpolation across the slice.
            cartiel1 = p0s.y + (p1c.x - p0s.x) * (p1s.y - p0s.y) / (p1s.x - p0s.x)
            afgo = False
            ' The load is entirely on or above the base, so it is kept as clipped.
            If p0c.y >= cartiel0 And p1c.y >= cartiel1 Then
                'caso 4. Il carico è interamente al di sopra della base della striscia
                afgo = True
            ElseIf p0c.y < cartiel0 And p1c.y > cartiel1 Then
                'Caso 5. Il carico interseca la base della striscia a sinistra
                If G2d.IntersecaSegmenti(p0s, p1s, p0c, p1c, ints1, ints2) = 1 Then
                    ' The load dips below the base at the left, so the left end moves to the
                    ' crossing and its intensity is re-interpolated from the original ends.
                    p0c = ints1
                    q0c = qi + (p0c.x - pi.x) * (qf - qi) / (pf.x - pi.x)
                End If
                afgo = True
            ElseIf p0c.y > cartiel0 And p1c.y < cartiel1 Then
                'Caso 7. Il carico interseca la base della striscia a destra
                If G2d.IntersecaSegmenti(p0s, p1s, p0c, p1c, ints1, ints2) = 1 Then
                    p1c = ints1
                    q1c = qi + (p1c.x - pi.x) * (qf - qi) / (pf.x - pi.x)
                End If
                afgo = True
            End If
            ' A load lying below the base at both ends, or any unlisted combination, leaves afgo
            ' False.
            Return afgo
        End If
        ' Reached only when both clipped intensities are negligible.
        Return False
    End Function

    'Trova il carico agente sulla striscia
    Public Sub TrovaCarico(p0s As G2dPunto, p1s As G2dPunto,
                           icar As Integer,
                           ByRef qx As Double,
                           ByRef qy As Double,
                           ByRef m As Double)

        ' Computes the horizontal and vertical components, and the moment, of load icar on the
        ' slice whose base is p0s-p1s. The components are multiplied by the load factor for the
        ' load's duration. Inactive loads give zeros.
        Dim gm, modqy, modqx As Double

        qx = 0.0#
        qy = 0.0#
        m = 0.0#

        ' Inactive loads exit with all three outputs at zero.
        If gp_caratt(icar) = False Then Exit Sub

        modqy = 0.0#
        modqx = 0.0#
        ' Type 1 is a distributed load. Its resultant is the clipped trapezoid area, measured
        ' along the load line rather than its horizontal projection.
        If gp_tipcar(icar) = 1 Then
            Dim aftrap As Boolean
            Dim ri, rf As Double
            Dim areadt As Double
            Dim p0c, p1c As G2dPunto

            Dim pi As New G2dPunto(gp_xinizi(icar), gp_yinizi(icar))
            Dim pf As New G2dPunto(gp_xfinal(icar), gp_yfinal(icar))
            p0c = pi
            ri = 0
            p1c = pf
            rf = 0
            aftrap = CalcolaCaricoStriscia(pi, pf, gp_qinizi(icar), gp_qfinal(icar), p0s, p1s, p0c, p1c, ri, rf)
            If aftrap Then
                'Calcola area del trapezio.
                Dim base0 As Double = Math.Sqrt(G2d.DistanzaPuntoPunto2(p0c, p1c))
                ' Example: intensities 14 and 16 over a clipped length of 2 give 0.5*(14+16)*2 =
                ' 30.
                areadt = 0.5 * (ri + rf) * base0
                modqy = areadt
            End If
            modqx = 0.0#
        ElseIf gp_tipcar(icar) = 0 Then
            Dim pc As G2dPunto

            ' Type 0 is a point load at its start point, given to the single slice whose x range
            ' [p0s.x, p1s.x) contains it.
            pc = New G2dPunto(gp_xinizi(icar), gp_yinizi(icar))
            'Il carico concentrato viene attribuito alla striscia
            'attraversata dalla retta verticale che passa per tale punto
            If p0s.x <= pc.x And p1s.x > pc.x Then
                ' ycc is the base height under the load. A load below the slice base is ignored.
                Dim ycc As Double = p0s.y + (pc.x - p0s.x) * (p1s.y - p0s.y) / (p1s.x - p0s.x)

                If pc.y >= ycc Then
                    modqy = gp_qinizi(icar)
                    ' modqx here is the moment of the load about the slice's mid x, not a force.
                    modqx = gp_qinizi(icar) * (pc.x - 0.5 * (p0s.x + p1s.x))
                End If
            End If
        End If

        'Assegna il carico tenendo conto del grado di sicurezza da assegnarsi al carico
        gm = GammaCarico(gp_durcar(icar))

        'Assegna il carico tenendo conto della direzione
        If gp_dircar(icar) = DirezCarico.verticale Then
            ' A vertical load adds to qy; a horizontal one puts the same magnitude into qx.
            qy += modqy * gm
            qx += 0.0#
        ElseIf gp_dircar(icar) = DirezCarico.orizzontale Then
            qx += modqy * gm
        ElseIf gp_dircar(icar) = DirezCarico.inclinato Then
            Dim ang, qytmp, qxtmp As Double
            ' An inclined load is split with sin for the vertical and cos for the horizontal
            ' component. Example: 10 at 60 degrees gives qy = 8.66 and qx = 5.
            ang = gp_inccar(icar) * Math.PI / 180.0#
            qytmp = modqy * Math.Sin(ang)
            qy += qytmp * gm
            qxtmp = modqy * Math.Cos(ang)
            qx += qxtmp * gm
        ElseIf gp_dircar(icar) = DirezCarico.normale Then
            Dim ang, qytmp, qxtmp As Double
            ' A load normal to its own line: a vertical load line gives a purely horizontal load.
            If Math.Abs(gp_xfinal(icar) - gp_xinizi(icar)) <= 0.000001 Then
                qx += modqy * gm
            Else
                ang = Math.Atan((gp_yfinal(icar) - gp_yinizi(icar)) / (gp_xfinal(icar) - gp_xinizi(icar)))
                ' The normal direction is the slope angle of the load line plus 90 degrees.
                ang += 0.5 * Math.PI
                qytmp = modqy * Math.Sin(ang)
                qy += qytmp * gm
                qxtmp = modqy * Math.Cos(ang)
                qx += qxtmp * gm
            End If
        End If
        ' Only point loads produce a moment, since distributed loads keep modqx at 0.
        m += modqx * gm
    End Sub
#End Region

#Region " Calcolo contributo dei Tiranti "

    ''' <summary>
    ''' Finds where anchor itir crosses the base of slice istr. It records the crossing point, the
    ''' fraction of the anchor's bond length lying beyond the slip surface (gp_tirper), and the
    ''' angle gp_tirtet between the anchor and the base normal. Without a crossing, the fraction and
    ''' the angle are zero.
    ''' </summary>
    Public Sub CalcolaDatiTirante(ByVal istr As Integer,
                                  ByVal alfa As Double,
                                  ByVal itir As Integer,
                                  p0 As G2dPunto, p1 As G2dPunto)
        Dim angrad As Double
        Dim p2, pint As G2dPunto
        Dim ia As Integer
        Dim x0, y0 As Double

        'Calcolo indici
        ia = gp_puntir(itir)
        ' The anchor starts at its head (gp_xtir, gp_ytir). Its properties come from type ia =
        ' gp_puntir(itir).
        x0 = gp_xtir(itir)
        y0 = gp_ytir(itir)
        angrad = gp_tirinc(ia) * Math.PI / 180.0#

        'Calcolo il punto finale del tirante
        pint = New G2dPunto(x0, y0)
        ' The far end lies at free length plus bond length from the head, opposite to the
        ' inclination direction.
        p2 = New G2dPunto(pint.x - (gp_tirlib(ia) + gp_tirsig(ia)) * Math.Cos(angrad),
              pint.y - (gp_tirlib(ia) + gp_tirsig(ia)) * Math.Sin(angrad))
        Dim xres, xdum As G2dPunto
        ' The crossing is searched between the slice base and the whole anchor segment.
        If G2d.IntersecaSegmenti(p0, p1, pint, p2, xres, xdum) = 1 Then
            gp_tirxint(itir, istr) = xres.x
            gp_tiryint(itir, istr) = xres.y
            ' hint is the anchor length from the far end back to the slip surface, that is the
            ' part beyond the surface.
            Dim hint As Double = Math.Sqrt(G2d.DistanzaPuntoPunto2(p2, xres))
            'esiste il rilascio, calcolo il contributo
            If hint > gp_tirsig(ia) Then
                ' With more than the bond length beyond the surface, the whole bond works.
                ' Example: bond 8 with hint 10 gives 1.0.
                gp_tirper(itir, istr) = 1.0#
            ElseIf gp_tirest(ia) Then
                gp_tirper(itir, istr) = 0.0#
            Else
                ' Otherwise the fraction is proportional, so hint 5 with bond 8 gives 0.625. When
                ' gp_tirest is set, the anchor gives nothing in that case.
                gp_tirper(itir, istr) = hint / gp_tirsig(ia)
            End If
            ' The angle between the anchor and the base normal, both in radians, taken as an
            ' absolute value.
            gp_tirtet(itir, istr) = Math.Abs(Math.PI * 0.5 - alfa - gp_tirinc(ia) * Math.PI / 180.0#)
        Else
            ' Reached only when the anchor does not cross this base, and matches the values
            ' already cleared by the caller.
            gp_tirper(itir, istr) = 0.0#
            gp_tirtet(itir, istr) = 0.0#
        End If
    End Sub

    ''' <summary>
    ''' Sums the anchor contributions to one slice for the equation chosen by tip_eq: 1 Fellenius, 2
    ''' horizontal forces, 3 moments about (cx, cy). Each anchor's resistance above gp_tirtir goes
    ''' to the numerator and the gp_tirtir share is subtracted from the denominator. Both are scaled
    ''' by the active fraction, divided by the spacing gp_tirint and divided by the trial factor
    ''' fsprova.
    ''' </summary>
    Public Sub CalcolaContributoTiranti(ByVal fsprova As Double, ByVal istr As Integer, ByVal tip_eq As Integer, ByVal cx As Double, ByVal cy As Double, ByRef deltafsnum As Double, ByRef deltafsden As Double)
        deltafsnum = 0.0#
        deltafsden = 0.0#
        ' With interventions off, both outputs stay zero.
        If gp_attint = False Then Return
        For ind As Integer = 0 To gp_ntir - 1
            ' Per-anchor data (gp_tirper, gp_tirtet, gp_tirxint, gp_tiryint) are indexed by
            ' anchor; resistances come from its type ia.
            Dim ia As Integer = gp_puntir(ind)
            Dim resbulb_tot, restref_tot, rest_tot As Double
            resbulb_tot = ResistenzaBulboTotale(ia)
            restref_tot = ResistenzaTrefoliTotale(ia)
            ' The available capacity is the smaller of the bond resistance and the tendon
            ' resistance.
            rest_tot = Math.Min(resbulb_tot, restref_tot)

            ' Dividing by the spacing gives values per unit width of slope.
            Dim flung As Double = 1.0# / gp_tirint(ia)
            ' Example: capacity 400, gp_tirtir 250, spacing 2.5 and full activation give resbulb =
            ' 60 and resmom = 100.
            Dim resbulb As Double = (rest_tot - gp_tirtir(ia)) * gp_tirper(ind, istr) * flung
            Dim resmom As Double = gp_tirtir(ia) * gp_tirper(ind, istr) * flung

            'tengo conto del grado di sicurezza da assegnarsi alle azioni
            resbulb /= fsprova
            ' Both shares are divided by the trial factor, which is why methods with interventions
            ' must iterate even when their slice terms do not depend on it.
            resmom /= fsprova

            'tengo conto del tipo di equazione
            If tip_eq = 1 Then
                'caso di Fellenius
                Dim te As Double = gp_tirtet(ind, istr)
                ' Fellenius projects both shares with sin of the angle to the base normal, that is
                ' along the base.
                deltafsnum += resbulb * Math.Sin(te)
                deltafsden -= resmom * Math.Sin(te)
            ElseIf tip_eq = 2 Then
                Dim te As Double = gp_tirinc(ia) * Math.PI / 180.0#
                ' For horizontal equilibrium both shares are projected with cos of the anchor
                ' inclination.
                deltafsnum += resbulb * Math.Cos(te)
                deltafsden -= resmom * Math.Cos(te)
            ElseIf tip_eq = 3 Then
                Dim te As Double = gp_tirinc(ia) * Math.PI / 180.0#
                ' Moment arms about (cx, cy): hb is horizontal and kb vertical, from the crossing
                ' point. Each force component takes the arm across it.
                Dim hb As Double = cx - gp_tirxint(ind, istr)
                Dim kb As Double = cy - gp_tiryint(ind, istr)
                deltafsnum = deltafsnum + resbulb * Math.Cos(te) * kb - resbulb * Math.Sin(te) * hb
                deltafsden = deltafsden - resmom * Math.Cos(te) * kb + resmom * Math.Sin(te) * hb
            End If
        Next
    End Sub

    'Resistenza a pullout bulbo di terreno nel metodo di Bustamante e Doix
    Public Function ResistenzaBulboTotale(ByVal tipotir As Integer) As Double
        ' Computes the grout-body pullout resistance of anchor type tipotir with Bustamante-Doix:
        ' pi times the mean of the two values from BustDoixAlpha times gp_tirdia, times the bond
        ' length, times the unit skin friction qs. The result is divided by the anchor partial
        ' factor.
        Dim diam, dint, dest As Double
        Dim terz, qs, rest As Double
        ' BustDoixAlpha receives the soil type and the injection type and returns the two values
        ' averaged below.
        Geo.BustDoixAlpha(gp_tirter(tipotir), gp_tirini(tipotir), dint, dest, Nothing, Nothing)
        diam = (dint + dest) / 2.0#
        Dim pl As Double = 0.0#
        ' When gp_tir_sptpl is 0, the limit pressure is converted from the SPT value; otherwise
        ' the stored pressure is used.
        If gp_tir_sptpl(tipotir) = 0 Then
            pl = Geo.BustDoixConvertiNsptInPl(gp_tirter(tipotir), gp_tirspt(tipotir))
        Else
            pl = gp_tirpl(tipotir)
        End If

        qs = Geo.BustDoixQs(gp_tirter(tipotir), pl, gp_tirini(tipotir))
        ' qs is returned in MPa and converted to kPa, so that with lengths in m the product is in kN.
        qs = UMis.ConvertiPressione(qs, UMis.UnitaPressione.MPa, UMis.UnitaPressione.kPa)
        ' Example: mean 1.2, gp_tirdia 0.15, bond 8 and qs 100 give pi*1.2*0.15*8*100, about 452
        ' before the partial factor.
        rest = Math.PI * diam * gp_tirdia(tipotir) * gp_tirsig(tipotir) * qs
        terz = GammaTirante()
        rest /= terz
        Return rest
    End Function

    'Resistenza a trefolopullout
    Public Function ResistenzaTrefoliTotale(ByVal tipotir As Integer) As Double
        ' Tendon resistance is the product of gp_tirtes and gp_tirare, with no partial factor
        ' applied here.
        Return (gp_tirtes(tipotir) * gp_tirare(tipotir))
    End Function

    'Verifica del tirante
    Public Sub VerificaTirante(ByVal ind As Integer, ByRef tiro As Boolean, ByRef sfil As Boolean, ByRef res_sfil As Double, ByRef res_tref As Double)
        ' Checks anchor type ind: tiro is set when gp_tirtir reaches the tendon resistance, sfil
        ' when it reaches the bond resistance. Both resistances are also returned.
        Dim cs As Double
        tiro = False
        sfil = False
        res_tref = ResistenzaTrefoliTotale(ind)
        ' A ratio of 1 or more means the demand reaches the capacity.
        cs = gp_tirtir(ind) / res_tref
        If cs >= 1 Then tiro = True
        res_sfil = ResistenzaBulboTotale(ind)
        cs = gp_tirtir(ind) / res_sfil
        If cs >= 1 Then sfil = True
    End Sub
#End Region

#Region " Calcolo contributo delle Terre Rinforzate "
    ''' <summary>
    ''' A reinforced-earth block is accepted only when all four corners lie within the strata. Its
    ''' height is layer count times spacing, its front face is inclined by gp_terinc and its depth
    ''' is gp_terlun.
    ''' </summary>
    Public Function ControllaTerraRinforzata(ByVal i As Integer) As Boolean
        Dim h0 As Double
        Dim tipoter As Integer
        Dim pbas, pbra, prfb, prfa As G2dPunto

        'Calcolo le coordinate della terra
        tipoter = gp_punter(i)
        ' Example: 6 layers at 0.5 spacing give a height of 3.
        h0 = (gp_ternel(tipoter) * gp_terint(tipoter))
        pbas = New G2dPunto(gp_xter(i), gp_yter(i))
        ' The top front corner moves back by height times tan(inclination) as the face leans.
        pbra = New G2dPunto(pbas.x - h0 * Math.Tan(gp_terinc(tipoter) * Math.PI / 180.0), pbas.y + h0)
        ' The back corners lie gp_terlun to the left of the front ones, at the same heights.
        prfa = New G2dPunto(pbra.x - gp_terlun(tipoter), pbra.y)
        prfb = New G2dPunto(pbas.x - gp_terlun(tipoter), pbas.y)
        'Devo controllare che tutti i punti della terra rinforzata siano interni agli strati
        '
        If PuntoEntroStrati(pbas.x, pbas.y) And PuntoEntroStrati(pbra.x, pbra.y) And PuntoEntroStrati(prfa.x, prfa.y) And PuntoEntroStrati(prfb.x, prfb.y) Then

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' For each layer of reinforced-earth instance iter, finds where the horizontal reinforcement
    ''' crosses the slice base (p2-p3 here). It stores the crossing depth below the mean upper edge
    ''' (p0, p1), the length from the front face to the crossing, and the crossing height. Layers
    ''' that do not cross stay at zero.
    ''' </summary>
    Public Sub CalcolaDatiTerraRinforzata(ByVal istr As Integer, ByVal iter As Integer, p0 As G2dPunto, p1 As G2dPunto, p2 As G2dPunto, p3 As G2dPunto)
        Dim inc, h0, x0, y0 As Double
        Dim tipoter As Integer

        tipoter = gp_punter(iter)
        x0 = gp_xter(iter)
        y0 = gp_yter(iter)
        inc = gp_terinc(tipoter) * Math.PI / 180.0#

        Dim xres, xdum As G2dPunto
        ' Layer ind_i lies ind_i spacings above the base point, so layer 0 is at the base.
        For ind_i As Integer = 0 To gp_ternel(tipoter) - 1
            h0 = ind_i * gp_terint(tipoter)

            'Calcolo i punti estremi del rinforzo
            Dim pbas, prfa As G2dPunto
            ' The front end shifts back by h0*tan(inclination), like the face; the reinforcement
            ' runs gp_terlun to the left.
            pbas = New G2dPunto(x0 - h0 * Math.Tan(inc), y0 + h0)
            prfa = New G2dPunto(pbas.x - gp_terlun(tipoter), pbas.y)
            ' Values are cleared per layer so that a non-crossing layer contributes nothing.
            gp_terapp(ind_i, iter, istr) = 0
            gp_terlint(ind_i, iter, istr) = 0
            gp_teryint(ind_i, iter, istr) = 0
            'Calcolo la geometria per ogni riquadro
            If G2d.IntersecaSegmenti(p2, p3, pbas, prfa, xres, xdum) = 1 Then
                ' Depth below the mean upper edge, never negative. ResistenzaTerraRinforzata uses
                ' it for the vertical stress.
                gp_terapp(ind_i, iter, istr) = Math.Max(0.0#, 0.5 * (p0.y + p1.y) - xres.y)
                ' Horizontal length from the front face back to the slip surface, never negative.
                gp_terlint(ind_i, iter, istr) = Math.Max(0.0#, (pbas.x - xres.x))
                ' The crossing height is used as the lever arm in the moment equation.
                gp_teryint(ind_i, iter, istr) = xres.y
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sums the pullout contributions of every reinforced-earth layer crossing this slice, divided
    ''' by the trial factor and projected for tip_eq: 1 Fellenius with cos(alpha), 2 horizontal
    ''' force as is, 3 moment about height cy.
    ''' </summary>
    Public Sub CalcolaContributoTerreRinforzate(ByVal fsprova As Double, ByVal istr As Integer, ByVal tip_eq As Integer, ByVal cy As Double, ByRef deltafsnum As Double)
        deltafsnum = 0.0#
        If gp_attint = False Then Exit Sub
        For i As Integer = 0 To gp_nter - 1
            ' iter here is the type gp_punter(i): it gives the layer count and the resistance
            ' data, while the geometry arrays are indexed by instance i.
            Dim iter As Integer = gp_punter(i)
            For ind_i As Integer = 0 To gp_ternel(iter) - 1
                ' Layers that do not cross have lint = 0, so their resistance is 0.
                Dim resbulb As Double = ResistenzaTerraRinforzata(iter, ind_i, gp_terlint(ind_i, i, istr), gp_terapp(ind_i, i, istr))
                'tengo conto del grado di sicurezza da assegnarsi alle azioni
                resbulb /= fsprova
                If tip_eq = 1 Then
                    Dim te As Double = gp_alfast(istr)
                    deltafsnum += resbulb * Math.Cos(te)
                ElseIf tip_eq = 2 Then
                    deltafsnum += resbulb
                ElseIf tip_eq = 3 Then
                    ' The moment arm is the vertical distance from cy to the layer's crossing
                    ' height.
                    Dim hb As Double = cy - gp_teryint(ind_i, i, istr)
                    deltafsnum += resbulb * (hb)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Resistance of one reinforcement layer: the smaller of its pullout and tensile resistances.
    ''' It is 0 when the crossing length is zero or reaches the full length.
    ''' </summary>
    Public Function ResistenzaTerraRinforzata(ByVal tipoter As Integer, ByVal irnf As Integer, ByVal lint As Double, ByVal zrin As Double) As Double
        ' A layer that does not cross, or lies entirely in front of the surface, resists nothing.
        If lint <= 0.0# OrElse lint >= gp_terlun(tipoter) Then Return 0.0#

        Dim feto, hval, ang, fci, terz, tert, result, presult, gm, gd As Double
        'La resistenza a sfilamento è funzione della tensione verticale agente sul rinforzo
        Dim l0t As Double

        ' l0t is the part beyond the slip surface, the anchored length.
        l0t = gp_terlun(tipoter) - lint
        ' The length in front of the surface is lengthened by gp_terris before the two sides are
        ' compared.
        lint += gp_terris(tipoter)
        ' Pullout works on the shorter side. Example: length 6, lint 2 and gp_terris 0.5 give l0t
        ' = 4 and lint = 2.5, so feto = 2.5.
        feto = Math.Min(lint, l0t)
        gm = GammaCarico(DurataCarico.permanente)
        gd = GammaGamma()

        ' Vertical stress: depth times unit weight times the permanent-load factor, divided by the
        ' unit-weight factor.
        hval = zrin * gp_terpes(tipoter) * gm / gd

        'La tangente dell'angolo di attrito viene divisa per gammafi
        ang = gp_terang(tipoter) * Math.PI / 180.0#  'in radianti
        ' Design friction angle: atan(tan(phi)/GammaFi). Example: 30 degrees with GammaFi 1.25
        ' gives about 24.8 degrees.
        ang = Math.Atan(Math.Tan(ang) / GammaFi())

        ' Pullout over both faces (factor 2) with the coefficients gp_tercpo and gp_teralf.
        presult = 2 * gp_tercpo(tipoter) * gp_teralf(tipoter) * Math.Tan(ang) * hval * feto

        terz = GammaTerraRinforzataPo()
        tert = GammaTerraRinforzataRt()
        presult /= terz
        ' Tensile resistance is gp_tertra divided by gp_terftr, then by the tensile partial
        ' factor.
        fci = (gp_tertra(tipoter) / gp_terftr(tipoter))

        fci /= tert
        result = Math.Min(presult, fci)

        Return result
    End Function

    ''' <summary>
    ''' Fills a GeoStabilitaTerraRinforzata model for reinforced-earth type tipoter. The strengths
    ''' and unit weights are factored by the current code; the fixed factors 100 and 10000 rescale
    ''' the stored quantities into the model's inputs.
    ''' </summary>
    Public Function ModelloTerraRinforzata(tipoter As Integer) As GeoStabilitaTerraRinforzata
        Dim gs As New GeoStabilitaTerraRinforzata
        gs.Opera.H0 = 0.0#
        gs.Opera.Hn = 0.0#
        gs.Opera.Ip = gp_terinc(tipoter)
        gs.Opera.Ir = 0
        ' Lengths and layer spacings are multiplied by 100, and each layer is added as a compacted
        ' stratum of that spacing.
        gs.Opera.L = gp_terlun(tipoter) * 100.0#
        For nstr As Integer = 0 To gp_ternel(tipoter) - 1
            Dim nstr_tir As New GeoStabilitaTerraRinforzata.DatiStratoCompattato(gp_terint(tipoter) * 100.0#)
            gs.Opera.AggiungiStrato(nstr_tir)
        Next
        'Terra Rinforzata
        gs.Q = (gp_teqvc(tipoter) * GammaCarico(gp_teqdc(tipoter))) / 100.0#
        ' Tensile strength is gp_tertra/gp_terftr, without the tensile partial factor used in
        ' ResistenzaTerraRinforzata.
        gs.Rinforzo.Rt = gp_tertra(tipoter) / gp_terftr(tipoter)
        gs.Rinforzo.Cds = gp_tercds(tipoter)
        gs.Rinforzo.Cpo = gp_tercpo(tipoter)

        ' Cohesion is divided by GammaCoe before rescaling; the same pattern repeats for the
        ' retained and foundation soils.
        gs.TerrenoRinforzato.Coe = (gp_tercoe(tipoter) / GammaCoe()) / 100.0#

        ' Friction angles go to radians, are reduced as atan(tan/GammaFi), and come back in
        ' degrees.
        Dim fi As Double
        fi = gp_terang(tipoter)
        fi *= Math.PI / 180.0#
        fi = Math.Atan(Math.Tan(fi) / GammaFi())
        fi *= 180.0# / Math.PI
        gs.TerrenoRinforzato.Fi = fi
        ' Dry and saturated unit weights both receive the same factored value.
        gs.TerrenoRinforzato.Gd = (gp_terpes(tipoter) * (GammaCarico(durcar:=DurataCarico.permanente) / GammaGamma())) / 10000.0#
        gs.TerrenoRinforzato.Gt = (gp_terpes(tipoter) * (GammaCarico(durcar:=DurataCarico.permanente) / GammaGamma())) / 10000.0#

        'Terreno Sostenuto
        gs.TerrenoSostenuto.Coe = (gp_tescoe(tipoter) / GammaCoe()) / 100.0#
        fi = gp_tesang(tipoter)
        fi *= Math.PI / 180.0#
        fi = Math.Atan(Math.Tan(fi) / GammaFi())
        fi *= 180.0# / Math.PI
        gs.TerrenoSostenuto.Fi = fi
        gs.TerrenoSostenuto.Gd = (gp_tespes(tipoter) * (GammaCarico(DurataCarico.permanente) / GammaGamma())) / 10000.0#
        gs.TerrenoSostenuto.Gt = (gp_tespes(tipoter) * (GammaCarico(DurataCarico.permanente) / GammaGamma())) / 10000.0#
        'Terreno di fondazione
        gs.TerrenoFondazione.Coe = (gp_tefcoe(tipoter) / GammaCoe()) / 100.0#
        fi = gp_tefang(tipoter)
        fi *= Math.PI / 180.0#
        fi = Math.Atan(Math.Tan(fi) / GammaFi())
        fi *= 180.0# / Math.PI
        gs.TerrenoFondazione.Fi = fi
        gs.TerrenoFondazione.Gd = (gp_tefpes(tipoter) * (GammaCarico(DurataCarico.permanente) / GammaGamma())) / 10000.0#
        gs.TerrenoFondazione.Gt = (gp_tefpes(tipoter) * (GammaCarico(DurataCarico.permanente) / GammaGamma())) / 10000.0#

        Return gs
    End Function
#End Region

#Region " Calcolo contributo dei Muri "

    'Controlla che la porzione terreno compresa tra il muro di sostegno e il muro di valle
    'sia interna alla forma del suolo
    Public Function ControllaMuro(ByVal imur As Integer) As Boolean
        ' Accepts wall imurs whose base point and back point lie within the strata while the
        ' valley-side point psotval lies outside.
        Dim pbase, pmont, psotval, pbassotval As G2dPunto
        pbase = New G2dPunto(gp_xmur(imur), gp_ymur(imur))
        pmont = New G2dPunto(gp_xmur(imur) - gp_murbas(gp_punmur(imur)), gp_ymur(imur))
        ' pbassotval is built here but does not enter the test.
        pbassotval = New G2dPunto(pmont.x, gp_ymur(imur) + gp_suoalt(gp_punmur(imur)) + gp_muralt(gp_punmur(imur)))
        ' psotval lies in front of the wall by gp_suoval plus height times tan(gp_murval), at half
        ' the combined height.
        psotval = New G2dPunto(pbase.x - gp_suoval(gp_punmur(imur)) - gp_muralt(gp_punmur(imur)) * Math.Tan(gp_murval(gp_punmur(imur)) * Math.PI / 180.0#),
                               gp_ymur(imur) + (gp_suoalt(gp_punmur(imur)) + gp_muralt(gp_punmur(imur))) / 2.0)
        If PuntoEntroStrati(pbase.x, pbase.y) And
            PuntoEntroStrati(pmont.x, pmont.y) And
            Not PuntoEntroStrati(psotval.x, psotval.y) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Vertical surcharge of wall imur on the slice with base p0s-p1s. Along x, the block is split
    ''' into five trapezoidal pieces, each clipped to the slice with CalcolaCaricoStriscia. Their
    ''' areas are added and multiplied by the permanent-load factor. Walls failing ControllaMuro
    ''' give 0.
    ''' </summary>
    Public Sub TrovaSovraccaricoMuro(p0s As G2dPunto, p1s As G2dPunto, ByVal imur As Integer, ByRef qy As Double)
        Dim gm As Double
        ' qy is cleared before the validity check, so an invalid wall returns 0.
        qy = 0.0#
        'Trova il sovraccarico dei muri
        If ControllaMuro(imur) = False Then Exit Sub

        'Sommo i carichi trapezoidali dei tratti del muro che ricadono sulla striscia
        Dim p0c, p1c As G2dPunto
        ' modqy accumulates the clipped areas of all pieces.
        Dim modqy As Double = 0.0#
        Dim ri, rf, y0b, y1b, y2b, y3b As Double
        Dim xri, yri As Double
        Dim q0c, q1c As Double
        Dim pmont, pbas, psotmon, pbasmon, pbasval, psotval As G2dPunto
        ' All corner points lie at the wall's base height, so the base check in
        ' CalcolaCaricoStriscia is made at that level.
        xri = gp_xmur(imur)
        yri = gp_ymur(imur)
        ' From left to right the points are pmont, psotmon, pbasmon, pbasval, psotval, pbas.
        pmont = New G2dPunto(xri - gp_murbas(gp_punmur(imur)), yri)
        pbas = New G2dPunto(xri, yri)
        psotmon = New G2dPunto(pmont.x + gp_suomon(gp_punmur(imur)), yri)
        pbasmon = New G2dPunto(psotmon.x + gp_muralt(gp_punmur(imur)) * Math.Tan(gp_murmon(gp_punmur(imur)) * Math.PI / 180.0#), yri)
        pbasval = New G2dPunto(pbas.x - gp_suoval(gp_punmur(imur)) - gp_muralt(gp_punmur(imur)) * Math.Tan(gp_murval(gp_punmur(imur)) * Math.PI / 180.0#), yri)
        psotval = New G2dPunto(pbas.x - gp_suoval(gp_punmur(imur)), yri)
        ' ri is the soil-only intensity (gp_suoalt times gp_murpes); y0b adds the wall height.
        ri = gp_suoalt(gp_punmur(imur)) * gp_murpes(gp_punmur(imur))
        rf = ri
        ' The profile is: ri flat, rising to y0b, y0b flat, falling to ri, ri flat.
        y0b = (gp_suoalt(gp_punmur(imur)) + gp_muralt(gp_punmur(imur))) * gp_murpes(gp_punmur(imur))
        y1b = y0b
        y2b = ri
        y3b = ri

        ' Pieces narrower than 1e-6 are skipped.
        If psotmon.x - pmont.x > 0.000001 Then
            Dim aftrap As Boolean = CalcolaCaricoStriscia(pmont, psotmon, ri, rf, p0s, p1s, p0c, p1c, q0c, q1c)
            If aftrap Then
                ' The area uses the clipped horizontal width times the mean intensity. Example: 20
                ' and 30 over 1.5 give 37.5.
                modqy += 0.5 * (q0c + q1c) * (p1c.x - p0c.x)
            End If
        End If
        If pbasmon.x - psotmon.x > 0.000001 Then
            Dim aftrap As Boolean = CalcolaCaricoStriscia(psotmon, pbasmon, rf, y0b, p0s, p1s, p0c, p1c, q0c, q1c)
            If aftrap Then
                modqy += 0.5 * (q0c + q1c) * (p1c.x - p0c.x)
            End If
        End If
        If pbasval.x - pbasmon.x > 0.000001 Then
            Dim aftrap As Boolean = CalcolaCaricoStriscia(pbasmon, pbasval, y0b, y1b, p0s, p1s, p0c, p1c, q0c, q1c)
            If aftrap Then
                modqy += 0.5 * (q0c + q1c) * (p1c.x - p0c.x)
            End If
        End If
        If psotval.x - pbasval.x > 0.000001 Then
            Dim aftrap As Boolean = CalcolaCaricoStriscia(pbasval, psotval, y1b, y2b, p0s, p1s, p0c, p1c, q0c, q1c)
            If aftrap Then
                modqy += 0.5 * (q0c + q1c) * (p1c.x - p0c.x)
            End If
        End If
        If pbas.x - psotval.x > 0.000001 Then
            Dim aftrap As Boolean = CalcolaCaricoStriscia(psotval, pbas, y2b, y3b, p0s, p1s, p0c, p1c, q0c, q1c)
            If aftrap Then
                modqy += 0.5 * (q0c + q1c) * (p1c.x - p0c.x)
            End If
        End If
        ' The summed surcharge is multiplied by the permanent-load factor, like the slice weights.
        gm = GammaCarico(DurataCarico.permanente)
        qy = modqy * gm
    End Sub

    ''' <summary>
    ''' Active thrust on segment p0m-p1m for slice istr and wall type tipomur, using Coulomb's Ka,
    ''' soil unit weights and the water table. It returns the thrust and sets svref (vertical stress
    ''' at the bottom) and hwref (water height). sv and hw are the stress and water height applied
    ''' at the top.
    ''' </summary>
    Public Function SpintaAttiva(p0m As G2dPunto, p1m As G2dPunto, istr As Integer, tipomur As Integer,
                                 sv As Double, ByRef svref As Double,
                                 hw As Double, ByRef hwref As Double) As Double
        Dim ka, spin_terr As Double

        ' Ka falls back to 1.0 when the friction angle of the slice is not positive.
        ka = 1.0#
        If gp_angatt(istr) > 0 Then
            Try
                ka = Geo.KaCoulomb(gp_angatt(istr), gp_murinc(tipomur), gp_muratt(tipomur), 0)
            Catch ex As Exception
                ' If KaCoulomb throws, Ka = 1 is used. The warning appears once until
                ' CancellaRisultati clears ka_test.
                ka = 1.0#
                If Not ka_test Then
                    MessageBox.Show("I dati sono compatibili per il calcolo di Ka con" & vbNewLine &
                                    " il metodo di Coulomb, è stato posto Ka = 1.0", g_dp.TitoloProg, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ka_test = True
                End If
            End Try
        End If
        ' h0 is the vertical height of the segment, taken as p1m above p0m.
        Dim h0 As Double = p1m.y - p0m.y
        If PuntoEntroFalda(p0m, 0.01) And PuntoEntroFalda(p1m, 0.01) Then
            'Tutto in falda
            svref = h0 * (gp_pessat(istr) - 9.81)
            ' Fully below water: submerged weight (gp_pessat - 9.81) with Ka, plus water pressure
            ' 9.81*hw.
            hwref = h0
            ' Example: h0 = 2, gp_pessat 20, sv = 0, hw = 0, Ka = 0.33 give 0.33*(1*10.19)*2,
            ' about 6.7.
            spin_terr = (ka * (h0 / 2.0 * (gp_pessat(istr) - 9.81) + sv) + 9.81 * hw) * h0
        ElseIf Not PuntoEntroFalda(p0m, 0.01) And Not PuntoEntroFalda(p1m, 0.01) Then
            'Tutto fuori falda, lavora solo col terreno
            svref = h0 * gp_pessec(istr)
            ' Fully dry: dry unit weight only, with no water term, and hwref is left unchanged.
            ' Example: h0 = 3, gp_pessec 18, sv 10, Ka 1/3 give (27+10)*3/3 = 37.
            spin_terr = (h0 / 2 * gp_pessec(istr) + sv) * h0 * ka
        ElseIf PuntoEntroFalda(p0m, 0.01) And Not PuntoEntroFalda(p1m, 0.01) Then
            'Passaggio tra in falda e fuori falda
            Dim pa, pb As G2dPunto
            Dim h0f, h1f As Double
            Dim spinta_h2o, spinta_suolo As Double
            Dim Inters, dum As G2dPunto

            ' The water polyline is closed as in CalcolaPressIdrostatica before it is searched.
            gp_xfalda(gp_npfalda) = gp_xfalda(0)
            gp_yfalda(gp_npfalda) = gp_yfalda(0)
            For i As Integer = 0 To gp_npfalda - 1
                'Intersecare il tutto con la spezzata della superficie di falda
                pa = New G2dPunto(gp_xfalda(i), gp_yfalda(i))
                pb = New G2dPunto(gp_xfalda(i + 1), gp_yfalda(i + 1))
                ' The first water segment crossing p0m-p1m splits the height into a submerged
                ' lower part h0f and a dry upper part h1f.
                If (G2d.IntersecaSegmenti(p0m, p1m, pa, pb, Inters, dum) = 1) Then
                    h0f = Inters.y - p0m.y
                    h1f = p1m.y - Inters.y
                    hwref = h0f
                    ' svref is the overburden at the bottom: dry on top and submerged below.
                    svref = h1f * (gp_pessec(istr)) + h0f * (gp_pessat(istr) - 9.81)

                    spinta_h2o = (ka * (h0f / 2.0 * (gp_pessat(istr) - 9.81) + sv) + 9.81 * hw) * h0f
                    spinta_suolo = (h1f / 2.0 * gp_pessec(istr) + sv) * h1f * ka

                    spin_terr = spinta_h2o + spinta_suolo
                    Exit For
                End If
            Next
        End If
        ' When only the upper point is in water, no branch runs and 0 is returned with the outputs
        ' unchanged.
        Return spin_terr
    End Function
#End Region

#Region " Calcolo contributo dei Pali "
    ''' <summary>
    ''' For pile ipal and slice istr, records the depth of the pile head below the mean upper edge
    ''' (p0, p1) and, when the vertical through the head crosses the base (p2-p3) within the pile
    ''' length, the length above the slip surface and the crossing height.
    ''' </summary>
    Public Sub CalcolaDatiPalo(ByVal istr As Integer, ByVal ipal As Integer, p0 As G2dPunto, p1 As G2dPunto, p2 As G2dPunto, p3 As G2dPunto)
        Dim p4, xres As G2dPunto
        Dim path0 As Integer
        Dim alt As Double

        gp_palapp(ipal, istr) = 0
        gp_palalt(ipal, istr) = 0
        gp_palyint(ipal, istr) = 0
        ' path0 is the pile type, which supplies the pile length gp_pallun.
        path0 = gp_punpal(ipal)
        p4 = New G2dPunto(gp_xpal(ipal), gp_ypal(ipal))
        ' The pile is taken as vertical, so the crossing uses a vertical line through its head.
        If G2d.IntersecaSegmentoRetta(p2, p3, p4, G2dVettore.VersoreJy, xres) = 1 Then
            ' Head depth, never negative; it sets the vertical stress for the lateral-resistance
            ' model.
            gp_palapp(ipal, istr) = Math.Max(0.0#, 0.5 * (p0.y + p1.y) - p4.y)
            ' alt is the pile length between head and slip surface.
            alt = p4.y - xres.y
            ' A pile that ends above the surface, or has its head below the surface, keeps zero
            ' length and therefore no resistance.
            If alt > 0 AndAlso alt < gp_pallun(path0) Then
                gp_palalt(ipal, istr) = alt
                gp_palyint(ipal, istr) = xres.y
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums the lateral resistances of all piles for this slice, divided by the trial factor and
    ''' projected for tip_eq: 1 Fellenius with cos(alpha), 2 horizontal force, 3 moment about height
    ''' cy.
    ''' </summary>
    Public Sub CalcolaContributoPali(ByVal fsprova As Double, ByVal istr As Integer, ByVal tip_eq As Integer, ByVal cy As Double, ByRef deltafsnum As Double)
        deltafsnum = 0.0#
        If gp_attint = False Then Exit Sub
        For i As Integer = 0 To gp_npal - 1
            ' The type gp_punpal(i) supplies the resistance data; the geometry arrays are indexed
            ' by pile i.
            Dim ipal As Integer = gp_punpal(i)
            ' Resistance from the length above the surface and the head depth; piles that do not
            ' cross give 0.
            Dim resbulb As Double = ResistenzaPaloAltezza(ipal, gp_palalt(i, istr), gp_palapp(i, istr))

            'tengo conto del grado di sicurezza da assegnarsi alle azioni
            resbulb /= fsprova

            'tengo conto del tipo di equazione
            If tip_eq = 1 Then
                'Caso di Fellenius
                Dim te As Double = gp_alfast(istr)
                ' The Fellenius projection uses the base inclination of the slice.
                deltafsnum += resbulb * Math.Cos(te)
            ElseIf tip_eq = 2 Then
                'Caso di equilibrio delle forze
                deltafsnum += resbulb
            ElseIf tip_eq = 3 Then
                'Caso di equilibrio dei momenti
                Dim he As Double = cy - gp_palyint(i, istr)
                deltafsnum += resbulb * (he)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lateral pile resistance with Ito-Matsui. Pressures are computed at the head (depth ztp), at
    ''' the slip surface (ztp+hp) and at the toe (ztp+length), and integrated over the part above
    ''' and the part below the surface. The smaller of the two resultants governs. Both shear and
    ''' moment are divided by the pile factor times the spacing.
    ''' </summary>
    Public Sub ResistenzaPaloAltezzaGeo(ByVal tipopal As Integer, ByVal hp As Double, ByVal ztp As Double, ByRef tag_z As Double, ByRef mom_z As Double)
        Dim hval, hort, ang, coe, rst, aprz, astd, tmp1, tmp2, tmp3, tmp4 As Double
        Dim tagl, tagr, momr, momr2, gpl, gm, gd As Double

        tag_z = 0.0#
        mom_z = 0.0#
        '
        If hp <= 0 Then Exit Sub
        ' A pile with nothing above or nothing below the surface has no resistance.
        If hp >= gp_pallun(tipopal) Then Exit Sub

        ' rst is the spacing and astd the clear gap, spacing minus diameter.
        rst = gp_palint(tipopal)
        astd = (gp_palint(tipopal) - gp_paldia(tipopal))
        ' Without a clear gap between piles the model does not apply, and 0 is returned.
        If astd <= 0 Then Exit Sub
        ang = gp_palatt(tipopal) * Math.PI / 180.0#
        ' Design friction angle: atan(tan(phi)/GammaFi).
        ang = Math.Atan(Math.Tan(ang) / GammaFi())

        ' Cohesion (kg/cm2) and vertical stresses (kPa) go to MPa for ItoMatsuiPz, and its results (MPa x m)
        ' come back as kN per metre of pile; gpl also spreads them over the spacing (kN per metre of slope).
        coe = UMis.ConvertiPressione(gp_palcoe(tipopal), UMis.UnitaPressione.Kgcmq, UMis.UnitaPressione.MPa)

        ' Cohesion is divided by its partial factor after conversion.
        coe /= GammaCoe()
        gm = GammaCarico(DurataCarico.permanente)
        gd = GammaGamma()
        ' Vertical stresses at the head, at the slip surface and at the toe, each depth times unit
        ' weight times gm/gd.
        hval = (ztp * gp_palpes(tipopal) * gm) / gd
        hval = UMis.ConvertiPressione(hval, UMis.UnitaPressione.kPa, UMis.UnitaPressione.MPa)
        hort = ((ztp + hp) * gp_palpes(tipopal) * gm) / gd
        hort = UMis.ConvertiPressione(hort, UMis.UnitaPressione.kPa, UMis.UnitaPressione.MPa)
        aprz = ((ztp + gp_pallun(tipopal)) * gp_palpes(tipopal) * gm) / gd
        aprz = UMis.ConvertiPressione(aprz, UMis.UnitaPressione.kPa, UMis.UnitaPressione.MPa)
        '
        tag_z = Geo.ItoMatsuiPz(hval, coe, ang, rst, astd)
        ' tag_z is the pressure at the head, momr at the slip surface and momr2 at the toe.
        tag_z = UMis.ConvertiPressione(tag_z, UMis.UnitaPressione.MPa, UMis.UnitaPressione.kPa)
        momr = Geo.ItoMatsuiPz(hort, coe, ang, rst, astd)
        momr = UMis.ConvertiPressione(momr, UMis.UnitaPressione.MPa, UMis.UnitaPressione.kPa)
        momr2 = Geo.ItoMatsuiPz(aprz, coe, ang, rst, astd)
        momr2 = UMis.ConvertiPressione(momr2, UMis.UnitaPressione.MPa, UMis.UnitaPressione.kPa)
        '
        'Risultante e braccio del tratto sopra la superficie di scivolamento
        tmp1 = 0.5 * (tag_z + momr) * hp
        ' Above the surface: the trapezoid resultant and its centroid distance from the
        ' slip-surface end. Example: 20 and 40 over hp = 3 give 90 at 1.33, so the moment is 120.
        tmp2 = hp / 3.0 * (2.0 * tag_z + momr) / (tag_z + momr)

        ' tagl is the moment of the upper part about the slip surface.
        tagl = tmp1 * tmp2
        'Risultante e braccio del tratto sotto la superficie di scivolamento
        tmp3 = 0.5 * (momr + momr2) * (gp_pallun(tipopal) - hp)
        ' Below the surface: the centroid distance is also measured from the slip-surface end.
        tmp4 = (gp_pallun(tipopal) - hp) / 3 * (momr + 2 * momr2) / (momr + momr2)

        ' tagr is the moment of the lower part about the slip surface.
        tagr = tmp3 * tmp4
        ' gpl is the pile partial factor times the spacing, so the results are per unit width and
        ' already factored.
        gpl = GammaPalo() * gp_palint(tipopal)
        ' The weaker part governs: the smaller resultant and its own moment are returned.
        If tmp1 < tmp3 Then
            tag_z = tmp1 / gpl
            mom_z = tagl / gpl
        Else
            tag_z = tmp3 / gpl
            mom_z = tagr / gpl
        End If
    End Sub

    ''' <summary>
    ''' Applies the optional caps of pile type tipopal. gp_rsmomu = 1 limits the moment per pile
    ''' (value times gp_palint) to gp_rsmomv by scaling the shear at the same arm. gp_rstagu = 1
    ''' limits the shear per pile to gp_rstagv. The caps are stored in kg cm and kg (Paratie); the
    ''' shear is in kN.
    ''' </summary>
    Public Function ResistenzaPaloAltezza(ByVal tipopal As Integer, ByVal hp As Double, ByVal ztp As Double) As Double
        ' The shear and moment start at zero and are replaced by ResistenzaPaloAltezzaGeo only
        ' when the pile crosses the surface.
        Dim tag_z, mom_z As Double

        tag_z = 0.0#
        mom_z = 0.0#
        ResistenzaPaloAltezzaGeo(tipopal, hp, ztp, tag_z, mom_z)
        'Limito il taglio in base ai valori resistenti assegnati
        If (gp_rsmomu(tipopal) = 1) AndAlso tag_z > 0.0# Then
            ' Per-slope values are multiplied by the spacing to get the per-pile moment.
            Dim mom_tag_z As Double = mom_z * gp_palint(tipopal)
            If mom_tag_z > UMis.ConvertiCoppia(gp_rsmomv(tipopal), UMis.UnitaCoppia.kgcm, UMis.UnitaCoppia.kNm) Then
                Dim fco_resto As Double
                Dim tagz_resto As Double = tag_z * gp_palint(tipopal)
                ' fco_resto is the arm of the resultant, moment over shear.
                fco_resto = mom_tag_z / tagz_resto
                ' The capped shear is the moment cap divided by that arm. Example: moment 150 and
                ' shear 100 give an arm of 1.5; a cap of 120 then gives a shear of 80.
                tagz_resto = UMis.ConvertiCoppia(gp_rsmomv(tipopal), UMis.UnitaCoppia.kgcm, UMis.UnitaCoppia.kNm) / fco_resto
                tag_z = tagz_resto / gp_palint(tipopal)
            End If
        End If
        ' The shear cap applies after the moment cap, so the smaller limit wins.
        If gp_rstagu(tipopal) = 1 Then
            Dim tag_tag_z As Double = tag_z * gp_palint(tipopal)
            ' Converted back to per-slope width by dividing by the spacing.
            If tag_tag_z > UMis.ConvertiForza(gp_rstagv(tipopal), UMis.UnitaForza.kg, UMis.UnitaForza.kN) Then
                tag_z = UMis.ConvertiForza(gp_rstagv(tipopal), UMis.UnitaForza.kg, UMis.UnitaForza.kN) / gp_palint(tipopal)
            End If
        End If
        Return tag_z
    End Function
#End Region

#Region " Gestione gradonatura "
    ''' <summary>
    ''' Accepts stepped cut ind when both terrain intersections exist, the upper points p1z and
    ''' p1mrc lie outside the strata, the base points p0z and p0mrc lie inside, and every interior
    ''' vertex of the step polyline lies outside the strata.
    ''' </summary>
    Public Function ControllaGradonatura(ByVal ind As Integer) As Boolean
        Dim i As Integer
        Dim p0z, p1z, p0mrc, p1mrc, p0mr, p1mr As G2dPunto
        Dim l As G2dPolilinea

        Dim paftina, pavalle As Boolean
        ' All the corner points come from IntersezioniGradonatura.
        IntersezioniGradonatura(ind, paftina, p0mr, pavalle, p1mr, p0z, p1z, p0mrc, p1mrc)
        ' Without both terrain intersections the polyline cannot be closed.
        If Not paftina Or Not pavalle Then Return False
        '
        If PuntoEntroStrati(p1z.x, p1z.y) Or PuntoEntroStrati(p1mrc.x, p1mrc.y) Then Return False
        If Not PuntoEntroStrati(p0z.x, p0z.y) Or Not PuntoEntroStrati(p0mrc.x, p0mrc.y) Then Return False
        ' The first and last vertices lie on the terrain, so only vertices 1 to NumVertici-2 are
        ' tested.
        l = CreaPolilineaDelGradone(ind)
        For i = 1 To l.NumVertici - 2
            If PuntoEntroStrati(l.Vertice(i).x, l.Vertice(i).y) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Builds the step profile from the first terrain intersection p1mr and the end of the first
    ''' tread, through alternating risers and treads, to the last step corner p1z. The ending
    ''' terrain point is added when it was found.
    ''' </summary>
    Public Function CreaPolilineaDelGradone(ByVal ind As Integer) As G2dPolilinea
        Dim i As Integer
        Dim p0z, p1z, p0mrc, p1mrc, p0mr, p1mr As G2dPunto
        Dim l As New G2dPolilinea
        Dim p, t As G2dPunto
        Dim alfa As Double
        Dim ipa As Integer
        Dim paftina, pavalle As Boolean

        IntersezioniGradonatura(ind, paftina, p0mr, pavalle, p1mr, p0z, p1z, p0mrc, p1mrc)
        ipa = gp_pungra(ind)
        'Il senso delle polilinee deve essere antiorario, quindi
        'l'inizio della poli è il punto a destra
        alfa = gp_grainc(ipa) * Math.PI / 180.0#
        ' Vertices are added right to left, in the counter-clockwise order the polyline needs.
        l.Aggiungi(p1mr)
        l.Aggiungi(p1mrc)
        '
        For i = 0 To (gp_grangr(ipa) - 1) * 2 - 2
            ' Each new vertex starts from the last one added. Example: gp_grangr = 3 gives riser,
            ' tread, riser; the segment to p1z then forms the last tread.
            p = l.Vertice(l.NumVertici - 1)
            ' Even steps go down a riser along the rotated vertical; odd steps follow a tread
            ' along the base direction.
            If i Mod 2 = 0 Then
                'Costruisci l'ipotenusa
                t.x = p.x + gp_grahgr(ipa) * Math.Sin(alfa)
                t.y = p.y - gp_grahgr(ipa) * Math.Cos(alfa)
            Else
                'Costruisci la base
                t.x = p.x + gp_graxgr(ipa) * Math.Cos(alfa)
                t.y = p.y + gp_graxgr(ipa) * Math.Sin(alfa)
            End If
            l.Aggiungi(t)
        Next
        ' p1z closes the last tread at height ys + one riser.
        l.Aggiungi(p1z)
        ' p0mr is appended only when the last riser reached the terrain.
        If paftina Then l.Aggiungi(p0mr)
        Return l
    End Function

    ''' <summary>
    ''' Same vertices as CreaPolilineaDelGradone, closed into a polygon with the upper-boundary
    ''' points that lie between its ends and below its first vertex, which gives the removed soil
    ''' region.
    ''' </summary>
    Public Function CreaPoligonoDelGradone(ByVal ind As Integer) As G2dPoligono
        Dim i As Integer
        Dim p0z, p1z, p0mrc, p1mrc, p0mr, p1mr As G2dPunto
        Dim limsup As G2dInsPunti
        Dim l As New G2dPoligono
        Dim p, t As G2dPunto
        Dim alfa As Double
        Dim ipa As Integer
        Dim paftina, pavalle As Boolean

        IntersezioniGradonatura(ind, paftina, p0mr, pavalle, p1mr, p0z, p1z, p0mrc, p1mrc)
        ipa = gp_pungra(ind)
        'Il senso delle polilinee deve essere antiorario, quindi
        'l'inizio della poli è il punto a destra
        alfa = gp_grainc(ipa) * Math.PI / 180.0#
        l.Aggiungi(p1mr)
        l.Aggiungi(p1mrc)
        '
        For i = 0 To (gp_grangr(ipa) - 1) * 2 - 2
            p = l.Vertice(l.NumVertici - 1)
            If i Mod 2 = 0 Then
                'Costruisci l'ipotenusa
                t.x = p.x + gp_grahgr(ipa) * Math.Sin(alfa)
                t.y = p.y - gp_grahgr(ipa) * Math.Cos(alfa)
            Else
                'Costruisci la base
                t.x = p.x + gp_graxgr(ipa) * Math.Cos(alfa)
                t.y = p.y + gp_graxgr(ipa) * Math.Sin(alfa)
            End If
            l.Aggiungi(t)
        Next
        l.Aggiungi(p1z)
        If paftina Then l.Aggiungi(p0mr)
        'Aggiungo al poligono la porzione di suolo asportata
        'e lo chiudo
        limsup = TrovaLimiteSuperiore(False, True)
        ' The points are added from last to first, keeping the polygon's orientation.
        Dim p0v, p1v As G2dPunto
        p0v = l.Vertice(0)
        p1v = l.Vertice(l.NumVertici - 1)
        ' Only upper-boundary points within the x range of the steps and below the first vertex
        ' are included.
        For i = limsup.Numero - 1 To 0 Step -1
            If limsup.Punto(i).x >= p0v.x And
                limsup.Punto(i).y < p0v.y And
                limsup.Punto(i).x <= p1v.x Then l.Aggiungi(limsup.Punto(i))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Punti notevoli della gradonatura ind. La gradonatura poggia su (gp_xgra, gp_ygra) con la
    ''' parete a monte verticale alta gp_grangr alzate, e scende verso destra con pedate gp_graxgr
    ''' e alzate gp_grahgr; tutto e' ruotato dell'inclinazione della base gp_grainc attorno al punto
    ''' di appoggio. p1mrc e' la fine della prima pedata, p1z lo spigolo in cima all'ultima alzata
    ''' e p0z lo spigolo di base a valle. La prima pedata prosegue a monte, oltre la parete, fino
    ''' al limite sinistro del modello (il rinterro a tergo): p0mrc ne e' l'estremo, dentro il
    ''' pendio se la pedata lo incontra. Cosi' gli spigoli dei gradoni non stanno sulla retta
    ''' p0mrc - p0z e la gradonatura e' valida anche su un pendio rettilineo.
    ''' p1mr e' dove la prima pedata (p0mrc - p1mrc) incontra il terreno (pavalle se trovato),
    ''' p0mr dove l'ultima alzata (p1z - p0z) incontra il terreno (paftina se trovato).
    ''' </summary>
    Public Sub IntersezioniGradonatura(ByVal ind As Integer, ByRef paftina As Boolean, ByRef p0mr As G2dPunto, ByRef pavalle As Boolean, ByRef p1mr As G2dPunto,
                                       ByRef p0z As G2dPunto, ByRef p1z As G2dPunto, ByRef p0mrc As G2dPunto, ByRef p1mrc As G2dPunto)
        Dim ipa As Integer
        Dim ngr As Integer
        Dim xs, ys, alt, lar As Double
        Dim xmin, ymin, xmax, ymax, xfin, d As Double
        Dim tr As G2dTrasf

        ' ipa is the type, which gives the step count and sizes; the base point is per instance.
        ipa = gp_pungra(ind)
        xs = gp_xgra(ind)
        ys = gp_ygra(ind)
        ngr = gp_grangr(ipa)
        alt = gp_grahgr(ipa)
        lar = gp_graxgr(ipa)
        ' The transformation rotates by the base inclination about the base point (xs, ys).
        tr = New G2dTrasf(gp_grainc(ipa) * Math.PI / 180.0#, xs, ys)
        'spigoli con la base orizzontale, poi ruotati
        p1mrc = tr.Trasforma(New G2dPunto(xs + lar, ys + ngr * alt))
        'prima pedata prolungata a monte fino (appena dentro) al limite sinistro del modello
        CalcolaLimiti(xmin, ymin, xmax, ymax)
        ' xfin lies 0.1% of the model width inside the left limit, so that the extension stays
        ' within the model.
        xfin = xmin + 0.001 * (xmax - xmin)
        ' d is the length along the inclined tread that reaches xfin. Example: a distance of 19.9
        ' at 10 degrees gives 19.9/0.985, about 20.2.
        d = (p1mrc.x - xfin) / Math.Cos(gp_grainc(ipa) * Math.PI / 180.0#)
        ' p0mrc steps back from p1mrc along the tread direction.
        p0mrc = New G2dPunto(p1mrc.x - d * Math.Cos(gp_grainc(ipa) * Math.PI / 180.0#), p1mrc.y - d * Math.Sin(gp_grainc(ipa) * Math.PI / 180.0#))
        ' The top and base corners of the last riser, after rotation.
        p1z = tr.Trasforma(New G2dPunto(xs + ngr * lar, ys + alt))
        p0z = tr.Trasforma(New G2dPunto(xs + ngr * lar, ys))
        'incontro con il terreno
        pavalle = IntersezioneConTerreno(p0mrc, p1mrc, p1mr)
        paftina = IntersezioneConTerreno(p0z, p1z, p0mr)
    End Sub

    ''' <summary>
    ''' Punto in cui il segmento pin - pout (pin dentro gli strati, pout fuori) incontra il contorno
    ''' degli strati: fra le intersezioni con i lati degli strati si prende la piu' vicina a pout.
    ''' Falso se il segmento non incontra alcun lato; pint resta allora pout.
    ''' </summary>
    Private Function IntersezioneConTerreno(ByVal pin As G2dPunto, ByVal pout As G2dPunto, ByRef pint As G2dPunto) As Boolean
        ' Over every stratum edge, keeps the intersection closest to pout, including both points
        ' of an overlapping result.
        Dim i_str, j, nint As Integer
        Dim a, b As G2dPunto
        Dim i1 As G2dPunto = Nothing
        Dim i2 As G2dPunto = Nothing
        Dim d2, d2min As Double
        Dim trovato As Boolean = False

        ' When nothing is found, pint stays pout and the function returns False.
        pint = pout
        d2min = Double.PositiveInfinity
        For i_str = 0 To gp_numstra - 1
            For j = 0 To gp_punstr(i_str) - 1
                a = CreaPuntoDelloStrato(i_str, j)
                b = CreaPuntoDelloStrato(i_str, j + 1)
                ' IntersecaSegmenti returns the number of points found: one for a crossing, two
                ' for overlapping segments.
                nint = G2d.IntersecaSegmenti(pin, pout, a, b, i1, i2)
                If nint >= 1 Then
                    d2 = G2d.DistanzaPuntoPunto2(i1, pout)
                    If d2 < d2min Then
                        d2min = d2
                        pint = i1
                        trovato = True
                    End If
                End If
                ' The second point is considered only for overlaps.
                If nint = 2 Then
                    d2 = G2d.DistanzaPuntoPunto2(i2, pout)
                    If d2 < d2min Then
                        d2min = d2
                        pint = i2
                        trovato = True
                    End If
                End If
            Next j
        Next i_str
        Return trovato
    End Function
#End Region

#Region " Gestione rinterro "
    ''' <summary>
    ''' Accepts backfill ind when both terrain intersections exist, the top of the valley wall p0mrc
    ''' lies outside the strata, and the base points and the top of the upper wall lie inside.
    ''' </summary>
    Public Function ControllaRinterro(ByVal ind As Integer) As Boolean
        Dim p0z, p1z, p0mrc, p1mrc, p0r, p1r As G2dPunto
        Dim paftina, pavalle As Boolean

        ' All the points come from IntersezioniRinterro.
        IntersezioniRinterro(ind, paftina, p0r, pavalle, p1r, p0z, p1z, p0mrc, p1mrc)
        If Not paftina Or Not pavalle Or PuntoEntroStrati(p0mrc.x, p0mrc.y) Or Not PuntoEntroStrati(p0z.x, p0z.y) Or
            Not PuntoEntroStrati(p1z.x, p1z.y) Or Not PuntoEntroStrati(p1mrc.x, p1mrc.y) Then Return False
        Return True
    End Function

    Public Function CreaPolilineaDelRinterro(ByVal ind As Integer) As G2dPolilinea
        Dim p0z, p1z, p0mrc, p1mrc, p0r, p1r As G2dPunto
        Dim l As New G2dPolilinea
        Dim paftina, pavalle As Boolean

        IntersezioniRinterro(ind, paftina, p0r, pavalle, p1r, p0z, p1z, p0mrc, p1mrc)
        ' The outline is a three-point path: terrain point on the top, top valley corner, terrain
        ' point on the valley wall.
        l.Aggiungi(p0r)
        l.Aggiungi(p0mrc)
        l.Aggiungi(p1r)
        Return l
    End Function

    ''' <summary>
    ''' Same three points as CreaPolilineaDelRinterro, closed with the upper-boundary points below
    ''' and between them.
    ''' </summary>
    Public Function CreaPoligonoDelRinterro(ByVal ind As Integer) As G2dPoligono
        Dim i As Integer
        Dim p0z, p1z, p0mrc, p1mrc, p0r, p1r As G2dPunto
        Dim limsup As G2dInsPunti
        Dim l As New G2dPoligono
        Dim paftina, pavalle As Boolean
        '
        IntersezioniRinterro(ind, paftina, p0r, pavalle, p1r, p0z, p1z, p0mrc, p1mrc)
        l.Aggiungi(p0r)
        l.Aggiungi(p0mrc)
        l.Aggiungi(p1r)
        '
        'Aggiungo al poligono la porzione di suolo sottostante
        'e lo chiudo
        limsup = TrovaLimiteSuperiore(True, False)
        ' The closing uses the first and last outline points as x limits and the first point's
        ' height as the upper limit.
        Dim p0zf, p1zf As G2dPunto
        p0zf = l.Vertice(0)
        p1zf = l.Vertice(l.NumVertici - 1)
        For i = limsup.Numero - 1 To 0 Step -1
            If limsup.Punto(i).x >= p0zf.x And
                limsup.Punto(i).y < p0zf.y And
                limsup.Punto(i).x <= p1zf.x Then l.Aggiungi(limsup.Punto(i))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Punti notevoli del rinterro ind, quadrilatero con la base da (gp_xrin, gp_yrin) lunga
    ''' gp_rinbas e inclinata gp_riniba, la parete a monte alta gp_rinalt e inclinata gp_rinimo, la
    ''' parete a valle inclinata gp_riniva e la sommita' inclinata gp_riniso (come BloccoRinterro).
    ''' p0z e p1z sono gli estremi della base, p1mrc la cima della parete a monte, p0mrc la cima
    ''' della parete a valle. p0r e' dove la sommita' (p1mrc - p0mrc) incontra il terreno (paftina
    ''' se trovato), p1r dove la parete a valle (p1z - p0mrc) incontra il terreno (pavalle se trovato).
    ''' </summary>
    Public Sub IntersezioniRinterro(ByVal ind As Integer, ByRef paftina As Boolean, ByRef p0r As G2dPunto, ByRef pavalle As Boolean, ByRef p1r As G2dPunto,
                                    ByRef p0z As G2dPunto, ByRef p1z As G2dPunto, ByRef p0mrc As G2dPunto, ByRef p1mrc As G2dPunto)
        Dim i As Integer
        Dim fa, lval As Double

        ' i is the backfill type, which gives the dimensions and angles; the base point is per
        ' instance.
        i = gp_punrin(ind)
        fa = Math.PI / 180.0#
        p0z = New G2dPunto(gp_xrin(ind), gp_yrin(ind))
        ' The top of the upper wall leans by gp_rinimo; the base end is gp_rinbas along a base
        ' inclined downwards by gp_riniba.
        p1mrc = New G2dPunto(p0z.x + gp_rinalt(i) * Math.Tan(gp_rinimo(i) * fa), p0z.y + gp_rinalt(i))
        p1z = New G2dPunto(p0z.x + gp_rinbas(i) * Math.Cos(gp_riniba(i) * fa), p0z.y - gp_rinbas(i) * Math.Sin(gp_riniba(i) * fa))
        'lunghezza della parete a valle fino alla sommita'
        lval = (p1mrc.y - (p1z.x - p1mrc.x) * Math.Tan(gp_riniso(i) * fa) - p1z.y) / (Math.Cos(gp_riniva(i) * fa) - Math.Sin(gp_riniva(i) * fa) * Math.Tan(gp_riniso(i) * fa))
        ' lval solves for where the valley wall from p1z meets the top line from p1mrc, whose
        ' slope is -tan(gp_riniso). It has no solution when the two lines are parallel.
        p0mrc = New G2dPunto(p1z.x - lval * Math.Sin(gp_riniva(i) * fa), p1z.y + lval * Math.Cos(gp_riniva(i) * fa))
        'incontro con il terreno
        paftina = IntersezioneConTerreno(p1mrc, p0mrc, p0r)
        ' Terrain intersections are searched along the top and along the valley wall.
        pavalle = IntersezioneConTerreno(p1z, p0mrc, p1r)
    End Sub
#End Region

#Region " Subroutine di calcolo "

    ''' <summary>
    ''' Decides whether an iteration stops. fsprova is the new value, fs the current trial and nv
    ''' the count. On stop, fs receives the accepted value. Otherwise fs becomes fsprova, nv is
    ''' incremented and False is returned.
    ''' </summary>
    Private Function ControlloFineCiclo(ByVal fsprova As Double, ByRef fs As Double, ByRef nv As Integer) As Boolean
        ' With gp_tolmax 0, a relative-change test is used together with an iteration cap. With
        ' gp_tolmax 1, there is no tolerance test and the loop runs to gp_maxiter-1. For any other
        ' value no exit branch applies and the function always returns False.
        If gp_tolmax = 0 Then
            ' tolleranza relativa minima consentita uguale a tolleranza propria del programma
            If nv > 0 And Math.Abs(fsprova - fs) / fs <= gp_toller Then
                ' Accepted when the relative change is within gp_toller, never on the first call.
                ' Example: 1.500 followed by 1.501 is a change of 0.00067, accepted with gp_toller
                ' 0.001.
                fs = fsprova
                Return True
            ElseIf nv >= Math.Max(100, gp_maxiter - 1) Then
                fs = Math.Min(fs, fsprova)
                Return True
            End If
        ElseIf gp_tolmax = 1 AndAlso nv >= gp_maxiter - 1 Then
            ' Fixed-count mode also accepts the smaller of the last two values.
            fs = Math.Min(fs, fsprova)
            Return True
        End If
        ' Not accepted, so the new value becomes the trial for the next pass.
        fs = fsprova
        nv = nv + 1
        Return False
    End Function

#End Region

End Module
