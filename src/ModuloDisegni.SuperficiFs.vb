' Draws slip-surface results onto layers of an ICadDisegno. It covers the surfaces themselves, a
' colour legend of factor-of-safety classes, the critical surface with its label, and a colour map
' of the centre grid. Every routine reads module-level gp_ data: circular surfaces are addressed
' by a (surface, centre) index pair with endpoint and centre coordinates, and generic surfaces are
' polylines of gp_numpunt points, with gp_suprot choosing between the two. Before drawing, each
' drawing routine activates and clears its layers one by one, because SvuotaLivelloAttivo only
' empties the active layer, and then leaves its target layer active so the entities it adds land
' there. DatiFSMinimo and FSminCentro supply the FS values that the drawing routines compare and
' colour by.
Imports OmniaIS

Partial Public Module ModuloDisegni


    ''' <summary>
    ''' Redraws the surfaces of method nmet on layer SuperficiFS, each in its own colour. Filtered
    ''' surfaces are drawn thinner in gp_col_sfiltre when gp_dis_sfiltre is set. FS is only hidden,
    ''' not cleared, so the critical-surface drawing comes back when FS is shown again.
    ''' </summary>
    Public Sub DisegnaColoriSuperfici(ByVal dis As ICadDisegno, ByVal nmet As MetodiStrisce, ByVal filtok As Boolean)
        dis.Livelli.Attiva("FS")
        dis.Livelli.StatoVisibile("FS") = False
        dis.Livelli.Attiva("Strisce")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Superfici")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Arco")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Raggi")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("StrisciaEvidenziata")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Centro")
        dis.SvuotaLivelloAttivo()
        ' SuperficiFS is activated last, so every arc and segment added below goes onto it.
        dis.Livelli.Attiva("SuperficiFS")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("SuperficiFS") = True
        Dim stilsup As CadStileTratto
        ' Two line styles: gp_spe_superfi for the listed surfaces, gp_spe_sfiltre for the filtered
        ' ones. Their Indice values are passed to every entity drawn below.
        stilsup = dis.Stili.AggiungiStileTratto(CSng(gp_spe_superfi), True)
        Dim stilfil As CadStileTratto
        stilfil = dis.Stili.AggiungiStileTratto(CSng(gp_spe_sfiltre), True)
        If gp_suprot = SuperficiRottura.circolare Then
            Dim elefil As New SDaTVector(Of IndiceSuperficie)
            Dim elenco As SDaTVector(Of IndiceSuperficie)
            ' The list is built for nmet and then handed, with an empty elefil and filtok, to the
            ' sort-and-filter routine. The contents of both lists after that call decide what is
            ' drawn in colour and what in gp_col_sfiltre.
            elenco = CreaElencoSuperfici(nmet)
            OrdinaEFiltraElencoSuperfici(elenco, elefil, filtok)
            ' Filtered surfaces are added before the coloured ones, so the coloured arcs are
            ' always the later entities.
            If gp_dis_sfiltre Then
                For i = 0 To elefil.Numero - 1
                    ' ICen indexes the centre arrays. ISup and ICen together index the endpoint
                    ' arrays, surface first and centre second.
                    Dim pcen As New G2dPunto(gp_xcentro(elefil(i).ICen), gp_ycentro(elefil(i).ICen))
                    Dim ppmin As New G2dPunto(gp_xpmin(elefil(i).ISup, elefil(i).ICen), gp_ypmin(elefil(i).ISup, elefil(i).ICen))
                    Dim ppmax As New G2dPunto(gp_xpmax(elefil(i).ISup, elefil(i).ICen), gp_ypmax(elefil(i).ISup, elefil(i).ICen))
                    ' AggiungiArco takes start, intermediate and end points; the intermediate
                    ' point is halfway along the arc.
                    Dim ppas As G2dPunto = PuntoMedioArco(pcen, ppmin, ppmax)
                    dis.AggiungiArco(ppmin, ppas, ppmax, "", gp_col_sfiltre, stilfil.Indice)
                Next
            End If
            'ciclo sugli elementi di elenco
            For i As Integer = elenco.Numero - 1 To 0 Step -1
                Dim ppcen As New G2dPunto(gp_xcentro(elenco(i).ICen), gp_ycentro(elenco(i).ICen))
                Dim pinf As New G2dPunto(gp_xpmin(elenco(i).ISup, elenco(i).ICen), gp_ypmin(elenco(i).ISup, elenco(i).ICen))
                Dim psup As New G2dPunto(gp_xpmax(elenco(i).ISup, elenco(i).ICen), gp_ypmax(elenco(i).ISup, elenco(i).ICen))
                Dim ppas As G2dPunto = PuntoMedioArco(ppcen, pinf, psup)
                ' Each arc takes the colour stored on its list entry, not a single layer colour.
                dis.AggiungiArco(pinf, ppas, psup, "", elenco(i).Colore, stilsup.Indice)
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            ' The generic branch mirrors the circular one, but each surface is a polyline of
            ' gp_numpunt(ISup) points rather than an arc.
            Dim elefil As New SDaTVector(Of IndiceSupGen)
            Dim elenco As SDaTVector(Of IndiceSupGen)
            elenco = CreaElencoSupGen(nmet)
            OrdinaEFiltraElencoSupGen(elenco, elefil, filtok)
            If gp_dis_sfiltre Then
                For i = 0 To elefil.Numero - 1
                    ' For a surface with 4 points, j runs 0..2 and draws (0,1), (1,2), (2,3). A
                    ' surface with 0 or 1 point draws nothing.
                    For j = 0 To gp_numpunt(elefil(i).ISup) - 2
                        Dim ppst1 As New G2dPunto(gp_xspunto(j, elefil(i).ISup), gp_yspunto(j, elefil(i).ISup))
                        Dim ppst2 As New G2dPunto(gp_xspunto(j + 1, elefil(i).ISup), gp_yspunto(j + 1, elefil(i).ISup))
                        dis.AggiungiSegmento(ppst1, ppst2, "", gp_col_sfiltre, stilfil.Indice)
                    Next
                Next
            End If
            'ciclo sugli elementi di elenco
            For i As Integer = elenco.Numero - 1 To 0 Step -1
                For j = 0 To gp_numpunt(elenco(i).ISup) - 2
                    Dim ppst1 As New G2dPunto(gp_xspunto(j, elenco(i).ISup), gp_yspunto(j, elenco(i).ISup))
                    Dim ppst2 As New G2dPunto(gp_xspunto(j + 1, elenco(i).ISup), gp_yspunto(j + 1, elenco(i).ISup))
                    dis.AggiungiSegmento(ppst1, ppst2, "", elenco(i).Colore, stilsup.Indice)
                Next
            Next
        End If


    End Sub

    ''' <summary>
    ''' Draws every computed surface in the single colour gp_col_superfi on layer Superfici, with no
    ''' list, filtering or sorting. It clears the same layers as DisegnaColoriSuperfici but ends
    ''' with Superfici active and visible.
    ''' </summary>
    Public Sub DisegnaSuperfici(ByVal dis As ICadDisegno)
        dis.Livelli.Attiva("FS")
        dis.Livelli.StatoVisibile("FS") = False
        dis.Livelli.Attiva("Strisce")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Arco")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Raggi")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("StrisciaEvidenziata")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Centro")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("SuperficiFS")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Superfici")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Superfici") = True
        Dim nc As Integer
        Dim nsu As Integer
        Dim ns As Integer
        Dim inf As G2dPunto
        Dim sup As G2dPunto
        Dim stilsup As CadStileTratto
        stilsup = dis.Stili.AggiungiStileTratto(CSng(gp_spe_superfi), True)
        If gp_suprot = SuperficiRottura.circolare Then
            ' Circular case: for every centre, only its first gp_numsup(nc) surfaces are drawn.
            For nc = 0 To gp_ncentri - 1
                For nsu = 0 To gp_numsup(nc) - 1
                    Dim pcen As New G2dPunto(gp_xcentro(nc), gp_ycentro(nc))
                    Dim ppmin As New G2dPunto(gp_xpmin(nsu, nc), gp_ypmin(nsu, nc))
                    Dim ppmax As New G2dPunto(gp_xpmax(nsu, nc), gp_ypmax(nsu, nc))
                    Dim ppas As G2dPunto = PuntoMedioArco(pcen, ppmin, ppmax)
                    dis.AggiungiArco(ppmin, ppas, ppmax, "", gp_col_superfi)
                Next
            Next
        ElseIf gp_suprot = SuperficiRottura.generica Then
            ' Generic case: surfaces 0..gp_nsuper-1, each drawn as consecutive segments of its
            ' points.
            For nsu = 0 To gp_nsuper - 1
                For ns = 0 To gp_numpunt(nsu) - 2
                    inf = New G2dPunto(gp_xspunto(ns, nsu), gp_yspunto(ns, nsu))
                    sup = New G2dPunto(gp_xspunto(ns + 1, nsu), gp_yspunto(ns + 1, nsu))
                    dis.AggiungiSegmento(inf, sup, "", gp_col_superfi)
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Draws the colour legend on layer ScalaColori as up to ten stacked squares of side lun_m.
    ''' There are five equal FS classes below the code minimum and five from it up to the method's
    ''' maximum. Each square carries its FS range and the count and percentage of surfaces in that
    ''' class.
    ''' </summary>
    Public Sub DisegnaScalaColori(ByVal dis As ICadDisegno, ByVal lun_mm As Double, ByVal lun_m As Double, ByVal nmet As MetodiStrisce)
        Dim i As Integer
        Dim fsrif As Double
        Dim fsmin As Double
        Dim fsmax As Double
        Dim cfsmin As Double
        Dim cfsmax As Double
        Dim ppos As Double
        Dim y0 As Double
        Dim colore As Color
        Dim fs_inf As Double
        Dim fs_sup As Double
        Dim hson As Double
        Dim hson1 As Double
        Dim hson2 As Double
        Dim x0 As Double
        Dim xmin As Double
        Dim ymin As Double
        Dim xmax As Double
        Dim ymax As Double
        Dim cont As Integer

        dis.Livelli.StatoVisibile("FS") = False
        dis.Livelli.Attiva("ScalaColori")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("ScalaColori") = True

        ' The drawing extents set the text scale, so the legend keeps a similar proportion on
        ' small and large models.
        Call CalcolaLimiti(xmin, ymin, xmax, ymax)
        ' Largest extent over 70, capped at 0.17. For extent 7, hson = 0.1. For extent 35, the
        ' ratio is 0.5 and the cap gives 0.17. The cap applies above an extent of 11.9.
        hson = Math.Max(xmax - xmin, ymax - ymin) / 70
        If hson > 0.17 Then
            hson = 0.17
        End If
        ' The four ranges reduce to two cases. Up to extent 100 (inclusive), hson1 = 25·hson.
        ' Above 100 it is 26·hson. hson1 is the text height used for the labels.
        If Math.Max(xmax - xmin, ymax - ymin) <= 20 Then
            hson2 = 30 * hson
            hson1 = 25 * hson
        ElseIf Math.Max(xmax - xmin, ymax - ymin) > 20 And Math.Max(xmax - xmin, ymax - ymin) <= 100 Then
            hson2 = 30 * hson
            hson1 = 25 * hson
        ElseIf Math.Max(xmax - xmin, ymax - ymin) > 100 And Math.Max(xmax - xmin, ymax - ymin) <= 400 Then
            hson2 = 31 * hson
            hson1 = 26 * hson
        ElseIf Math.Max(xmax - xmin, ymax - ymin) > 400 Then
            hson2 = 31 * hson
            hson1 = 26 * hson
        End If
        ' fsrif, the code minimum, splits the legend into a lower band and an upper band.
        fsrif = FsMinimoNorma()
        ' Picks the FS range stored for the chosen method. A value of nmet not listed here leaves
        ' fsmin and fsmax at 0.
        If nmet = MetodiStrisce.fellenius Then
            fsmin = gp_fsfell_min
            fsmax = gp_fsfell_max
        ElseIf nmet = MetodiStrisce.bishop Then
            fsmin = gp_fsbish_min
            fsmax = gp_fsbish_max
        ElseIf nmet = MetodiStrisce.janbusem Then
            fsmin = gp_fsjanb_s_min
            fsmax = gp_fsjanb_s_max
        ElseIf nmet = MetodiStrisce.janbucom Then
            fsmin = gp_fsjanb_c_min
            fsmax = gp_fsjanb_c_max
        ElseIf nmet = MetodiStrisce.morgprice Then
            fsmin = gp_fsmopr_min
            fsmax = gp_fsmopr_max
        ElseIf nmet = MetodiStrisce.spencer Then
            fsmin = gp_fsspen_min
            fsmax = gp_fsspen_max
        ElseIf nmet = MetodiStrisce.sarma Then
            fsmin = gp_fssarm_min
            fsmax = gp_fssarm_max
        End If

        Dim nsup As Integer
        Dim ltot As Double
        Dim nstot As Integer = 0
        ltot = lun_m
        ' nstot is the total number of surfaces, used as the denominator of each class percentage.
        If gp_suprot = SuperficiRottura.circolare Then
            nstot = ContaSuperfici()
        ElseIf gp_suprot = SuperficiRottura.generica Then
            nstot = ContaSupGen()
        End If
        ' By default the legend starts 20·hson to the right of xmax and 20·hson above ymin. With
        ' gp_attivasca set, it starts at the stored gp_xscalacol, gp_yscalacol instead.
        If Not gp_attivasca Then
            x0 = xmax + 20 * hson
            y0 = ymin + 20 * hson
        Else
            x0 = gp_xscalacol
            y0 = gp_yscalacol
        End If
        ' The lower band is drawn only when some surface falls below the code minimum. For fsmin
        ' 0.9 and fsrif 1.3, the step is 0.08, giving classes 0.90–0.98 up to 1.22–1.30.
        If fsmin < fsrif Then
            ' ScalaColori 1
            For i = 0 To 4
                cfsmin = fsmin + i * (fsrif - fsmin) / 5
                cfsmax = fsmin + (i + 1) * (fsrif - fsmin) / 5
                Dim pst1 As New G2dPunto(x0, y0)
                Dim pst2 As New G2dPunto(x0 + ltot, y0)
                Dim pst3 As New G2dPunto(x0 + ltot, y0 + ltot)
                Dim pst4 As New G2dPunto(x0, y0 + ltot)
                Dim StileRetino As CadStileRetino
                StileRetino = dis.Stili.AggiungiStileRetino(True)
                StileRetino.Riempimento.Tipo = CadDatiTinta.TipoRetino.Solido
                StileRetino.Riempimento.PiastrellaScala = 0.1
                Dim stiltrat As CadStileTratto
                stiltrat = dis.Stili.AggiungiStileTratto(0.8, True)
                Dim retqloc As New G2dPoligono(4)
                retqloc.Vertice(0) = pst1
                retqloc.Vertice(1) = pst2
                retqloc.Vertice(2) = pst3
                retqloc.Vertice(3) = pst4
                ' Colour comes from the class midpoint on the fsmin..fsrif scale. The fourth
                ' argument of ContaSuperfici is True only for the first class of the band.
                colore = TrovaColoreFsNo(fsmin, fsrif, 0.5 * (cfsmin + cfsmax))
                nsup = ContaSuperfici(nmet, cfsmin, cfsmax, i = 0, True)
                dis.AggiungiPoligono(retqloc, "", colore)
                Dim StileTesto As CadStileTesto
                StileTesto = dis.Stili.AggiungiStileTesto(CSng(hson1), "Arial", True)
                Dim alltesto As New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Centro)
                ' The range label is centred lun_m/2 to the right of the square's right edge and
                ' lun_m/5 above its base. The count label starts lun_m/2 left of the square,
                ' left-aligned.
                Dim ptesto As New G2dPunto(pst2.x + lun_m / 2, pst2.y + lun_m / 5)
                dis.AggiungiTesto(ptesto, String.Format("{0:n3}<FS<{1:n3}", cfsmin, cfsmax), 0, alltesto, "", Color.Black)
                alltesto = New G2d.Allineamento(G2d.AllinOriz.Sinistra, G2d.AllinVert.Centro)
                Dim ptesto1 As New G2dPunto(pst1.x - lun_m / 2, pst2.y + lun_m / 5)
                ' For 12 surfaces out of 48, the label reads "(12=25.00%)". Because / is floating
                ' division, an nstot of 0 gives a non-finite value rather than an exception.
                dis.AggiungiTesto(ptesto1, String.Format("({0}={1:N2}%)", nsup, 100 * nsup / nstot), 0, alltesto, "", Color.Black)
                ' Moving y0 up by one side stacks the next square directly on top. The upper band
                ' then continues above the lower band.
                y0 = y0 + lun_m
            Next
        End If
        ' The upper band runs fsrif..fsmax in five classes coloured by TrovaColoreFsSi. If fsrif
        ' equals fsmax, all five classes have zero width.
        If fsrif <= fsmax Then
            ' Scala colori 2
            For i = 0 To 4
                cfsmin = fsrif + i * (fsmax - fsrif) / 5
                cfsmax = fsrif + (i + 1) * (fsmax - fsrif) / 5
                Dim pst1 As New G2dPunto(x0, y0)
                Dim pst2 As New G2dPunto(x0 + ltot, y0)
                Dim pst3 As New G2dPunto(x0 + ltot, y0 + ltot)
                Dim pst4 As New G2dPunto(x0, y0 + ltot)
                Dim StileRetino As CadStileRetino
                StileRetino = dis.Stili.AggiungiStileRetino(True)
                StileRetino.Riempimento.Tipo = CadDatiTinta.TipoRetino.Solido
                StileRetino.Riempimento.PiastrellaScala = 0.1
                Dim stiltrat As CadStileTratto
                stiltrat = dis.Stili.AggiungiStileTratto(0.8, True)
                Dim retqloc As New G2dPoligono(4)
                retqloc.Vertice(0) = pst1
                retqloc.Vertice(1) = pst2
                retqloc.Vertice(2) = pst3
                retqloc.Vertice(3) = pst4
                colore = TrovaColoreFsSi(fsrif, fsmax, 0.5 * (cfsmin + cfsmax))
                nsup = ContaSuperfici(nmet, cfsmin, cfsmax, i = 0, True)
                dis.AggiungiPoligono(retqloc, "", colore)
                Dim StileTesto As CadStileTesto
                StileTesto = dis.Stili.AggiungiStileTesto(CSng(hson1), "Arial", True)
                Dim alltesto As New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Centro)
                Dim ptesto As New G2dPunto(pst2.x + lun_m / 2, pst2.y + lun_m / 5)
                dis.AggiungiTesto(ptesto, String.Format("{0:n3}<FS<{1:n3}", cfsmin, cfsmax), 0, alltesto, "", Color.Black)
                alltesto = New G2d.Allineamento(G2d.AllinOriz.Sinistra, G2d.AllinVert.Centro)
                Dim ptesto1 As New G2dPunto(pst1.x - lun_m / 2, pst2.y + lun_m / 5)
                dis.AggiungiTesto(ptesto1, String.Format("({0}={1:N2}%)", nsup, 100 * nsup / nstot), 0, alltesto, "", Color.Black)
                y0 = y0 + lun_m
            Next
        End If
    End Sub

    ''' <summary>
    ''' Smallest FS of method nmet over the surfaces of centre icen. It starts at +Infinity, so a
    ''' centre with no surfaces returns +Infinity, which ColoraMagliaCentri uses to leave that cell
    ''' empty.
    ''' </summary>
    Public Function FSminCentro(ByVal nmet As MetodiStrisce, ByVal icen As Integer) As Double
        Dim ns As Integer
        Dim fst As Double
        FSminCentro = Double.PositiveInfinity
        For ns = 0 To gp_numsup(icen) - 1
            ' At most one of these separate tests matches. fst then holds that method's value for
            ' surface ns, indexed surface first and centre second.
            If nmet = MetodiStrisce.fellenius Then
                fst = gp_fsfellen(ns, icen)
            End If
            If nmet = MetodiStrisce.bishop Then
                fst = gp_fsbishop(ns, icen)
            End If
            If nmet = MetodiStrisce.janbusem Then
                fst = gp_fsjanbus(ns, icen)
            End If
            If nmet = MetodiStrisce.janbucom Then
                fst = gp_fsjanbuc(ns, icen)
            End If
            If nmet = MetodiStrisce.morgprice Then
                fst = gp_fsmorpri(ns, icen)
            End If
            If nmet = MetodiStrisce.spencer Then
                fst = gp_fsspence(ns, icen)
            End If
            If nmet = MetodiStrisce.sarma Then
                fst = gp_fssarma(ns, icen)
            End If
            If fst < FSminCentro Then
                FSminCentro = fst
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the index of the centre closest to (x, y), skipping centres that have no surfaces.
    ''' With strict &lt;, a tie keeps the lower index. If no centre qualifies, the function returns
    ''' the Integer default 0.
    ''' </summary>
    Public Function TrovaCentroVicino(ByVal x As Double, ByVal y As Double) As Integer
        Dim pp As New G2dPunto(x, y)
        Dim pc As G2dPunto
        Dim dc As Double
        Dim dmin As Double

        dmin = Double.PositiveInfinity
        Dim nc As Integer
        For nc = 0 To gp_ncentri - 1
            If gp_numsup(nc) <> 0 Then
                pc = New G2dPunto(gp_xcentro(nc), gp_ycentro(nc))
                dc = G2d.DistanzaPuntoPunto2(pp, pc)
                If dc < dmin Then
                    dmin = dc
                    TrovaCentroVicino = nc
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' On layer Raggi, draws the arc of surface 0 of centre icen and its two radii to the centre.
    ''' When gp_tiprag is 1 and the centre has more than one surface, it also draws the last surface
    ''' the same way.
    ''' </summary>
    Public Sub DisegnaRaggi(ByVal dis As ICadDisegno, ByVal icen As Integer)
        dis.Livelli.Attiva("Raggi")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Raggi") = True
        Dim stilraggi As CadStileTratto
        stilraggi = dis.Stili.AggiungiStileTratto(0.5, True)
        Dim pcen As G2dPunto
        Dim pmin As G2dPunto
        Dim pmax As G2dPunto
        Dim pmez As G2dPunto
        pcen = New G2dPunto(gp_xcentro(icen), gp_ycentro(icen))
        pmin = New G2dPunto(gp_xpmin(0, icen), gp_ypmin(0, icen))
        pmax = New G2dPunto(gp_xpmax(0, icen), gp_ypmax(0, icen))
        pmez = PuntoMedioArco(pcen, pmin, pmax)
        dis.AggiungiSegmento(pmin, pcen, "", Color.Black)
        dis.AggiungiSegmento(pmax, pcen, "", Color.Black)
        dis.AggiungiArco(pmin, pmez, pmax, "", Color.Black)
        If gp_tiprag = 1 And gp_numsup(icen) > 1 Then
            ' gp_numsup(icen) - 1 is the index of the last surface of this centre.
            Dim pminr As New G2dPunto(gp_xpmin(gp_numsup(icen) - 1, icen), gp_ypmin(gp_numsup(icen) - 1, icen))
            Dim pmaxr As New G2dPunto(gp_xpmax(gp_numsup(icen) - 1, icen), gp_ypmax(gp_numsup(icen) - 1, icen))
            Dim pmezr As G2dPunto = PuntoMedioArco(pcen, pminr, pmaxr)
            dis.AggiungiSegmento(pminr, pcen, "", Color.Black)
            dis.AggiungiSegmento(pmaxr, pcen, "", Color.Black)
            dis.AggiungiArco(pminr, pmezr, pmaxr, "", Color.Black)
        End If

    End Sub

    ''' <summary>
    ''' FS minimo e massimo del metodo met, con superficie e centro (per le circolari), come li
    ''' salvano le routine ...Minimo di ModuloCalcoli.
    ''' </summary>
    Friend Sub DatiFSMinimo(ByVal met As MetodiStrisce, ByRef fsmin As Double, ByRef supmin As Integer, ByRef cenmin As Integer,
                           ByRef fsmax As Double, ByRef supmax As Integer, ByRef cenmax As Integer)
        ' Case Else covers sarma and any other value, so the ByRef outputs are always assigned.
        Select Case met
            Case MetodiStrisce.fellenius
                fsmin = gp_fsfell_min : supmin = gp_supfel_min : cenmin = gp_cenfel_min
                fsmax = gp_fsfell_max : supmax = gp_supfel_max : cenmax = gp_cenfel_max
            Case MetodiStrisce.bishop
                fsmin = gp_fsbish_min : supmin = gp_supbis_min : cenmin = gp_cenbis_min
                fsmax = gp_fsbish_max : supmax = gp_supbis_max : cenmax = gp_cenbis_max
            Case MetodiStrisce.janbusem
                fsmin = gp_fsjanb_s_min : supmin = gp_supjan_s_min : cenmin = gp_cenjan_s_min
                fsmax = gp_fsjanb_s_max : supmax = gp_supjan_s_max : cenmax = gp_cenjan_s_max
            Case MetodiStrisce.janbucom
                fsmin = gp_fsjanb_c_min : supmin = gp_supjan_c_min : cenmin = gp_cenjan_c_min
                fsmax = gp_fsjanb_c_max : supmax = gp_supjan_c_max : cenmax = gp_cenjan_c_max
            Case MetodiStrisce.morgprice
                fsmin = gp_fsmopr_min : supmin = gp_supmpr_min : cenmin = gp_cenmpr_min
                fsmax = gp_fsmopr_max : supmax = gp_supmpr_max : cenmax = gp_cenmpr_max
            Case MetodiStrisce.spencer
                fsmin = gp_fsspen_min : supmin = gp_supspe_min : cenmin = gp_censpe_min
                fsmax = gp_fsspen_max : supmax = gp_supspe_max : cenmax = gp_censpe_max
            Case Else
                fsmin = gp_fssarm_min : supmin = gp_supsar_min : cenmin = gp_censar_min
                fsmax = gp_fssarm_max : supmax = gp_supsar_max : cenmax = gp_censar_max
        End Select
    End Sub

    ''' <summary>
    ''' Disegna sul livello FS la superficie critica del metodo corrente (gp_metodo), col colore
    ''' "Superficie critica" sotto il minimo di normativa o col secondo colore se verificata,
    ''' e ne scrive il fattore di sicurezza. Gli altri livelli dei risultati vengono svuotati o
    ''' nascosti come in DisegnaColoriSuperfici.
    ''' </summary>
    Public Sub DisegnaFSMin(ByVal dis As ICadDisegno)

        Dim fsmin, fsmax As Double
        Dim supmin, cenmin, supmax, cenmax As Integer
        ' Uses the current gp_metodo rather than a parameter. Only the minimum and its surface and
        ' centre are used below.
        DatiFSMinimo(gp_metodo, fsmin, supmin, cenmin, fsmax, supmax, cenmax)

        dis.Livelli.Attiva("Strisce")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Arco")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Raggi")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("StrisciaEvidenziata")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Centro")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("SuperficiFS")
        dis.SvuotaLivelloAttivo()
        ' Superfici and ScalaColori are only hidden, not cleared, so their contents reappear when
        ' they are shown again.
        dis.Livelli.StatoVisibile("Superfici") = False
        dis.Livelli.StatoVisibile("ScalaColori") = False
        dis.Livelli.Attiva("FS")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("FS") = True

        ' Un valore uguale al minimo di normativa conta come verificato, come in TrovaColoreFS.
        Dim colore As Color
        If fsmin < FsMinimoNorma() Then
            colore = gp_col_scritic
        Else
            colore = gp_col_scritik
        End If

        Dim xmin, xmax, ymin, ymax As Double
        CalcolaLimiti(xmin, ymin, xmax, ymax)
        Dim dr As Double
        ' Same scale rule as the legend: largest extent over 70, capped at 0.17. It sets both the
        ' centre circle radius and the label offset. An extent of 5 gives dr of about 0.071.
        dr = Math.Max(xmax - xmin, ymax - ymin) / 70.0
        If dr > 0.17 Then dr = 0.17

        dis.Stili.AttivaStileRetino(0) 'Trasparente
        Dim stilraggi As CadStileTratto = dis.Stili.AggiungiStileTratto(0.2, True)
        Dim stilcrit As CadStileTratto = dis.Stili.AggiungiStileTratto(CSng(gp_spe_scritic), True)

        Dim ptesto As G2dPunto = Nothing
        Dim testo As String = ""
        Dim contesto As Boolean = False

        If gp_suprot = SuperficiRottura.circolare Then
            ' Nessuna superficie rimasta per quel centro: resta solo il livello vuoto.
            If gp_numsup(cenmin) = 0 Then Exit Sub
            ' supmin is a surface index within centre cenmin, so both index the endpoint arrays
            ' together.
            Dim pcen As New G2dPunto(gp_xcentro(cenmin), gp_ycentro(cenmin))
            Dim ppmin As New G2dPunto(gp_xpmin(supmin, cenmin), gp_ypmin(supmin, cenmin))
            Dim ppmax As New G2dPunto(gp_xpmax(supmin, cenmin), gp_ypmax(supmin, cenmin))
            Dim ppas As G2dPunto = PuntoMedioArco(pcen, ppmin, ppmax)
            ' raggi e centro
            dis.AggiungiSegmento(ppmin, pcen, "", colore, stilraggi.Indice)
            dis.AggiungiSegmento(ppmax, pcen, "", colore, stilraggi.Indice)
            dis.AggiungiCerchio(pcen, dr, "", colore)
            ' superficie critica
            dis.AggiungiArco(ppmin, ppas, ppmax, "", colore, stilcrit.Indice)
            ' The label sits 2·dr above the centre and is aligned by its bottom edge.
            ptesto = pcen.Traslato(0, 2 * dr)
            ' Centre and surface numbers are shown 1-based. The radius is read from gp_ragsup at
            ' the same (surface, centre) pair.
            testo = String.Format("Fs min = {0:n3}  (centro {1}, superficie {2}, R = {3:n2})", fsmin, cenmin + 1, supmin + 1, gp_ragsup(supmin, cenmin))
            contesto = True
        ElseIf gp_suprot = SuperficiRottura.generica Then
            Dim j As Integer
            ' Una superficie di n punti ha n - 1 tratti.
            For j = 0 To gp_numpunt(supmin) - 2
                Dim ppst1 As New G2dPunto(gp_xspunto(j, supmin), gp_yspunto(j, supmin))
                Dim ppst2 As New G2dPunto(gp_xspunto(j + 1, supmin), gp_yspunto(j + 1, supmin))
                dis.AggiungiSegmento(ppst1, ppst2, "", colore, stilcrit.Indice)
            Next
            ' A surface with no points leaves the loop empty. Exiting here avoids reading point jm
            ' of an empty surface.
            If gp_numpunt(supmin) = 0 Then Exit Sub
            ' Il testo va sopra il punto di mezzo della superficie.
            Dim jm As Integer = gp_numpunt(supmin) \ 2
            ptesto = New G2dPunto(gp_xspunto(jm, supmin), gp_yspunto(jm, supmin) + 2 * dr)
            testo = String.Format("Fs min = {0:n3}  (superficie {1})", fsmin, supmin + 1)
            contesto = True
        End If

        ' When gp_suprot is neither circular nor generic, no text is set and FS stays empty.
        If Not contesto Then Exit Sub
        Dim stTe As CadStileTesto
        ' Fixed text height 3, with a solid WhiteSmoke background and a border in the same colour
        ' as the critical surface.
        stTe = dis.Stili.AggiungiStileTesto(3, "Arial", True)
        stTe.UsaBordo = True
        stTe.UsaSfondo = True
        stTe.RiempimentoSfondo.Tipo = CadDatiTinta.TipoRetino.Solido
        stTe.RiempimentoSfondo.Colore = Color.WhiteSmoke
        stTe.RiempimentoBordo.Tipo = CadDatiTinta.TipoRetino.Solido
        stTe.RiempimentoBordo.Colore = colore
        Dim aliv As New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso)
        dis.AggiungiTesto(ptesto, testo, 0, aliv, "", Color.Black)

    End Sub

    ''' <summary>
    ''' Mappa del Fs sulla maglia dei centri: ogni cella (ix, iy) della maglia, fra i nodi (ix, iy)
    ''' e (ix + 1, iy + 1), e' colorata secondo il Fs minimo del suo centro (FSminCentro) con la
    ''' stessa scala di colori di DisegnaScalaColori. Le celle dei centri senza superfici restano
    ''' vuote. La mappa va sul livello FS, con sopra la maglia, e sparisce quando un altro
    ''' disegno dei risultati nasconde FS. Per due punti non c'e' maglia.
    ''' </summary>
    Public Sub ColoraMagliaCentri(ByVal dis As ICadDisegno, ByVal nmet As MetodiStrisce)

        Dim fsmin, fsmax As Double
        Dim supmin, cenmin, supmax, cenmax As Integer
        ' fsmin and fsmax of method nmet are the ends of the colour scale used for every cell.
        DatiFSMinimo(nmet, fsmin, supmin, cenmin, fsmax, supmax, cenmax)

        dis.Livelli.Attiva("Strisce")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Arco")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Raggi")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("StrisciaEvidenziata")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Centro")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Superfici") = False
        dis.Livelli.StatoVisibile("SuperficiFS") = False
        dis.Livelli.Attiva("FS")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("FS") = True

        ' With surfaces through two points, the routine leaves after the layer clearing, so FS
        ' stays visible but empty.
        If gp_supcir = SuperficiCircolari.perduepunti Then Exit Sub

        Dim StileRetino As CadStileRetino
        StileRetino = dis.Stili.AggiungiStileRetino(True)
        StileRetino.UsaRiempimento = True
        StileRetino.Riempimento.Tipo = CadDatiTinta.TipoRetino.Solido
        Dim stiltrat As CadStileTratto
        stiltrat = dis.Stili.AggiungiStileTratto(0.1, True)

        Dim ix, iy, icen As Integer
        Dim fs As Double
        For iy = 0 To gp_ynum - 1
            For ix = 0 To gp_xnum - 1
                ' Indice del centro come in CalcolaMagliaCentri.
                icen = iy * gp_xnum + ix
                If icen < gp_ncentri Then
                    fs = FSminCentro(nmet, icen)
                    If Not Double.IsInfinity(fs) Then
                        Dim cella As New G2dPoligono(4)
                        ' Cell corners are the grid nodes from (ix, iy) to (ix+1, iy+1), so
                        ' CoordinateCentro is also called with ix = gp_xnum and iy = gp_ynum.
                        cella.Vertice(0) = CoordinateCentro(ix, iy)
                        cella.Vertice(1) = CoordinateCentro(ix + 1, iy)
                        cella.Vertice(2) = CoordinateCentro(ix + 1, iy + 1)
                        cella.Vertice(3) = CoordinateCentro(ix, iy + 1)
                        dis.AggiungiPoligono(cella, "", TrovaColoreFS(fs, fsmin, fsmax))
                    End If
                End If
            Next
        Next

        ' La maglia sopra le celle colorate.
        AggiungiBloccoMagliaCentri(dis)

    End Sub


End Module
