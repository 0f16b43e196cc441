Imports OmniaIS

Partial Public Module ModuloDisegni

    ''' <summary>
    ''' Hides FS, clears every result layer, then redraws all surfaces on the Superfici layer.
    ''' </summary>
    Sub DisegnaSuperficiGenriche(ByVal dis As ICadDisegno)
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

        dis.Livelli.Attiva("SuperficiFS")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("ScalaColori")
        dis.SvuotaLivelloAttivo()

        ' The segments below go to the active layer, so Superfici must be active before drawing.
        dis.Livelli.Attiva("Superfici")
        dis.Livelli.StatoVisibile("Superfici") = True

        dis.SvuotaLivelloAttivo()
        dis.Stili.AttivaStileTratto(1)

        Dim st As CadStileTratto
        st = dis.Stili.AggiungiStileTratto(gp_spe_superfi)
        Dim [is], iv As Integer
        Dim p1, p2 As G2dPunto
        ' Each surface has gp_numpunt points joined by gp_numpunt - 1 segments. A surface with
        ' fewer than two points draws nothing.
        For [is] = 0 To gp_nsuper - 1
            For iv = 0 To gp_numpunt([is]) - 2
                p1 = New G2dPunto(gp_xspunto(iv, [is]), gp_yspunto(iv, [is]))
                p2 = New G2dPunto(gp_xspunto(iv + 1, [is]), gp_yspunto(iv + 1, [is]))
                dis.AggiungiSegmento(p1, p2, , gp_col_superfi)
            Next
        Next
    End Sub

    Sub DisegnaArco(ByVal dis As ICadDisegno, ByVal icen As Integer, ByVal isup As Integer, ByVal col As Color)
        ' With no surfaces for this centre, the arc layer is cleared so no earlier arc stays on
        ' screen.
        If gp_numsup(icen) = 0 Then
            dis.Livelli.Attiva("Arco")
            dis.SvuotaLivelloAttivo()
            Exit Sub
        End If

        ' Hiding the full set of surfaces and the colour scale leaves only the selected arc in
        ' view.
        dis.Livelli.StatoVisibile("Superfici") = False
        dis.Livelli.StatoVisibile("ScalaColori") = False
        dis.Livelli.Attiva("Arco")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Arco") = True
        dis.Stili.AttivaStileTratto(1)

        Dim st As CadStileTratto
        st = dis.Stili.AggiungiStileTratto(gp_spe_strisce)
        Dim pcen, p1, p2, p3 As G2dPunto
        pcen = New G2dPunto(gp_xcentro(icen), gp_ycentro(icen))
        p1 = New G2dPunto(gp_xpmin(isup, icen), gp_ypmin(isup, icen))
        p2 = New G2dPunto(gp_xpmax(isup, icen), gp_ypmax(isup, icen))
        ' AggiungiArco takes start, intermediate and end points. p3 supplies the intermediate
        ' point, halfway along the arc from p1 to p2.
        p3 = PuntoMedioArco(pcen, p1, p2)
        dis.AggiungiArco(p1, p3, p2, , col)
    End Sub

    ''' <summary>
    ''' Draws one surface on the Arco layer. When cen is True, its centre marker is drawn as well.
    ''' </summary>
    Sub DisegnaSupGen(ByVal dis As ICadDisegno, ByVal isup As Integer, ByVal col As Color, ByVal cen As Boolean)
        dis.Livelli.StatoVisibile("ScalaColori") = False
        dis.Livelli.StatoVisibile("Superfici") = False
        dis.Livelli.Attiva("Arco")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Arco") = True
        dis.Stili.AttivaStileTratto(1)

        Dim st As CadStileTratto
        st = dis.Stili.AggiungiStileTratto(0.6)
        Dim i As Integer
        Dim ip As G2dPunto
        Dim p1, p2 As G2dPunto
        Dim r As Double
        Dim xmin As Double
        Dim xmax As Double
        Dim ymin As Double
        Dim ymax As Double
        CalcolaLimiti(xmin, ymin, xmax, ymax)

        ' Marker radius is the larger model extent over 70, capped at 0.17, then scaled by size
        ' band. For example, an extent of 50 gives 0.714, capped to 0.17, times 1.18 = 0.2006. An
        ' extent of 8 gives 0.114, times 0.7 = 0.08.
        r = Math.Max(xmax - xmin, ymax - ymin) / 70.0
        If r > 0.17 Then r = 0.17
        If Math.Max(xmax - xmin, ymax - ymin) <= 10 Then r = 0.7 * r
        If (Math.Max(xmax - xmin, ymax - ymin) > 10) And (Math.Max(xmax - xmin, ymax - ymin) <= 20) Then r = 0.4 * r
        If (Math.Max(xmax - xmin, ymax - ymin) > 20) And (Math.Max(xmax - xmin, ymax - ymin) <= 100) Then r = 1.18 * r
        If (Math.Max(xmax - xmin, ymax - ymin) > 100) And (Math.Max(xmax - xmin, ymax - ymin) <= 250) Then r = 3.8 * r
        If (Math.Max(xmax - xmin, ymax - ymin) > 250) Then r = 5.8 * r

        For i = 0 To gp_numpunt(isup) - 2
            p1 = New G2dPunto(gp_xspunto(i, isup), gp_yspunto(i, isup))
            p2 = New G2dPunto(gp_xspunto(i + 1, isup), gp_yspunto(i + 1, isup))
            dis.AggiungiSegmento(p1, p2, , col)
        Next

        If cen = True Then
            ip = New G2dPunto(gp_xcensgen(isup), gp_ycensgen(isup))
            dis.AggiungiCerchio(ip, r, "MagliaCentri", Color.Black)
        End If
    End Sub

    ''' <summary>
    ''' Redraws the Centro layer with a single centre marker sized to the model extent.
    ''' </summary>
    Sub DisegnaCentro(ByVal dis As ICadDisegno, ByVal icen As Integer, ByVal col As Color)

        Dim aliv As New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Centro)

        dis.Livelli.StatoVisibile("Superfici") = False
        dis.Livelli.Attiva("Centro")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Centro") = True


        Dim xmin, xmax, ymin, ymax As Double
        CalcolaLimiti(xmin, ymin, xmax, ymax)
        Dim dr As Double
        ' The extent is over 70 and capped at 0.17, then halved for extents up to 20. For example,
        ' 14 gives 0.2, capped to 0.17, then halved to 0.085. The label height below is this value
        ' times 50 (small models) or 30.
        dr = Math.Max(xmax - xmin, ymax - ymin) / 70.0
        If dr > 0.17 Then dr = 0.17
        If Math.Max(xmax - xmin, ymax - ymin) <= 20 Then dr = 0.5 * dr


        dis.Stili.AttivaStileTratto(0)

        Dim stTr As CadStileTratto
        ' The style is looked up by name, so its text height is set only when it is first created.
        ' Later calls keep that height even if the model extent has changed.
        If dis.Stili.ContieneStileTratto("StTr_Centri") Then
            dis.Stili.AttivaStileTratto("StTr_Centri")
            stTr = dis.Stili.StileTrattoAttivo
        Else
            stTr = dis.Stili.AggiungiStileTratto("StTr_Centri", 0.08)
        End If

        dis.Stili.AttivaStileRetino(0) 'Trasparente

        Dim stTe As CadStileTesto

        If Math.Max(xmax - xmin, ymax - ymin) <= 20 Then
            If dis.Stili.ContieneStileTesto("StTe_Centri") Then
                dis.Stili.AttivaStileTesto("StTe_Centri")
                stTe = dis.Stili.StileTestoAttivo
            Else
                stTe = dis.Stili.AggiungiStileTesto("StTe_Centri", dr * 50)
            End If
        Else
            If dis.Stili.ContieneStileTesto("StTe_Centri") Then
                dis.Stili.AttivaStileTesto("StTe_Centri")
                stTe = dis.Stili.StileTestoAttivo
            Else
                stTe = dis.Stili.AggiungiStileTesto("StTe_Centri", dr * 30)
            End If
        End If

        Dim p As G2dPunto
        p = New G2dPunto(gp_xcentro(icen), gp_ycentro(icen))
        dis.AggiungiCerchio(p, 2.3 * dr, , col)

        ' Centre 0 gets a marker but no coordinate label.
        If icen <> 0 Then
            dis.AggiungiTesto(p, String.Format("({0:n2};{1:n2})", p.x, p.y), 0, aliv, , col)
        End If

    End Sub

    ''' <summary>
    ''' Redraws the Punti layer with the point or points that circular surfaces are forced through,
    ''' each labelled with its coordinates.
    ''' </summary>
    Sub DisegnaPunti(ByVal dis As ICadDisegno)

        dis.Livelli.Attiva("Punti")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Punti") = True

        Dim aliv As G2d.Allineamento
        Dim xmin, xmax, ymin, ymax As Double
        CalcolaLimiti(xmin, ymin, xmax, ymax)


        Dim dr As Double
        dr = Math.Max(xmax - xmin, ymax - ymin) / 70.0
        If dr > 0.17 Then dr = 0.17

        dis.Stili.AttivaStileTratto(0)

        Dim stTr As CadStileTratto
        stTr = dis.Stili.AggiungiStileTratto(0.08)
        dis.Stili.AttivaStileRetino(0) 'Trasparente

        aliv = New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso)
        Dim stTe As CadStileTesto
        stTe = dis.Stili.AggiungiStileTesto(3)
        stTe.UsaBordo = True
        stTe.UsaSfondo = True
        stTe.RiempimentoSfondo.Tipo = CadDatiTinta.TipoRetino.Solido
        stTe.RiempimentoSfondo.Colore = Color.WhiteSmoke
        stTe.RiempimentoBordo.Tipo = CadDatiTinta.TipoRetino.Solido
        stTe.RiempimentoBordo.Colore = Color.DarkBlue

        Dim p1, p2, pest, pest2 As G2dPunto

        ' Only the one-point and two-point modes draw anything; for any other mode the layer is
        ' left cleared and visible.
        If gp_supcir = SuperficiCircolari.perunpunto Then
            p1 = New G2dPunto(gp_x1punt, gp_y1punt)
            ' The bands match those in DisegnaSupGen. The label anchor is shifted right of the
            ' point by a band-dependent multiple of dr.
            If Math.Max(xmax - xmin, ymax - ymin) <= 20 Then
                dis.AggiungiCerchio(p1, 0.6 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 0.4 * dr, p1.y)
            ElseIf (Math.Max(xmax - xmin, ymax - ymin) > 20) And (Math.Max(xmax - xmin, ymax - ymin) <= 100) Then
                dis.AggiungiCerchio(p1, 2.1 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 1.1 * dr, p1.y)
            ElseIf (Math.Max(xmax - xmin, ymax - ymin) > 100) And (Math.Max(xmax - xmin, ymax - ymin) <= 250) Then
                dis.AggiungiCerchio(p1, 4.1 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 2.2 * dr, p1.y)
            ElseIf (Math.Max(xmax - xmin, ymax - ymin) > 250) And (Math.Max(xmax - xmin, ymax - ymin) <= 400) Then
                dis.AggiungiCerchio(p1, 6.1 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 3.2 * dr, p1.y)
            ElseIf Math.Max(xmax - xmin, ymax - ymin) > 400 Then
                dis.AggiungiCerchio(p1, 8.1 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 4.2 * dr, p1.y)
            End If
            dis.AggiungiTesto(pest, String.Format("({0:n2};{1:n2})", p1.x, p1.y), 0, aliv, , Color.Blue)
        ElseIf gp_supcir = SuperficiCircolari.perduepunti Then
            p1 = New G2dPunto(gp_x1punt, gp_y1punt)
            p2 = New G2dPunto(gp_x2punt, gp_y2punt)

            If Math.Max(xmax - xmin, ymax - ymin) <= 20 Then
                dis.AggiungiCerchio(p1, 0.6 * dr, , Color.DarkBlue)
                dis.AggiungiCerchio(p2, 0.6 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 0.4 * dr, p1.y)
                pest2 = New G2dPunto(p2.x + 0.4 * dr, p2.y)
            ElseIf (Math.Max(xmax - xmin, ymax - ymin) > 20) And (Math.Max(xmax - xmin, ymax - ymin) <= 100) Then
                dis.AggiungiCerchio(p1, 2.1 * dr, , Color.DarkBlue)
                dis.AggiungiCerchio(p2, 2.1 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 1.1 * dr, p1.y)
                pest2 = New G2dPunto(p2.x + 1.1 * dr, p2.y)
            ElseIf (Math.Max(xmax - xmin, ymax - ymin) > 100) And (Math.Max(xmax - xmin, ymax - ymin) <= 250) Then
                dis.AggiungiCerchio(p1, 4.1 * dr, , Color.DarkBlue)
                dis.AggiungiCerchio(p2, 4.1 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 2.2 * dr, p1.y)
                pest2 = New G2dPunto(p2.x + 2.2 * dr, p2.y)
            ElseIf (Math.Max(xmax - xmin, ymax - ymin) > 250) And (Math.Max(xmax - xmin, ymax - ymin) <= 400) Then
                dis.AggiungiCerchio(p1, 6.1 * dr, , Color.DarkBlue)
                dis.AggiungiCerchio(p2, 6.1 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 3.2 * dr, p1.y)
                pest2 = New G2dPunto(p2.x + 3.2 * dr, p2.y)
            ElseIf Math.Max(xmax - xmin, ymax - ymin) > 400 Then
                dis.AggiungiCerchio(p1, 8.1 * dr, , Color.DarkBlue)
                dis.AggiungiCerchio(p2, 8.1 * dr, , Color.DarkBlue)
                pest = New G2dPunto(p1.x + 4.2 * dr, p1.y)
                pest2 = New G2dPunto(p2.x + 4.2 * dr, p2.y)
            End If

            dis.AggiungiTesto(pest, String.Format("({0:n2};{1:n2})", p1.x, p1.y), 0, aliv, , Color.Blue)
            dis.AggiungiTesto(pest2, String.Format("({0:n2};{1:n2})", p2.x, p2.y), 0, aliv, , Color.Blue)
        End If


    End Sub

    ''' <summary>
    ''' Clears the FS and highlight layers, then draws every slice polygon on the Strisce layer.
    ''' </summary>
    Sub DisegnaVerticiStriscia(ByVal dis As ICadDisegno, ByVal col As Color)

        ' VB And evaluates both operands, so gp_numsup(gp_censel) is read even when the surfaces
        ' are not circular. Only the slice layer is cleared here; the other layers are left as
        ' they are.
        If gp_numsup(gp_censel) = 0 And gp_suprot = SuperficiRottura.circolare Then
            dis.Livelli.Attiva("Strisce")
            dis.SvuotaLivelloAttivo()
            Exit Sub
        End If

        dis.Livelli.StatoVisibile("Superfici") = False
        dis.Livelli.Attiva("FS")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("SuperficiFS")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("StrisciaEvidenziata")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Strisce")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Strisce") = True

        dis.Stili.AttivaStileRetino("Nascosto") 'Retino

        Dim st As CadStileTratto
        st = dis.Stili.AggiungiStileTratto(gp_spe_strisce)
        Dim nums, nuv As Integer
        Dim i As Integer
        Dim iv As Integer
        ' The loop covers gp_numpal - 1 entries, so a gp_numpal of 0 or 1 draws no slices.
        nums = gp_numpal - 1


        Dim p1 As G2dPoligono
        p1 = New G2dPoligono()

        For i = 0 To nums - 1
            For iv = 0 To gp_npolig(i) - 1
                ' The polygon is created with its vertex count before its vertices are assigned.
                p1 = New G2dPoligono(gp_nverpol(i, iv))
                For nuv = 0 To gp_nverpol(i, iv) - 1
                    p1.Vertice(nuv) = New G2dPunto(gp_xverpol(i, iv, nuv), gp_yverpol(i, iv, nuv))
                Next
                dis.AggiungiPoligono(p1, , col)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Nodo (ix, iy) della maglia dei centri: si parte dall'origine (gp_xorigi; gp_yorigi) con
    ''' passi gp_xpasso e gp_ypasso, e la maglia e' ruotata di gp_rotcent gradi (verso antiorario)
    ''' attorno all'origine. Esempio: origine (25; 24), passi 1.5, rotazione 0: il nodo (2, 1) e'
    ''' (28; 25.5).
    ''' </summary>
    Public Function CoordinateCentro(ByVal ix As Integer, ByVal iy As Integer) As G2dPunto
        Dim rot As Double = gp_rotcent * Math.PI / 180
        Dim dx As Double = ix * gp_xpasso
        Dim dy As Double = iy * gp_ypasso
        Return New G2dPunto(gp_xorigi + dx * Math.Cos(rot) - dy * Math.Sin(rot), gp_yorigi + dx * Math.Sin(rot) + dy * Math.Cos(rot))
    End Function

    ''' <summary>
    ''' Centro numero i, come memorizzato in gp_xcentro/gp_ycentro.
    ''' </summary>
    Public Function CoordinateCentro(ByVal i As Integer) As G2dPunto
        Return New G2dPunto(gp_xcentro(i), gp_ycentro(i))
    End Function

    ''' <summary>
    ''' Crea i centri delle superfici circolari dai dati impostati in SuperficieCircNuova.
    ''' Maglia: un centro per ogni nodo (ix, iy) con ix da 0 a gp_xnum - 1 e iy da 0 a gp_ynum - 1,
    ''' gli stessi nodi che BloccoMagliaCentri segna; il centro (ix, iy) ha indice
    ''' iy * gp_xnum + ix, e la cella fra i nodi (ix, iy) e (ix + 1, iy + 1) e' la sua.
    ''' Per due punti: i centri stanno sull'asse della corda P1-P2, sopra la corda, uno per ogni
    ''' raggio (gp_raggio, piu' gp_ragninc incrementi gp_raginc se il raggio e' variabile); il
    ''' raggio va in gp_ragsup(0, i), dove lo legge PuntiCerchi.
    ''' Ogni nuovo centro parte senza superfici.
    ''' </summary>
    Public Sub CalcolaMagliaCentri()

        Dim i As Integer

        If gp_supcir = SuperficiCircolari.perduepunti Then

            Dim p1 As New G2dPunto(gp_x1punt, gp_y1punt)
            Dim p2 As New G2dPunto(gp_x2punt, gp_y2punt)
            Dim corda As Double = Math.Sqrt(G2d.DistanzaPuntoPunto2(p1, p2))
            Dim semic As Double = corda / 2
            Dim xm As Double = 0.5 * (p1.x + p2.x)
            Dim ym As Double = 0.5 * (p1.y + p2.y)
            ' Normale alla corda verso l'alto: P2 sta a destra di P1 (SuperficieCircNuova), quindi
            ' la corda ruotata di 90 gradi in senso antiorario punta verso l'alto.
            Dim nx As Double = -(p2.y - p1.y) / corda
            Dim ny As Double = (p2.x - p1.x) / corda
            Dim nrag As Integer
            Dim rag As Double
            Dim h As Double

            If gp_tiprag = 0 Then
                nrag = 1
            Else
                nrag = gp_ragninc + 1
            End If

            For i = 0 To nrag - 1
                rag = gp_raggio + i * gp_raginc
                ' Un raggio minore di meta' corda ("Valore del raggio basso") non puo' passare per
                ' i due punti: si usa il cerchio minimo, che ha la corda come diametro.
                If rag < semic Then rag = semic
                h = Math.Sqrt(rag * rag - semic * semic)
                gp_xcentro(i) = xm + h * nx
                gp_ycentro(i) = ym + h * ny
                gp_ragsup(0, i) = rag
                gp_numsup(i) = 0
            Next
            gp_ncentri = nrag

        Else

            Dim ix, iy As Integer
            Dim p As G2dPunto

            i = 0
            For iy = 0 To gp_ynum - 1
                For ix = 0 To gp_xnum - 1
                    p = CoordinateCentro(ix, iy)
                    gp_xcentro(i) = p.x
                    gp_ycentro(i) = p.y
                    gp_numsup(i) = 0
                    i = i + 1
                Next
            Next
            gp_ncentri = i

        End If

    End Sub

    ''' <summary>
    ''' Disegna la maglia dei centri sul livello MagliaCentri (BloccoMagliaCentri) e ne imposta la
    ''' visibilita'. Finche' non ci sono superfici generate (gp_nsuptot = 0) i centri vengono
    ''' prima ricreati dai dati impostati, cosi' PuntiCerchi li trova pronti; dopo la generazione
    ''' si ridisegnano quelli esistenti, ai quali sono legati i risultati.
    ''' </summary>
    Public Sub DisegnaMagliaCentri(ByVal dis As ICadDisegno, Optional ByVal visibile As Boolean = True)

        If gp_nsuptot = 0 Then
            CalcolaMagliaCentri()
        End If

        dis.Livelli.Attiva("MagliaCentri")
        dis.SvuotaLivelloAttivo()
        AggiungiBloccoMagliaCentri(dis)
        dis.Livelli.StatoVisibile("MagliaCentri") = visibile

    End Sub

    ''' <summary>
    ''' Aggiunge al livello attivo il blocco della maglia dei centri. Il segno dei centri ha
    ''' diametro pari a due volte la misura usata da DisegnaCentro.
    ''' </summary>
    Friend Sub AggiungiBloccoMagliaCentri(ByVal dis As ICadDisegno)

        Dim xmin, xmax, ymin, ymax As Double
        CalcolaLimiti(xmin, ymin, xmax, ymax)
        Dim dr As Double
        dr = Math.Max(xmax - xmin, ymax - ymin) / 70.0
        If dr > 0.17 Then dr = 0.17
        If Math.Max(xmax - xmin, ymax - ymin) <= 20 Then dr = 0.5 * dr

        dis.Stili.AttivaStileRetino(0) 'Trasparente
        Dim stTr As CadStileTratto = dis.Stili.AggiungiStileTratto(0.08, True)
        Dim stTe As CadStileTesto = dis.Stili.AggiungiStileTesto(3, "Arial", True)

        ' Il testo usa lo stile attivo (-1), quello appena creato.
        Dim blocco As New BloccoMagliaCentri(False, dr, stTr.Indice, -1, 2 * dr)
        dis.AggiungiElemento(blocco)

    End Sub

    ''' <summary>
    ''' Aggiunge al livello Superfici gli archi delle superfici generate per il centro icen, con il
    ''' colore e lo spessore delle "Superfici generate".
    ''' </summary>
    Sub DisegnaCerchi(ByVal dis As ICadDisegno, ByVal icen As Integer)

        dis.Livelli.Attiva("Superfici")
        dis.Livelli.StatoVisibile("Superfici") = True

        ' Uno stile con nome per tutti i centri; lo spessore viene riallineato a ogni chiamata.
        Dim stTr As CadStileTratto
        If dis.Stili.ContieneStileTratto("StTr_Superfici") Then
            dis.Stili.AttivaStileTratto("StTr_Superfici")
            stTr = dis.Stili.StileTrattoAttivo
        Else
            stTr = dis.Stili.AggiungiStileTratto("StTr_Superfici", CSng(gp_spe_superfi))
        End If
        stTr.Tratto.Spessore = CSng(gp_spe_superfi)

        Dim isup As Integer
        Dim pcen As New G2dPunto(gp_xcentro(icen), gp_ycentro(icen))
        For isup = 0 To gp_numsup(icen) - 1
            Dim ppmin As New G2dPunto(gp_xpmin(isup, icen), gp_ypmin(isup, icen))
            Dim ppmax As New G2dPunto(gp_xpmax(isup, icen), gp_ypmax(isup, icen))
            Dim ppas As G2dPunto = PuntoMedioArco(pcen, ppmin, ppmax)
            dis.AggiungiArco(ppmin, ppas, ppmax, "", gp_col_superfi, stTr.Indice)
        Next

    End Sub

    ''' <summary>
    ''' Punto intermedio per AggiungiArco: a meta' dell'arco percorso in senso antiorario da p1 a
    ''' p2 attorno a pcen, cioe' sull'arco inferiore della superficie. Un angolo fisso (pi/8 da
    ''' p1) supera p2 negli archi piu' corti e fa disegnare l'arco complementare.
    ''' </summary>
    Private Function PuntoMedioArco(ByVal pcen As G2dPunto, ByVal p1 As G2dPunto, ByVal p2 As G2dPunto) As G2dPunto
        Dim a1 As Double = Math.Atan2(p1.y - pcen.y, p1.x - pcen.x)
        Dim a2 As Double = Math.Atan2(p2.y - pcen.y, p2.x - pcen.x)
        Dim da As Double = a2 - a1
        If da <= 0 Then da = da + 2 * Math.PI
        Return G2d.PuntoSuArco(pcen, p1, da / 2, 0.01)
    End Function

    ''' <summary>
    ''' Superfici "Limitata mon/val": linee verticali tratteggiate alle ascisse limite gp_x1punt
    ''' (monte) e gp_x2punt (valle), per tutta l'altezza del disegno.
    ''' </summary>
    Sub DisegnaLimiti(ByVal dis As ICadDisegno)

        dis.Livelli.Attiva("Limiti")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Limiti") = True

        Dim xmin, xmax, ymin, ymax As Double
        CalcolaLimiti(xmin, ymin, xmax, ymax)

        dis.Stili.AttivaStileRetino(0) 'Trasparente
        Dim stTr As CadStileTratto = dis.Stili.AggiungiStileTratto(0.3, True)
        stTr.Tratto.Tratteggio = {0.5, 0.2}
        Dim stTe As CadStileTesto = dis.Stili.AggiungiStileTesto(3, "Arial", True)
        Dim aliv As New G2d.Allineamento(G2d.AllinOriz.Centro, G2d.AllinVert.Basso)

        Dim p1 As New G2dPunto(gp_x1punt, ymin)
        Dim p2 As New G2dPunto(gp_x1punt, ymax)
        dis.AggiungiSegmento(p1, p2, "", Color.DarkBlue)
        dis.AggiungiTesto(p2, String.Format("Limite monte x = {0:n2}", gp_x1punt), 0, aliv, "", Color.DarkBlue)

        p1 = New G2dPunto(gp_x2punt, ymin)
        p2 = New G2dPunto(gp_x2punt, ymax)
        dis.AggiungiSegmento(p1, p2, "", Color.DarkBlue)
        dis.AggiungiTesto(p2, String.Format("Limite valle x = {0:n2}", gp_x2punt), 0, aliv, "", Color.DarkBlue)

    End Sub

    ''' <summary>
    ''' Ridisegna sul livello SegmentoTg la spezzata dei gp_segnum punti gp_segmex/gp_segmey
    ''' (tangenza o "sopra spezzata"), con un cerchietto su ogni punto.
    ''' </summary>
    Sub DisegnaSegmentoTangente(ByVal dis As ICadDisegno)

        dis.Livelli.Attiva("SegmentoTg")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("SegmentoTg") = True

        Dim xmin, xmax, ymin, ymax As Double
        CalcolaLimiti(xmin, ymin, xmax, ymax)
        Dim dr As Double
        dr = Math.Max(xmax - xmin, ymax - ymin) / 70.0
        If dr > 0.17 Then dr = 0.17

        dis.Stili.AttivaStileRetino(0) 'Trasparente
        Dim stTr As CadStileTratto = dis.Stili.AggiungiStileTratto(0.5, True)

        Dim i As Integer
        Dim p1, p2 As G2dPunto
        ' gp_segnum punti danno gp_segnum - 1 tratti.
        For i = 0 To gp_segnum - 2
            p1 = New G2dPunto(gp_segmex(i), gp_segmey(i))
            p2 = New G2dPunto(gp_segmex(i + 1), gp_segmey(i + 1))
            dis.AggiungiSegmento(p1, p2, "", Color.DarkBlue)
        Next
        For i = 0 To gp_segnum - 1
            p1 = New G2dPunto(gp_segmex(i), gp_segmey(i))
            dis.AggiungiCerchio(p1, dr, "", Color.DarkBlue)
        Next

    End Sub

    ''' <summary>
    ''' Disegna sul livello Strisce i paletti che dividono le strisce: per ogni divisore, il tratto
    ''' verticale dalla superficie di scorrimento (gp_ypalet) al profilo del terreno (gp_ysupal).
    ''' Stesso azzeramento dei livelli di DisegnaVerticiStriscia.
    ''' </summary>
    Sub DisegnaPaletti(ByVal dis As ICadDisegno, ByVal icen As Integer, ByVal col As Color)

        If gp_numsup(icen) = 0 And gp_suprot = SuperficiRottura.circolare Then
            dis.Livelli.Attiva("Strisce")
            dis.SvuotaLivelloAttivo()
            Exit Sub
        End If

        dis.Livelli.StatoVisibile("Superfici") = False
        dis.Livelli.Attiva("FS")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("SuperficiFS")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("StrisciaEvidenziata")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.Attiva("Strisce")
        dis.SvuotaLivelloAttivo()
        dis.Livelli.StatoVisibile("Strisce") = True

        Dim st As CadStileTratto
        st = dis.Stili.AggiungiStileTratto(gp_spe_strisce)
        Dim i As Integer
        Dim p1, p2 As G2dPunto
        For i = 0 To gp_numpal - 1
            p1 = New G2dPunto(gp_xpalet(i), gp_ypalet(i))
            p2 = New G2dPunto(gp_xpalet(i), gp_ysupal(i))
            dis.AggiungiSegmento(p1, p2, "", col, st.Indice)
        Next

    End Sub


End Module
